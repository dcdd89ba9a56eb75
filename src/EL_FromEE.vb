Imports System.IO

''' <summary>
''' Tools › Event Log › Load from EEPROM: the event-log twin of DL_FromEE, without a chart. Load
''' asks for sl,r,n from Start Ind to End Ind; ComPorts.Process_SL_Message files each reply in
''' allELRecords and, while EL_Active, lists it in TextBox1. Save writes the records to a text file.
''' </summary>
Public Class EL_FromEE

  Friend EL_Active As Boolean = False
  Public EL_Loaded As Boolean = False
  Friend EL_Index As Integer
  Friend EL_Start_Index As Integer
  Friend Shared allELRecords(1023) As EventLogInfo

  ''' <summary>
  ''' All fields are kept as text; a slot with no EventIndex got no record in the last download.
  ''' </summary>
  Friend Structure EventLogInfo
    Friend EventIndex As String
    Friend EL_Date As String
    Friend EL_Time As String
    Friend EventCode As String
    Friend EventDescription As String
  End Structure

  Private Sub EL_FromEE_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
    TextBox1.Text = ""
    Label3.Text = ""
    ProgressBar1.Visible = False

    EL_Active = True
    EL_Loaded = False
    Timer1.Enabled = False
    ' The sl,s reply sets End Ind to the record count less one.
    NumericUpDown2.Value = NumericUpDown2.Maximum

    ComPorts.SendComandToTxQueue("sl,s")
    ComPorts.SendComandToTxQueue("mr,1")
    Button1.Enabled = False
    Button3.Enabled = True
    GroupBox1.Enabled = True
  End Sub

  Private Sub Button2_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button2.Click
    EL_Active = False
    Timer1.Enabled = False
    ProgressBar1.Visible = False
    Label3.Text = ""

    ' Ending the dialog rather than closing it keeps this instance and its records for reopening.
    Me.DialogResult = DialogResult.Cancel
  End Sub

  ''' <summary>
  ''' Clears the slots Start..End, since with "Take only valid data" an EMPTY reply leaves its slot
  ''' as it was, and starts Timer1, which queues one sl,r per tick.
  ''' </summary>
  Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
    Button3.Enabled = False
    Button1.Enabled = False
    GroupBox1.Enabled = False
    EL_Loaded = False
    TextBox1.Text = ""

    EL_Start_Index = NumericUpDown1.Value
    EL_Index = EL_Start_Index
    For i As Integer = EL_Start_Index To CInt(NumericUpDown2.Value)
      allELRecords(i) = New EventLogInfo
    Next

    ProgressBar1.Minimum = 0
    ProgressBar1.Maximum = Math.Max(0, CInt(NumericUpDown2.Value) - EL_Start_Index + 1)
    ProgressBar1.Value = 0
    ProgressBar1.Visible = True
    Label3.Text = "0 %"
    Timer1.Interval = 125
    Timer1.Start()
  End Sub

  ''' <summary>
  ''' Queues sl,r for the next index; after End Ind it waits until the queue is empty and the last
  ''' reply is in, so the records are complete before Save is enabled.
  ''' </summary>
  Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
    Timer1.Stop()
    If EL_Index <= CInt(NumericUpDown2.Value) Then
      ComPorts.SendComandToTxQueue("sl,r," & CStr(EL_Index))
      EL_Index = EL_Index + 1
      ProgressBar1.PerformStep()
      Label3.Text = CInt(ProgressBar1.Value * 100 / ProgressBar1.Maximum) & " %"
      Timer1.Start()
    ElseIf ComPorts.TxQueueTailIndex > 0 OrElse Not MainForm.UserPort1.ReadyToTransmit Then
      Timer1.Start()
    Else
      ProgressBar1.Visible = False
      Label3.Text = ""
      Button3.Enabled = True
      Button1.Enabled = True
      GroupBox1.Enabled = True
      EL_Loaded = True
    End If
  End Sub

  ''' <summary>
  ''' Writes "Device Info:SN,Event Log," and then one "index, date, time, code, description" line,
  ''' tab-separated, for each slot from Start to End that got a record.
  ''' </summary>
  Private Sub Button1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button1.Click
    Dim saveFileDialog1 As New SaveFileDialog()
    Dim SerialNumber As String = ComPorts.allGiDevices(MainForm.CurDevInd).SerialNumber

    If EL_Loaded Then
      saveFileDialog1.Filter = "Vortex Event Log Files (*.VEL)|*.vel|All Files (*.*)|*.*"
      saveFileDialog1.FilterIndex = 1
      saveFileDialog1.RestoreDirectory = True
      ' As for the data log: the serial number and the first record's date and time, with "/"
      ' and ":" (not allowed in Windows file names) made "-".
      saveFileDialog1.FileName = SerialNumber & "_" & Replace(allELRecords(EL_Start_Index).EL_Date, "/", "-") & "_" & Replace(allELRecords(EL_Start_Index).EL_Time, ":", "-")
      If saveFileDialog1.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
        Using writetext As New StreamWriter(saveFileDialog1.OpenFile())
          writetext.WriteLine("Device Info:" & SerialNumber & ",Event Log,")
          For myIndex As Integer = EL_Start_Index To EL_Index - 1
            With allELRecords(myIndex)
              If Len(.EventIndex) > 0 Then
                writetext.WriteLine(.EventIndex & vbTab & .EL_Date & vbTab & .EL_Time & vbTab & .EventCode & vbTab & .EventDescription)
              End If
            End With
          Next myIndex
        End Using
        MessageBox.Show("Meter Event Log content has been Saved." & vbCrLf & _
                        "Click [OK] to continue.", "System Monitor")
      End If
    Else
      MessageBox.Show("Meter Event Log content have not been Loaded from EEPROM!" & vbCrLf & _
                      "Please try again! Click [OK] to continue.", "System Monitor")
    End If
  End Sub

End Class
