' Stand-in for the framework's charting library (System.Windows.Forms.DataVisualization),
' used where that library can't serve (Mono). Only the members the program calls are here.
Imports System.Collections
Imports System.Collections.ObjectModel
Imports System.ComponentModel
Imports System.Data
Imports System.Drawing

Namespace System.Windows.Forms.DataVisualization.Charting

    ''' <summary>
    ''' One line of the chart. Font, Label, AxisLabel and the label colours are kept but not drawn.
    ''' </summary>
    Public Class Series
        Friend Owner As Chart
        Private ReadOnly _points As DataPointCollection

        Public Sub New()
            _points = New DataPointCollection(Me)
        End Sub

        Public Property Name As String = ""
        Public Property ChartArea As String = ""
        Public Property Legend As String = ""
        Public Property ChartType As SeriesChartType = SeriesChartType.Line
        Public Property Color As Color = Color.Empty
        Public Property Font As Font
        Public Property Label As String = ""
        Public Property AxisLabel As String = ""
        Public Property BackSecondaryColor As Color = Color.Empty
        Public Property LabelBackColor As Color = Color.Empty
        Public Property LabelForeColor As Color = Color.Empty

        Public ReadOnly Property Points As DataPointCollection
            Get
                Return _points
            End Get
        End Property

        Friend Sub Changed()
            If Owner IsNot Nothing Then Owner.Invalidate()
        End Sub
    End Class

    Public Class DataPoint
        Public Property XValue As Double
        Public Property YValues As Double() = {0.0}
        ''' <summary>Text shown under the point on the X axis; set when X is not a number.</summary>
        Public Property AxisLabel As String = ""

        Public Sub New()
        End Sub

        Public Sub New(ByVal xValue As Double, ByVal yValue As Double)
            Me.XValue = xValue
            YValues = New Double() {yValue}
        End Sub
    End Class

    Public Class DataPointCollection
        Inherits Collection(Of DataPoint)

        Private ReadOnly _series As Series

        Friend Sub New(ByVal series As Series)
            _series = series
        End Sub

        ''' <summary>
        ''' Replaces the points with one per item of dataSource. xField and yFields name the fields
        ''' (yFields may list several, comma separated). An X that is not a number or a date is
        ''' used as the point's axis label, and the point goes at its position (1, 2, 3, ...).
        ''' otherFields is ignored.
        ''' </summary>
        Public Sub DataBind(ByVal dataSource As IEnumerable, ByVal xField As String, ByVal yFields As String, ByVal otherFields As String)
            Clear()
            If dataSource Is Nothing Then
                _series.Changed()
                Return
            End If
            Dim yNames As String() = If(yFields, "").Split(","c)
            Dim index As Integer = 0
            For Each item As Object In dataSource
                index += 1
                Dim p As New DataPoint
                Dim x As Object = FieldValue(item, xField)
                If TypeOf x Is Date Then
                    p.XValue = CDate(x).ToOADate()
                    p.AxisLabel = x.ToString()
                ElseIf IsNumber(x) Then
                    p.XValue = Convert.ToDouble(x)
                Else
                    p.XValue = index
                    p.AxisLabel = If(x Is Nothing OrElse x Is DBNull.Value, "", x.ToString())
                End If
                Dim ys(yNames.Length - 1) As Double
                For i As Integer = 0 To yNames.Length - 1
                    Dim y As Object = FieldValue(item, yNames(i).Trim())
                    If IsNumber(y) Then
                        ys(i) = Convert.ToDouble(y)
                    ElseIf y IsNot Nothing AndAlso y IsNot DBNull.Value Then
                        ys(i) = Val(y.ToString())
                    End If
                Next
                p.YValues = ys
                Add(p)
            Next
            _series.Changed()
        End Sub

        Private Shared Function IsNumber(ByVal value As Object) As Boolean
            If value Is Nothing OrElse value Is DBNull.Value OrElse TypeOf value Is String _
               OrElse TypeOf value Is Boolean OrElse TypeOf value Is Char Then Return False
            Return TypeOf value Is IConvertible
        End Function

        ''' <summary>Reads a named field from a DataRowView, DataRow, dictionary or plain object.</summary>
        Private Shared Function FieldValue(ByVal item As Object, ByVal field As String) As Object
            If item Is Nothing OrElse String.IsNullOrEmpty(field) Then Return item
            If TypeOf item Is DataRowView Then Return CType(item, DataRowView)(field)
            If TypeOf item Is DataRow Then Return CType(item, DataRow)(field)
            If TypeOf item Is IDictionary Then Return CType(item, IDictionary)(field)
            Dim prop As PropertyDescriptor = TypeDescriptor.GetProperties(item).Find(field, True)
            If prop Is Nothing Then Throw New ArgumentException("Field not found: " & field)
            Return prop.GetValue(item)
        End Function
    End Class

End Namespace
