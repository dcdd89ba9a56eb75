' Stand-in for the framework's charting library (System.Windows.Forms.DataVisualization),
' used where that library can't serve (Mono). Only the members the program calls are here.
Imports System.Collections.ObjectModel
Imports System.Drawing

Namespace System.Windows.Forms.DataVisualization.Charting

    ''' <summary>
    ''' Only Point and Line exist here; the library's enumeration has many more chart types, such as
    ''' Column, Bar and Pie.
    ''' </summary>
    Public Enum SeriesChartType
        Point
        Line
    End Enum

    ''' <summary>A list that repaints its chart whenever its content changes.</summary>
    Public Class ChartElementCollection(Of T)
        Inherits Collection(Of T)

        Friend Owner As Chart

        Friend Sub New(ByVal chart As Chart)
            Owner = chart
        End Sub

        Protected Overrides Sub InsertItem(ByVal index As Integer, ByVal item As T)
            MyBase.InsertItem(index, item)
            Dim s = TryCast(item, Series)
            If s IsNot Nothing Then s.Owner = Owner
            Changed()
        End Sub

        Protected Overrides Sub SetItem(ByVal index As Integer, ByVal item As T)
            MyBase.SetItem(index, item)
            Changed()
        End Sub

        Protected Overrides Sub RemoveItem(ByVal index As Integer)
            MyBase.RemoveItem(index)
            Changed()
        End Sub

        Protected Overrides Sub ClearItems()
            MyBase.ClearItems()
            Changed()
        End Sub

        Friend Sub Changed()
            If Owner IsNot Nothing Then Owner.Invalidate()
        End Sub
    End Class

    Public Class ChartAreaCollection
        Inherits ChartElementCollection(Of ChartArea)
        Friend Sub New(ByVal chart As Chart)
            MyBase.New(chart)
        End Sub
    End Class

    Public Class LegendCollection
        Inherits ChartElementCollection(Of Legend)
        Friend Sub New(ByVal chart As Chart)
            MyBase.New(chart)
        End Sub
    End Class

    Public Class SeriesCollection
        Inherits ChartElementCollection(Of Series)
        Friend Sub New(ByVal chart As Chart)
            MyBase.New(chart)
        End Sub
    End Class

    Public Class TitleCollection
        Inherits ChartElementCollection(Of Title)
        Friend Sub New(ByVal chart As Chart)
            MyBase.New(chart)
        End Sub

        ''' <summary>
        ''' The argument becomes the new title's Text, whereas the library's Add(String) takes it as
        ''' the title's Name and leaves Text empty.
        ''' </summary>
        Public Overloads Function Add(ByVal text As String) As Title
            Dim t As New Title(text)
            Add(t)
            Return t
        End Function
    End Class

    Public Class Title
        Public Property Text As String = ""

        Public Sub New()
        End Sub

        Public Sub New(ByVal text As String)
            Me.Text = text
        End Sub
    End Class

    Public Class Legend
        Public Property Name As String = ""
        Public Property Enabled As Boolean = True
    End Class

    Public Class ChartArea
        Public Property Name As String = ""
        Public ReadOnly Property AxisX As New Axis
    End Class

    Public Class Axis
        Public Property IsLabelAutoFit As Boolean = True
        Public ReadOnly Property LabelStyle As New LabelStyle
        Public ReadOnly Property ScrollBar As New AxisScrollBar
    End Class

    Public Class LabelStyle
        ''' <summary>Any angle other than 0 draws the labels vertically.</summary>
        Public Property Angle As Integer
    End Class

    Public Class AxisScrollBar
        Public Property BackColor As Color = Color.Empty
    End Class

End Namespace
