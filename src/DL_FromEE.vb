' Reads a device's data log one record at a time through the serial command queue, then shows it
' as a line chart, saves it to a text file or prints it. The load button starts a 125 ms timer.
' Each tick queues one "dl,r,<index>" read from Start Ind to End Ind, then waits for an empty
' queue and a ready port. It then copies that range of the shared allDLRecords into ChartTable and
' sets DL_Loaded. Saving and charting both depend on DL_Loaded and on the DL_Start_Index and
' DL_Index values left by that pass.
Imports System.IO
Imports System.Threading
Imports System.Runtime.CompilerServices
Imports System.Windows.Forms.DataVisualization.Charting

Public Class DL_FromEE

  Public DL_Active As Boolean = True
  Public DL_Loaded As Boolean = False
  ''' <summary>
  ''' Next record index to request; after a finished load it is one past End Ind.
  ''' </summary>
  Friend DL_Index As Integer
  ''' <summary>
  ''' Start Ind captured when a load begins; the table fill and the save both iterate from here.
  ''' </summary>
  Friend DL_Start_Index As Integer
  ''' <summary>
  ''' Upper bound 15872 gives one slot past the End Ind maximum of 15871.
  ''' </summary>
  Friend Shared allDLRecords(15872) As DataLogInfo
  Friend myDblArray() As Double = {5.0, 7.5, 10.0, 9.2, 8.5, 3.5}
  Friend myStrArray() As String = {"1/1/2010 16:20:02", "1/1/2010 16:20:08", "1/1/2010 16:20:18", "1/1/2010 16:20:38", "1/1/2010 16:20:48", "1/1/2010 16:21:05"}
  ''' <summary>
  ''' Default title, replaced whenever DL_PV matches "0" to "3"; otherwise the last assigned title
  ''' stays.
  ''' </summary>
  Friend TytleString As String = "Vol. Flow Rate"
  Friend UnitsString As String = "litr/min"
  Public Chart_Active As Boolean = False
  ''' <summary>
  ''' Holds the date/time and numeric PV of the last load and is bound to the chart's first series.
  ''' </summary>
  Private ChartTable As New DataTable

#Region "Declarations"
  Friend Structure DataLogInfo
    Friend DL_Date As String
    Friend DL_Time As String
    Friend PV_Value As String
  End Structure

