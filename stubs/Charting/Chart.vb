' Stand-in for the framework's charting library (System.Windows.Forms.DataVisualization),
' used where that library can't serve (Mono). Only the members the program calls are here.
Imports System.ComponentModel
Imports System.Drawing

Namespace System.Windows.Forms.DataVisualization.Charting

    ''' <summary>
    ''' A plain chart: title lines at the top, a box with grid lines and axis labels, and one
    ''' polyline per series. Only the first chart area's X label angle is used.
    ''' </summary>
    Public Class Chart
        Inherits Control
        Implements ISupportInitialize

        Private ReadOnly _chartAreas As ChartAreaCollection
        Private ReadOnly _legends As LegendCollection
        Private ReadOnly _series As SeriesCollection
        Private ReadOnly _titles As TitleCollection
        Private ReadOnly _printing As PrintingManager

        ''' <summary>
        ''' Series with an empty Color take these four colours in turn by their index, which is not
        ''' the library's default palette.
        ''' </summary>
        Private Shared ReadOnly Palette As Color() = {Color.SteelBlue, Color.DarkOrange, Color.SeaGreen, Color.Firebrick}

        Public Sub New()
            _chartAreas = New ChartAreaCollection(Me)
            _legends = New LegendCollection(Me)
            _series = New SeriesCollection(Me)
            _titles = New TitleCollection(Me)
            _printing = New PrintingManager(Me)
            SetStyle(ControlStyles.UserPaint Or ControlStyles.AllPaintingInWmPaint Or
                     ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw, True)
            BackColor = Color.White
        End Sub

        Public ReadOnly Property ChartAreas As ChartAreaCollection
            Get
                Return _chartAreas
            End Get
        End Property

        Public ReadOnly Property Legends As LegendCollection
            Get
                Return _legends
            End Get
        End Property

        Public ReadOnly Property Series As SeriesCollection
            Get
                Return _series
            End Get
        End Property

        Public ReadOnly Property Titles As TitleCollection
            Get
                Return _titles
            End Get
        End Property

        Public ReadOnly Property Printing As PrintingManager
            Get
                Return _printing
            End Get
        End Property

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
            Invalidate()
        End Sub

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            Draw(e.Graphics, ClientRectangle)
        End Sub

        ''' <summary>Draws the whole chart into bounds; used for the screen and for printing.</summary>
        Friend Sub Draw(ByVal g As Graphics, ByVal bounds As Rectangle)
            Using back As New SolidBrush(BackColor)
                g.FillRectangle(back, bounds)
            End Using
            Dim centred As New StringFormat With {.Alignment = StringAlignment.Center}
            Dim textBrush As New SolidBrush(ForeColor)
            Dim top As Single = bounds.Top + 4

            ' Titles, one centred line each.
            Using titleFont As New Font(Font.FontFamily, Font.Size + 2, FontStyle.Bold)
                For Each t In _titles
                    Dim h = g.MeasureString(t.Text, titleFont, bounds.Width).Height
                    g.DrawString(t.Text, titleFont, textBrush, New RectangleF(bounds.Left, top, bounds.Width, h), centred)
                    top += h + 2
                Next
            End Using

            ' Value ranges over all series.
            Dim xMin = Double.MaxValue, xMax = Double.MinValue, yMin = Double.MaxValue, yMax = Double.MinValue
            ' Every series goes into one shared plot box whatever its ChartArea property says,
            ' whereas the library draws each series inside the chart area it names.
            For Each s In _series
                For Each p In s.Points
                    xMin = Math.Min(xMin, p.XValue) : xMax = Math.Max(xMax, p.XValue)
                    yMin = Math.Min(yMin, p.YValues(0)) : yMax = Math.Max(yMax, p.YValues(0))
                Next
            Next
            Dim hasPoints = xMin <= xMax
            If Not hasPoints Then xMin = 0 : xMax = 1 : yMin = 0 : yMax = 1
            If xMax = xMin Then xMin -= 1 : xMax += 1
            If yMax = yMin Then yMin -= 1 : yMax += 1

            ' Y grid on round steps of 1, 2 or 5 times a power of ten, about five lines.
            Dim yStep = Math.Pow(10, Math.Floor(Math.Log10((yMax - yMin) / 5)))
            If (yMax - yMin) / yStep > 25 Then
                yStep *= 5
            ElseIf (yMax - yMin) / yStep > 10 Then
                yStep *= 2
            End If
            yMin = Math.Floor(yMin / yStep) * yStep
            yMax = Math.Ceiling(yMax / yStep) * yStep
            Dim yCount = CInt(Math.Round((yMax - yMin) / yStep))

            ' X axis labels: the points' own labels if they have them, otherwise the X values.
            Dim xLabels As New List(Of KeyValuePair(Of Double, String))
            Dim first As Series = If(_series.Count > 0, _series(0), Nothing)
            If first IsNot Nothing AndAlso first.Points.Count > 0 AndAlso first.Points(0).AxisLabel <> "" Then
                For Each p In first.Points
                    xLabels.Add(New KeyValuePair(Of Double, String)(p.XValue, p.AxisLabel))
                Next
            Else
                For i As Integer = 0 To 4
                    Dim x = xMin + (xMax - xMin) * i / 4
                    xLabels.Add(New KeyValuePair(Of Double, String)(x, x.ToString("G5")))
                Next
            End If
            ' Any non-zero Angle gives the same quarter turn, whereas the library turns the labels
            ' by the stated number of degrees.
            Dim vertical = _chartAreas.Count > 0 AndAlso _chartAreas(0).AxisX.LabelStyle.Angle <> 0
            Dim lineHeight = Font.GetHeight(g)
            Dim labelExtent As Single = lineHeight
            If vertical Then
                For Each kv In xLabels
                    labelExtent = Math.Max(labelExtent, g.MeasureString(kv.Value, Font).Width)
                Next
                labelExtent = Math.Min(labelExtent, bounds.Height * 0.4F)
            End If

            ' Y axis labels decide the left margin.
            Dim yTexts(yCount) As String
            Dim yWidth As Single = 0
            For i As Integer = 0 To yCount
                yTexts(i) = (yMin + yStep * i).ToString("G6")
                yWidth = Math.Max(yWidth, g.MeasureString(yTexts(i), Font).Width)
            Next

            Dim plot As New RectangleF(bounds.Left + yWidth + 8, top + 4, 0, 0)
            plot.Width = bounds.Right - 12 - plot.Left
            plot.Height = bounds.Bottom - labelExtent - 8 - plot.Top
            If plot.Width < 10 OrElse plot.Height < 10 Then Return

            Dim toX = Function(x As Double) CSng(plot.Left + (x - xMin) / (xMax - xMin) * plot.Width)
            Dim toY = Function(y As Double) CSng(plot.Bottom - (y - yMin) / (yMax - yMin) * plot.Height)

            ' Grid and Y labels.
            Dim right As New StringFormat With {.Alignment = StringAlignment.Far, .LineAlignment = StringAlignment.Center}
            For i As Integer = 0 To yCount
                Dim py = plot.Bottom - plot.Height * i / yCount
                g.DrawLine(Pens.Gainsboro, plot.Left, py, plot.Right, py)
                g.DrawString(yTexts(i), Font, textBrush, plot.Left - 3, py, right)
            Next

            ' X labels, thinned out so they do not overlap.
            Dim labelStep = Math.Max(1, CInt(Math.Ceiling(xLabels.Count * (lineHeight + 2) / plot.Width)))
            If Not vertical Then labelStep = Math.Max(labelStep, CInt(Math.Ceiling(xLabels.Count * 70 / plot.Width)))
            For i As Integer = 0 To xLabels.Count - 1 Step labelStep
                Dim px = toX(xLabels(i).Key)
                g.DrawLine(Pens.Gray, px, plot.Bottom, px, plot.Bottom + 3)
                If vertical Then
                    ' Turned a quarter: the text runs down from the tick.
                    Dim state = g.Save()
                    g.TranslateTransform(px + lineHeight / 2, plot.Bottom + 4)
                    g.RotateTransform(90)
                    g.DrawString(xLabels(i).Value, Font, textBrush, 0, 0)
                    g.Restore(state)
                Else
                    g.DrawString(xLabels(i).Value, Font, textBrush, px, plot.Bottom + 4, centred)
                End If
            Next

            ' One polyline per series.
            Dim clip = g.Clip
            g.SetClip(plot)
            For n As Integer = 0 To _series.Count - 1
                Dim s = _series(n)
                If s.Points.Count = 0 Then Continue For
                Dim pts(s.Points.Count - 1) As PointF
                For i As Integer = 0 To pts.Length - 1
                    pts(i) = New PointF(toX(s.Points(i).XValue), toY(s.Points(i).YValues(0)))
                Next
                Dim c = If(s.Color.IsEmpty, Palette(n Mod Palette.Length), s.Color)
                Using pen As New Pen(c, 1.5F), brush As New SolidBrush(c)
                    If s.ChartType = SeriesChartType.Line AndAlso pts.Length > 1 Then
                        g.DrawLines(pen, pts)
                    Else
                        For Each p In pts
                            g.FillRectangle(brush, p.X - 2, p.Y - 2, 4, 4)
                        Next
                    End If
                End Using
            Next
            g.Clip = clip
            g.DrawRectangle(Pens.Black, plot.X, plot.Y, plot.Width, plot.Height)

            ' Legend: series names at the top right of the box, when a legend is enabled.
            If _legends.Count > 0 AndAlso _legends(0).Enabled Then
                Dim ly = plot.Top + 4
                For n As Integer = 0 To _series.Count - 1
                    Dim s = _series(n)
                    Dim w = g.MeasureString(s.Name, Font).Width
                    Using pen As New Pen(If(s.Color.IsEmpty, Palette(n Mod Palette.Length), s.Color), 2)
                        g.DrawLine(pen, plot.Right - w - 24, ly + lineHeight / 2, plot.Right - w - 8, ly + lineHeight / 2)
                    End Using
                    g.DrawString(s.Name, Font, textBrush, plot.Right - w - 4, ly)
                    ly += lineHeight + 2
                Next
            End If
            textBrush.Dispose()
        End Sub

    End Class

End Namespace
