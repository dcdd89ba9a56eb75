' Stand-in for the framework's charting library (System.Windows.Forms.DataVisualization),
' used where that library can't serve (Mono). Only the members the program calls are here.
Imports System.Drawing
Imports System.Drawing.Printing

Namespace System.Windows.Forms.DataVisualization.Charting

    ''' <summary>Prints the chart's drawing, scaled to fit the page margins.</summary>
    Public Class PrintingManager
        Private ReadOnly _chart As Chart

        Friend Sub New(ByVal chart As Chart)
            _chart = chart
            PrintDocument = New PrintDocument
            AddHandler PrintDocument.PrintPage, AddressOf PrintPage
        End Sub

        Public Property PrintDocument As PrintDocument

        Public Sub PageSetup()
            Using dlg As New PageSetupDialog
                dlg.Document = PrintDocument
                dlg.ShowDialog(_chart.FindForm())
            End Using
        End Sub

        Public Sub PrintPreview()
            ' Mono's preview leaves its own controller in the document, and a later preview would
            ' print to that one, so the document gets its controller back afterwards.
            Dim controller = PrintDocument.PrintController
            Using dlg As New PrintPreviewDialog
                dlg.Document = PrintDocument
                dlg.ShowDialog(_chart.FindForm())
            End Using
            PrintDocument.PrintController = controller
        End Sub

        Private Sub PrintPage(ByVal sender As Object, ByVal e As PrintPageEventArgs)
            Dim area = e.MarginBounds
            Dim scale = Math.Min(area.Width / Math.Max(1, _chart.Width), area.Height / Math.Max(1, _chart.Height))
            _chart.Draw(e.Graphics, New Rectangle(area.Left, area.Top, CInt(_chart.Width * scale), CInt(_chart.Height * scale)))
            e.HasMorePages = False
        End Sub
    End Class

End Namespace