#End Region

  ''' <summary>
  ''' Sets End Ind to its maximum and queues three setup commands in order, ahead of any record
  ''' read; save and chart stay disabled until a load completes.
  ''' </summary>
  Private Sub DL_FromEE_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
    TextBox1.Text = ""
    Label3.Text = ""
    lblPV.Text = ""

    DL_Active = True
    Timer1.Enabled = False
    NumericUpDown2.Value = 15871

    ComPorts.SendComandToTxQueue("dl,s")
    ComPorts.SendComandToTxQueue("dl,v")
    ComPorts.SendComandToTxQueue("mr,1")
    Button1.Enabled = False
    Button4.Enabled = False
    Button5.Visible = False
    Button5.Enabled = False
    Button3.Enabled = True


    ' The guard keeps the columns from being added a second time if Load runs again on this
    ' instance.
    If ChartTable.Columns.Count = 0 Then
      ChartTable.Columns.Add("Date/Time", GetType(String))
      ChartTable.Columns.Add("Process Variable", GetType(Double))
    End If

    Chart1.Visible = False

  End Sub

  ''' <summary>
  ''' Disabling the timer stops a load in progress; chart state is reset and the load controls are
  ''' unlocked before closing.
  ''' </summary>
  Private Sub Button2_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button2.Click
    DL_Active = False
    Chart_Active = False
    Chart1.Titles.Clear()
    Button4.Text = "View Chart"
    Timer1.Enabled = False
    ProgressBar1.Visible = False
    Label3.Text = ""
    Button3.Enabled = True
    Button1.Enabled = True
    GroupBox1.Enabled = True

    ' Ending the dialog with a result keeps this instance and its loaded records for reopening.
    Me.DialogResult = DialogResult.Cancel
  End Sub

  ''' <summary>
  ''' Reads nothing itself: it clears DL_Loaded, sets up the progress display and starts the timer
  ''' that does the reading, and always returns True.
  ''' </summary>
  Private Function LoadEEtoArray() As Boolean
    Dim RetCode As Boolean = True

    DL_Loaded = False
    TextBox1.Text = ""

    ProgressBar1.Visible = True
    ProgressBar1.Minimum = 1
    ' Math.Max keeps the maximum no lower than the minimum of 1 when End Ind is 0.
    ProgressBar1.Maximum = Math.Max(1, NumericUpDown2.Value)
    ProgressBar1.Value = 1
    ProgressBar1.Step = 1

    Label3.Visible = True
    Label3.Text = "0 %"
    DL_Index = NumericUpDown1.Value
    DL_Start_Index = DL_Index
    ' One read command per tick, so the full 0 to 15871 range takes 15872 ticks, about 1984
    ' seconds.
    Timer1.Interval = 125
    Timer1.Enabled = True
    Timer1.Start()

    lblPV.Text = ""
    lblEU.Text = ""


    Return RetCode
  End Function


  ''' <summary>
  ''' The range and buttons stay locked while reading; the tick handler unlocks them when the load
  ''' finishes.
  ''' </summary>
  Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
    Button3.Enabled = False
    Button1.Enabled = False
    GroupBox1.Enabled = False
    LoadEEtoArray()

  End Sub

  Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
    Dim LoadingPercent As Integer
    Dim SeriesDate As DateTime
    Dim DateTimeString As String
    Dim myIndex As Integer
    Dim myEndIndex As Integer


    ' Stopping first keeps the timer from firing again while this tick runs; each branch that
    ' continues restarts it.
    Timer1.Stop()
    If DL_Index <= CInt(NumericUpDown2.Value) Then
      ' Double division, then rounding when stored as Integer. Index 7936 of 15871 gives 50.003,
      ' shown as 50 %. It is computed before the increment.
      LoadingPercent = (DL_Index / Math.Max(1, NumericUpDown2.Value)) * 100.0
      Label3.Text = LoadingPercent & " %"

      ComPorts.SendComandToTxQueue("dl,r," & CStr(DL_Index))
      DL_Index = DL_Index + 1
      ProgressBar1.PerformStep()
      Timer1.Start()
    ElseIf ComPorts.TxQueueTailIndex > 0 OrElse Not MainForm.UserPort1.ReadyToTransmit Then
      ' The table is built once the queue is empty and the last reply is in.
      Timer1.Start()
    Else
      Timer1.Enabled = False
      ProgressBar1.Visible = False
      Label3.Text = ""
      Button3.Enabled = True
      Button1.Enabled = True
      GroupBox1.Enabled = True
      '
      ' Clear All Series Values
      '
      ChartTable.Rows.Clear()

      ' DL_Index is End Ind + 1 here, so the range ends one below it; Start 0 and End 99 give 100
      ' rows.
      myEndIndex = DL_Index - 1

      ' Rows come from allDLRecords, which nothing in this class writes; a record with an empty
      ' date gets a fixed placeholder time so the row still has an x value.
      For myIndex = DL_Start_Index To myEndIndex Step 1
        If Len(allDLRecords(myIndex).DL_Date) > 0 Then
          DateTimeString = allDLRecords(myIndex).DL_Time & " " & allDLRecords(myIndex).DL_Date
          ' Time, then date, parsed with en-US rules, so the date is month first; a non-empty date
          ' that doesn't parse throws FormatException here.
          SeriesDate = DateTime.Parse(DateTimeString, System.Globalization.CultureInfo.CreateSpecificCulture("en-US"))
        Else
          DateTimeString = "1/1/2010 16:20:02"
          SeriesDate = New DateTime(2010, 1, 1, 0, 0, 0)
        End If
        ' Val reads the leading number, so "12.5abc" gives 12.5, and an empty or non-numeric value
        ' gives 0.
        ChartTable.Rows.Add(SeriesDate, Val(allDLRecords(myIndex).PV_Value))
      Next myIndex
      '
      ' Identify the Devicxe Tytle and Units
      '

      Select Case ComPorts.allGiDevices(MainForm.CurDevInd).DL_PV
        ' Each case queues a units request for that PV kind and sets the title; a DL_PV outside
        ' "0" to "3" queues nothing and keeps the previous title.
        Case "0"
          ComPorts.SendComandToTxQueue("u,v")
          TytleString = "Volumetric Flow Rate"
        Case "1"
          ComPorts.SendComandToTxQueue("u,m")
          TytleString = "Mass Flow Rate"
        Case "2"
          ComPorts.SendComandToTxQueue("u,t")
          TytleString = "Process Temperature"
        Case "3"
          ComPorts.SendComandToTxQueue("u,p")
          TytleString = "Process Pressure"
      End Select
      lblPV.Text = TytleString
      Button4.Enabled = True
      ' This is set last, after the table is built, so save and chart act only on a complete load.
      DL_Loaded = True

    End If

  End Sub

  ''' <summary>
  ''' The file name uses the device serial number and the date and time of the record at the Start
  ''' Ind control.
  ''' </summary>
  Private Sub Button1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button1.Click
    Dim myIndex As Integer
    Dim mystream As Stream
    Dim saveFileDialog1 As New SaveFileDialog()
    Dim Delimiter As String = "/"


    If DL_Loaded Then
      '
      ' Identify the Device Tytle and Units
      '
      Select Case ComPorts.allGiDevices(MainForm.CurDevInd).DL_PV
        ' Units come from the device entry field that matches the PV kind; an unmatched DL_PV
        ' keeps the earlier units and title.
        Case "0"
          UnitsString = ComPorts.allGiDevices(MainForm.CurDevInd).VolFlowUnits
          TytleString = "Volumetric Flow Rate"
        Case "1"
          UnitsString = ComPorts.allGiDevices(MainForm.CurDevInd).MassFlowUnits
          TytleString = "Mass Flow Rate"
        Case "2"
          UnitsString = ComPorts.allGiDevices(MainForm.CurDevInd).TempUnits
          TytleString = "Process Temperature"
        Case "3"
          UnitsString = ComPorts.allGiDevices(MainForm.CurDevInd).PressUnits
          TytleString = "Process Pressure"
      End Select

      '
      ' Dialog Prompt for saving the file
      ' 
      saveFileDialog1.Filter = "Vortex Data Log Files (*.VDL)|*.vdl|All Files (*.*)|*.*"
      saveFileDialog1.FilterIndex = 1
      saveFileDialog1.RestoreDirectory = True
      Dim DateString As String = allDLRecords(Val(NumericUpDown1.Value)).DL_Date
      Do
        ' InStr is 1-based and returns 0 when the delimiter is absent, so each pass replaces the
        ' first remaining "/" with "-" until none is left.
        myIndex = InStr(DateString, Delimiter)
        If myIndex Then
          DateString = Microsoft.VisualBasic.Left(DateString, myIndex - 1) & "-" & Mid(DateString, myIndex + 1)
        End If
      Loop While myIndex <> 0
      Dim TimeString As String = allDLRecords(Val(NumericUpDown1.Value)).DL_Time

      Delimiter = ":"
      Do
        ' The same loop for ":", so a time of 12:05:30 becomes 12-05-30.
        myIndex = InStr(TimeString, Delimiter)
        If myIndex Then
          TimeString = Microsoft.VisualBasic.Left(TimeString, myIndex - 1) & "-" & Mid(TimeString, myIndex + 1)
        End If
      Loop While myIndex <> 0

      saveFileDialog1.FileName = ComPorts.allGiDevices(MainForm.CurDevInd).SerialNumber & "_" & DateString & "_" & TimeString
      If saveFileDialog1.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
        mystream = saveFileDialog1.OpenFile()
        If (mystream IsNot Nothing) Then
          Using writetext As New System.IO.StreamWriter(mystream)
            writetext.WriteLine("Device Info:" & ComPorts.allGiDevices(MainForm.CurDevInd).SerialNumber & "," & TytleString & "," & UnitsString)
            ' Writes the same Start..End Ind range as the chart, as tab-separated date, time and
            ' value after a header line of serial, title and units.
            For myIndex = DL_Start_Index To DL_Index - 1 Step 1
              writetext.WriteLine(allDLRecords(myIndex).DL_Date & vbTab & allDLRecords(myIndex).DL_Time & vbTab & allDLRecords(myIndex).PV_Value)
            Next myIndex
            writetext.Close()
          End Using
          mystream.Close()
          MessageBox.Show("Meter Data Log content has been Saved." & vbCrLf & _
                          "Click [OK] to continue.", "System Monitor")
        End If
      End If
    Else
      MessageBox.Show("Meter Data Log content have not been Loaded from EEPROM!" & vbCrLf & _
                      "Please try again! Click [OK] to continue.", "System Monitor")
    End If


  End Sub

  ''' <summary>
  ''' Opening builds the title, styles series 0, binds it to ChartTable and locks load and save;
  ''' closing hides the chart and unlocks them.
  ''' </summary>
  Private Sub Button4_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button4.Click
    Dim PV_Description As String

    If Not (Chart_Active) Then
      If DL_Loaded Then

        '
        ' Identify the Device Tytle and Units
        '
        Select Case ComPorts.allGiDevices(MainForm.CurDevInd).DL_PV
          Case "0"
            UnitsString = ComPorts.allGiDevices(MainForm.CurDevInd).VolFlowUnits
            TytleString = "Volumetric Flow Rate"
          Case "1"
            UnitsString = ComPorts.allGiDevices(MainForm.CurDevInd).MassFlowUnits
            TytleString = "Mass Flow Rate"
          Case "2"
            UnitsString = ComPorts.allGiDevices(MainForm.CurDevInd).TempUnits
            TytleString = "Process Temperature"
          Case "3"
            UnitsString = ComPorts.allGiDevices(MainForm.CurDevInd).PressUnits
            TytleString = "Process Pressure"
        End Select

        PV_Description = TytleString & "   [" & UnitsString & "]"
        Chart1.Visible = True
        ' A title is added on each open and cleared on close and in Button2, so titles don't pile
        ' up.
        Chart1.Titles.Add(PV_Description)

        With Chart1.Series(0)
          .Name = "PV L/min "
          .Font = New Font("Arial", 12, FontStyle.Italic)
          .ChartType = SeriesChartType.Line
          .AxisLabel = "Vol. Flow Rate"
          .Color = Color.Magenta
          .Label.Insert(0, "L/min")
          .BackSecondaryColor = Color.Purple
          .LabelBackColor = Color.White
          .LabelForeColor = Color.Purple

          ' Binds x to the Date/Time column and y to the Process Variable column of the rows built
          ' when the load finished.
          .Points.DataBind(ChartTable.DefaultView, "Date/Time", "Process Variable", Nothing)
        End With 'series(0)
        Button4.Text = "Close Chart"
        Chart_Active = True
        Button3.Enabled = False
        Button1.Enabled = False
        Button5.Visible = True
        Button5.Enabled = True
      End If
    Else
      Chart1.Titles.Clear()
      Chart1.Visible = False
      Button4.Text = "View Chart"
      Chart_Active = False
      Button3.Enabled = True
      Button1.Enabled = True
      Button5.Visible = False
      Button5.Enabled = False
    End If

  End Sub

  ''' <summary>
  ''' Button5 is visible only while the chart is shown, so page setup and preview always have a
  ''' chart to print.
  ''' </summary>
  Private Sub Button5_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button5.Click
    Chart1.Printing.PageSetup()
    Chart1.Printing.PrintPreview()
  End Sub

End Class
