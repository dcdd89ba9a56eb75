' Lets the user pick a data log file, reads a header line and tab-separated records into the
' shared DL_FromEE.allDLRecords array, and rebuilds ChartTable for a line chart. Button3 does the
' loading and sets RecInd and DL_Loaded. Button4 binds the chart to ChartTable and toggles it on
' and off. Printing is enabled only while the chart is shown. The header fields DevSN, TytleString
' and UnitsString are kept on the form between loads and form the chart title, while Button2
' resets the toggle state and ends the dialog with Cancel.
Imports System.Globalization
Imports System.IO
Imports System.Windows.Forms.DataVisualization.Charting
Imports System.Reflection
Imports System.Windows.Forms.VisualStyles.VisualStyleElement
Imports System.Windows.Forms.VisualStyles

Public Class DL_FromFile

    ''' <summary>
    ''' Default title text, kept until a header supplies a process variable name; it is used in the
    ''' chart title built by Button4.
    ''' </summary>
    Friend TytleString As String = "Vol. Flow Rate"
    Friend UnitsString As String = "litr/min"
    Friend DevSN As String = " "
    Public Chart_Active As Boolean = False
    Public DL_Loaded As Boolean = False
    ''' <summary>
    ''' Number of malformed data lines in the current load, counting one per line; once it passes 3
    ''' the load is abandoned.
    ''' </summary>
    Friend FileReadError As Integer = 0
    ''' <summary>
    ''' Count of records written to allDLRecords by the last load, and also the next slot to write;
    ''' the plotting loop uses slots 0 to RecInd-1.
    ''' </summary>
    Friend RecInd As Integer = 0

    ''' <summary>
    ''' Holds one row per loaded record for chart binding; it lives as long as the form, so its rows
    ''' survive between showings until the next load clears them.
    ''' </summary>
    Dim ChartTable As New DataTable

    ''' <summary>
    ''' Columns are added only when the table is empty, because the form and its table are reused
    ''' when the dialog is shown again.
    ''' </summary>
    Private Sub DL_FromFile_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        TextBox1.Text = ""
        Label3.Text = ""
        ' Initialize  Table
        If ChartTable.Columns.Count = 0 Then
            ChartTable.Columns.Add("Date/Time", GetType(String))
            ChartTable.Columns.Add("Process Variable", GetType(Double))
        End If

        ' Initialize elements
        Chart1.Visible = False
        ' Chart viewing and printing stay disabled until a file has loaded records and the chart
        ' has been opened.
        Button4.Enabled = False
        Button1.Enabled = False

    End Sub


    ''' <summary>
    ''' Hides the title and sets the toggle back to "View Chart" so the next showing starts from the
    ''' closed-chart state; Button4 does nothing unless DL_Loaded is set.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Label3.Text = ""
        Chart_Active = False
        Chart1.Titles.Clear()
        Button4.Text = "View Chart"
        Button4.Enabled = True
        Button3.Enabled = True
        ' Ending the dialog rather than closing it keeps the form, its table and its header fields
        ' for the next time it is shown.
        Me.DialogResult = DialogResult.Cancel
    End Sub

    ''' <summary>
    ''' Reads a header line "prefix:SN,variable,units" then "date&lt;TAB&gt;time&lt;TAB&gt;value"
    ''' lines into DL_FromEE.allDLRecords, and rebuilds ChartTable for the chart.
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Dim fileStream As Stream = Nothing
        Dim openFileDialog1 As New OpenFileDialog()
        Dim HeaderRead As Boolean = False
        Dim RecOneLine As String
        Dim ReadRec As String
        Dim FldPos As Integer
        Dim RemainingStr As String
        ' FindDelimiter changes as parsing moves on: ":" for the start of the header, then "," for
        ' the header fields, and vbTab for every data line.
        Dim FindDelimiter As String = vbTab

        openFileDialog1.InitialDirectory = "c:\"
        openFileDialog1.Filter = "Vortex Data Log Files (*.VDL)|*.vdl|All Files (*.*)|*.*"
        openFileDialog1.FilterIndex = 1
        openFileDialog1.RestoreDirectory = True

        HeaderRead = False
        FindDelimiter = ":"
        RecInd = 0
        FileReadError = 0
        Label3.Text = ""
        TextBox1.Text = ""
        Label3.Visible = True

        If openFileDialog1.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            Try
                fileStream = openFileDialog1.OpenFile()
                If (fileStream IsNot Nothing) Then

                    ' create the StreamReader:
                    Using DL_reader As New StreamReader(fileStream)
                        ' Lets do LOG DATE TIME  DL_PV_VAL Fields

                        Do
                            ' ReadLine returns Nothing at end of file; that ends the loop, either
                            ' here in the data branch or at the Loop Until test.
                            RecOneLine = DL_reader.ReadLine()
                            TextBox1.AppendText(RecOneLine & vbCrLf)
                            TextBox1.ScrollToCaret()
                            TextBox1.ForeColor = Color.Black

                            ' Example header "X:A1,Flow,l/min": ':' is at 2, leaving
                            ' "A1,Flow,l/min"; ',' is at 3, so DevSN = "A1" and ReadRec =
                            ' "Flow,l/min"; ',' is at 5, so TytleString = "Flow" and UnitsString =
                            ' "l/min". Any further commas stay in UnitsString.
                            If HeaderRead = False Then
                                ' Find Position of the first Delimiter 
                                FldPos = InStr(RecOneLine, FindDelimiter)

                                If FldPos > 0 Then
                                    RemainingStr = Mid(RecOneLine, FldPos + 1)

                                    FindDelimiter = ","
                                    ' Find Position of the second Delimiter 
                                    FldPos = InStr(RemainingStr, FindDelimiter)
                                    ' A missing field falls back to "No Info Available", but the
                                    ' header still counts as read, so the next line is parsed as
                                    ' data.
                                    If FldPos > 0 Then
                                        ' here get the string from between first and second delimiter = device SN
                                        DevSN = Strings.Left(RemainingStr, FldPos - 1)
                                        ' then set read String ReadRec with the rest of  what  is left after the first , delimiter
                                        ReadRec = Mid(RemainingStr, FldPos + 1)
                                        FldPos = InStr(ReadRec, FindDelimiter)
                                        If FldPos > 0 Then
                                            TytleString = Strings.Left(ReadRec, FldPos - 1)            ' here get the Process Variable name
                                            RemainingStr = Mid(ReadRec, FldPos + 1)                 ' here get the Units name
                                            If Len(RemainingStr) > 0 Then
                                                UnitsString = RemainingStr
                                                FindDelimiter = vbTab
                                                HeaderRead = True
                                            Else
                                                UnitsString = "No Info Available"
                                                FindDelimiter = vbTab
                                                HeaderRead = True
                                            End If
                                        Else
                                            TytleString = "No Info Available"
                                            UnitsString = "No Info Available"
                                            FindDelimiter = vbTab
                                            HeaderRead = True
                                        End If

                                    Else
                                        DevSN = "No Info Available"
                                        TytleString = "No Info Available"
                                        UnitsString = "No Info Available"
                                        FindDelimiter = vbTab
                                        HeaderRead = True
                                    End If
                                Else
                                    ' An empty file lands here too, since InStr on a Nothing line
                                    ' returns 0. Exit Sub skips the plotting part, so RecInd stays
                                    ' 0 and ChartTable keeps its earlier rows.
                                    Console.WriteLine("Delimiter ':' is missing")
                                    MessageBox.Show("Not Supported format of the Data Log File: Delimiter ':' is missing" & vbCrLf & "Select only file with .VDL extension!Click [OK] to continue.", "System Monitor")
                                    If (fileStream IsNot Nothing) Then
                                        fileStream.Close()
                                    End If
                                    Exit Sub
                                End If

                            Else
                                If RecOneLine Is Nothing Then Exit Do

                                ' first delimiter is  Tab (vbTab) so get the data till delimeter now 
                                ' first - get the date
                                FldPos = InStr(RecOneLine, FindDelimiter)
                                If FldPos > 0 Then
                                    ' Every data line takes one slot, even a malformed one, so
                                    ' record indices follow line order.
                                    DL_FromEE.allDLRecords(RecInd).DL_Date = Strings.Left(RecOneLine, FldPos - 1)

                                    ' set read String RecOneLine with the rest of  what  is left after the first vbTab delimiter
                                    RecOneLine = Mid(RecOneLine, FldPos + 1)
                                    FldPos = InStr(RecOneLine, FindDelimiter)
                                    If FldPos > 0 Then
                                        DL_FromEE.allDLRecords(RecInd).DL_Time = Strings.Left(RecOneLine, FldPos - 1)
                                        RemainingStr = Mid(RecOneLine, FldPos + 1)
                                        If Len(RemainingStr) > 0 Then
                                            DL_FromEE.allDLRecords(RecInd).PV_Value = RemainingStr
                                        Else
                                            DL_FromEE.allDLRecords(RecInd).PV_Value = "ERROR"
                                            ' A missing value marks only the value; the date and
                                            ' time read so far are kept.
                                            FileReadError = FileReadError + 1
                                        End If

                                    Else
                                        DL_FromEE.allDLRecords(RecInd).DL_Time = "ERROR"
                                        DL_FromEE.allDLRecords(RecInd).PV_Value = "ERROR"
                                        FileReadError = FileReadError + 1
                                    End If

                                Else
                                    DL_FromEE.allDLRecords(RecInd).DL_Date = "ERROR"
                                    DL_FromEE.allDLRecords(RecInd).DL_Time = "ERROR"
                                    DL_FromEE.allDLRecords(RecInd).PV_Value = "ERROR"
                                    FileReadError = FileReadError + 1

                                End If

                                RecInd = RecInd + 1
                                Label3.Text = RecInd.ToString

                                ' The fourth malformed line aborts the load: DL_Loaded is cleared
                                ' and the chart button disabled, and Exit Sub skips rebuilding
                                ' ChartTable, although allDLRecords has already been partly
                                ' overwritten.
                                If FileReadError > 3 Then
                                    MessageBox.Show("Not Supported format of the Data Log File: Log Data are missing!" & vbCrLf & "Select only file with .VDL extension!Click [OK] to continue.", "System Monitor")
                                    DL_Loaded = False
                                    Button4.Enabled = False
                                    If (fileStream IsNot Nothing) Then
                                        fileStream.Close()
                                    End If
                                    Exit Sub
                                End If

                            End If


                        Loop Until RecOneLine Is Nothing

                    End Using
                End If

            Catch Ex As Exception
                ' After the message, execution still reaches the plotting part, so any records
                ' read before the error are charted.
                MessageBox.Show("Cannot read file from disk. Original error: " & Ex.Message)
            Finally
                ' Check this again, since we need to make sure we didn't throw an exception on open.
                If (fileStream IsNot Nothing) Then
                    ' The Using block has already disposed the reader; closing the stream again
                    ' here also covers a failure before the reader was created.
                    fileStream.Close()
                End If
            End Try

            'Plotting part

            If RecInd > 0 Then
                ' When no records were read, DL_Loaded and Button4 keep whatever state they had
                ' before.
                DL_Loaded = True
                Button4.Enabled = True
            End If

            Dim i As Integer
            Dim my_Date As DateTime
            Dim my_date_string As String

            ' The table is rebuilt from scratch, so the chart never mixes records from two files.
            ChartTable.Rows.Clear()

            For i = 0 To (RecInd - 1)

                ' A record gets a real timestamp only when its date is non-empty and neither its
                ' date nor its time was marked "ERROR".
                If Len(DL_FromEE.allDLRecords(i).DL_Date) > 0 And DL_FromEE.allDLRecords(i).DL_Date <> "ERROR" And DL_FromEE.allDLRecords(i).DL_Time <> "ERROR" Then
                    ' Time comes before date, and parsing uses en-US, so the date must be in
                    ' month/day order; one that does not parse is plotted at the placeholder too.
                    my_date_string = DL_FromEE.allDLRecords(i).DL_Time & " " & DL_FromEE.allDLRecords(i).DL_Date
                    If Not DateTime.TryParse(my_date_string, System.Globalization.CultureInfo.CreateSpecificCulture("en-US"), DateTimeStyles.None, my_Date) Then my_Date = New DateTime(2010, 1, 1)
                Else
                    my_date_string = "1/1/2010 16:20:02"
                    ' A bad date or time is plotted at a fixed placeholder time instead of being dropped.
                    my_Date = New DateTime(2010, 1, 1)
                End If

                ' Val reads the leading numeric part with '.' as the decimal point: "4.5 l" gives
                ' 4.5, and text with no number gives 0. A value marked "ERROR" is plotted as 0.0.
                If DL_FromEE.allDLRecords(i).PV_Value <> "ERROR" Then
                    ChartTable.Rows.Add(my_Date, Val(DL_FromEE.allDLRecords(i).PV_Value))
                Else
                    ChartTable.Rows.Add(my_Date, 0.0)
                End If
            Next i

        End If

    End Sub


    ''' <summary>
    ''' Toggles the chart: the first click shows it, bound to ChartTable, when a file is loaded; the
    ''' next click hides it.
    ''' </summary>
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click

        ' Actual Plot
        Dim my_title As String

        If Not Chart_Active Then
            If DL_Loaded Then
                ' With the example header, the title reads "A1:  Flow   [l/min]".
                my_title = DevSN & ":  " & TytleString & "   [" & UnitsString & "]"

                Chart1.Visible = True
                ' Titles are cleared whenever the chart is closed, so only one title shows at a
                ' time.
                Chart1.Titles.Add(my_title)
                With Chart1.Series(0)
                    ' The series name, axis label and colours are fixed and do not follow the
                    ' units read from the header.
                    .Name = "PV L/min "
                    .Font = New System.Drawing.Font("Arial", 12, System.Drawing.FontStyle.Italic)
                    .ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Line
                    .AxisLabel = "Vol. Flow Rate"
                    .Color = Color.Magenta
                    .Label.Insert(0, "L/min")
                    .BackSecondaryColor = Color.Purple
                    .LabelBackColor = Color.White
                    .LabelForeColor = Color.Purple

                    ' X values come from the "Date/Time" column and Y values from "Process
                    ' Variable", in table row order.
                    .Points.DataBind(ChartTable.DefaultView, "Date/Time", "Process Variable", Nothing)
                End With

                Button4.Text = "Close Chart"
                Chart_Active = True
                ' Loading is blocked while the chart is shown, so ChartTable cannot be rebuilt
                ' under a bound chart.
                Button3.Enabled = False
                Button1.Enabled = True
            End If
        Else

            Chart1.Titles.Clear()
            Chart1.Visible = False
            Button4.Text = "View Chart"
            Chart_Active = False
            Button3.Enabled = True
            Button1.Enabled = False

        End If

    End Sub

    ''' <summary>
    ''' Shows the page setup dialog and then a print preview of the chart as it is currently shown.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Chart1.Printing.PageSetup()
        Chart1.Printing.PrintPreview()

    End Sub
End Class
