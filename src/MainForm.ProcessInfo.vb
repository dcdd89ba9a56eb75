' Runs the live process-information (PI) view for the current device. A toggle switches the form
' between its idle and monitoring layouts. While monitoring, each read-timer tick queues device
' requests, builds a one-row DataTable from the readings held in allPiDevices and the units in
' allGiDevices, binds it to the grid and recolours the alarm columns. Building that table also
' writes a one-time header to an open PI log, and writes alarm changes and totalizer limit
' crossings to the alarm log. A separate record timer appends one tab-separated line per sample
' interval. The TPoption flag and the bits of savedPIlogMask decide which columns appear in the
' grid, the header and each record, so all three must change together.
Imports System.IO
Imports System.Drawing.Printing
Imports System.Runtime.InteropServices
Imports System.Drawing.Printing.PrinterSettings
Imports System.Data.OleDb
Imports System.Data.Odbc
Imports Microsoft.Win32
Imports System.Convert


Partial Public Class MainForm
  Inherits System.Windows.Forms.Form

  ''' <summary>
  ''' Toggles on RunPIupdateActive. Starting locks the port, configuration, file and synchronise
  ''' controls, synchronises the current device and sets the read interval. Stopping restores those
  ''' controls and stops PI recording. Stopping does not stop tmrPIRead. The next tick sees the
  ''' cleared flag, does not restart the timer and hides the PI widgets.
  ''' </summary>
  Private Sub RunStopPIUpdateCurrent()
    If RunPIupdateActive = False Then
      RunPIupdateActive = True
      rtbMonitor.Visible = False
      RunPIUpdateCurrentToolStripMenuItem.Text = "Stop PI Update (Current)"
      ToolsToolStripMenuItem1.Enabled = False
      PropertiesToolStripMenuItem.Enabled = False
      mnuCommands_OpenOrClosePort1.Enabled = False
      mnu_Commands_OpenTerminal.Enabled = False
      ToolStripComboBox1.Enabled = False
      ToolStripButton1.Enabled = False
      ToolStripButton11.Enabled = False
      OpenToolStripButton.Enabled = False
      ToolStripButton2.Enabled = False
      ToolStripButton3.Enabled = False
      ToolStripButton5.Enabled = False
      ToolStripButton6.Enabled = False
      ToolStripButton7.Enabled = False
      ToolStripButton8.Enabled = False
      ToolStripButton9.Enabled = False
      ToolStripButton10.Enabled = False
      SyncCurrent()
      ' Floors the poll period at 250 ms. For example, a saved 100 gives 250 and a saved 1000
      ' stays 1000.
      If savedPVSampleInt >= 250 Then
        tmrPIRead.Interval = savedPVSampleInt
      Else
        tmrPIRead.Interval = 250
      End If
      ' With the temperature/pressure option each tick queues three commands instead of one, so
      ' the period rises to at least 500 ms. A saved 300 becomes 500, and a saved 100 goes to 250
      ' and then to 500.
      If allGiDevices(CurDevInd).TPoption = "Y" AndAlso savedPVSampleInt < 500 Then
        tmrPIRead.Interval = 500
      End If
      SynchroniseCurrentToolStripMenuItem.Enabled = False
      SynchroniseAllToolStripMenuItem.Enabled = False
      FileToolStripMenuItem.Enabled = False
      lblPIData.Visible = True
      ' Anchoring top-left with AutoSize lets the grid's width follow its columns. The tick then
      ' sizes the form to that width plus 30.
      DataGridView1.Anchor = (AnchorStyles.Top Or AnchorStyles.Left)
      DataGridView1.AutoSize = True
      DataGridView1.Visible = True
      DataGridView1.RowHeadersVisible = False
      ' Zero means no event register has been listed yet, so CheckAlarms rebuilds the event list
      ' on the first nonzero reading.
      EventCodeHold = 0
      btnPILogControl.Visible = True
      btnPILogControl.Text = "Start PI Log"
      ' "D" is never one of the logged values N, L or H. The first valid temperature and pressure
      ' alarm readings therefore always differ from it and are written to the alarm log.
      TAlarmStatusHold = "D"
      PAlarmStatusHold = "D"
      ToolStripButton4.Checked = True
    Else
      ' Only clears the flag and the layout here. The read timer ends itself on its next tick by
      ' not restarting.
      RunPIupdateActive = False
      DataGridView1.Visible = False
      Width = 640
      RunPIUpdateCurrentToolStripMenuItem.Text = "Run PI Update (Current)"
      ToolsToolStripMenuItem1.Enabled = True
      PropertiesToolStripMenuItem.Enabled = True
      mnuCommands_OpenOrClosePort1.Enabled = True
      mnu_Commands_OpenTerminal.Enabled = True
      SynchroniseCurrentToolStripMenuItem.Enabled = True
      ToolStripComboBox1.Enabled = True
      ToolStripButton1.Enabled = True
      ToolStripButton11.Enabled = True
      OpenToolStripButton.Enabled = True
      ToolStripButton2.Enabled = True
      ToolStripButton3.Enabled = True
      ToolStripButton5.Enabled = True
      ToolStripButton6.Enabled = True
      ToolStripButton7.Enabled = True
      ToolStripButton8.Enabled = True
      ToolStripButton9.Enabled = True
      ToolStripButton10.Enabled = True
      ' The start branch disabled this item unconditionally; it comes back only in HART/RS-485
      ' mode (RS232 False), as SetPortParameters sets it.
      If Not RS232 Then
        SynchroniseAllToolStripMenuItem.Enabled = True
      End If
      FileToolStripMenuItem.Enabled = True
      txtEvRegister.Visible = False
      lblPIData.Visible = False
      lblDEventsList.Visible = False
      cmdResetDER.Visible = False
      EventCodeHold = 0
      btnPILogControl.Visible = False
      btnPILogControl.Enabled = False
      ' Ending the PI update also ends recording. The log file itself stays open until it is
      ' closed from the File menu or toolbar.
      PILogRecActive = False
      tmrPIRecord.Stop()
      tmrPIRecord.Enabled = False
      ToolStripButton4.Checked = False
    End If
  End Sub

  ''' <summary>
  ''' Returns a single-row table of the current readings. Each cell is the value, a space and the
  ''' unit text. Every call also keeps the log files up to date as a side effect. If a PI log is
  ''' open it may write that log's header once, and if the alarm log is open it may write alarm and
  ''' totalizer entries to it.
  ''' </summary>
  Public Function GetPITable() As DataTable
    Dim dt As New DataTable
    Dim LogMaskTemp As Integer
    Dim mask As Integer
    Dim LogMaskIter As Integer
    Dim row As DataRow = Nothing
    Dim AOchannelStatus(1, 1) As String
    Dim LogCount As Integer
    Dim TotUnitsStr As String
    Dim Tot2UnitsStr As String
    ' CheckAlarms colours columns by position, so this order must be kept. With TPoption "Y", F
    ' Alarm is column 7, T Alarm 8, P Alarm 9 and D Events 10. Without it, F Alarm is 4 and D
    ' Events is 5.
    dt.Columns.Add("Vol. Flow", Type.GetType("System.String"))
    dt.Columns.Add("Mass Flow", Type.GetType("System.String"))
    If allGiDevices(CurDevInd).TPoption = "Y" Then
      dt.Columns.Add("Temperature", Type.GetType("System.String"))
      dt.Columns.Add("Pressure", Type.GetType("System.String"))
      dt.Columns.Add("Density", Type.GetType("System.String"))
    End If
    dt.Columns.Add("Totalizer #1", Type.GetType("System.String"))
    dt.Columns.Add("Totalizer #2", Type.GetType("System.String"))
    dt.Columns.Add("F Alarm", Type.GetType("System.String"))
    If allGiDevices(CurDevInd).TPoption = "Y" Then
      dt.Columns.Add("T Alarm", Type.GetType("System.String"))
      dt.Columns.Add("P Alarm", Type.GetType("System.String"))
    End If
    dt.Columns.Add("D Events", Type.GetType("System.String"))
    row = dt.NewRow()
    LogCount = 0
    row.Item("Vol. Flow") = allPiDevices(CurDevInd).VolFlow & " " & allGiDevices(CurDevInd).VolFlowUnits
    row.Item("Mass Flow") = allPiDevices(CurDevInd).MassFlow & " " & allGiDevices(CurDevInd).MassFlowUnits
    If allGiDevices(CurDevInd).TPoption = "Y" Then
      row.Item("Temperature") = allPiDevices(CurDevInd).ProcessTemp & " " & allGiDevices(CurDevInd).TempUnits
      row.Item("Pressure") = allPiDevices(CurDevInd).ProcessPressure & " " & allGiDevices(CurDevInd).PressUnits
      row.Item("Density") = allPiDevices(CurDevInd).ProcessDensity & " " & allGiDevices(CurDevInd).DensityUnits
    End If
    ' The totalizer unit comes from the mass or volume flow unit, chosen by each totalizer's PV
    ' mode.
    TotUnitsStr = GetTotalUnits(allGiDevices(CurDevInd).Total1PV)
    Tot2UnitsStr = GetTotalUnits(allGiDevices(CurDevInd).Total2PV)
    row.Item("Totalizer #1") = allPiDevices(CurDevInd).Total1Reading & " " & TotUnitsStr
    row.Item("Totalizer #2") = allPiDevices(CurDevInd).Total2Reading & " " & Tot2UnitsStr
    row.Item("F Alarm") = allPiDevices(CurDevInd).FlowAlarmReading
    If allGiDevices(CurDevInd).TPoption = "Y" Then
      row.Item("T Alarm") = allPiDevices(CurDevInd).TempAlarmReading
      row.Item("P Alarm") = allPiDevices(CurDevInd).PresAlarmReading
    End If
    row.Item("D Events") = allPiDevices(CurDevInd).DiagnosticEventReg
    dt.Rows.Add(row)
    ' The header is written only once per opened file, and only while the port settings dialog's
    ' CheckBox1 is ticked. PILogFileHeader is set even when the stream is missing, so the error
    ' message appears once rather than on every tick.
    If PILogFileOpened = True Then
      If MyPortSettingsDialog.CheckBox1.Checked = True Then
        If PILogFileHeader = False Then
          If (PIlogStream IsNot Nothing) Then
            LogCount = 0
            ' The first line holds field names, the second their units and the third a dash rule,
            ' followed by a blank line. The two tabs after the 13-character label reach column 24
            ' in an 8-column tab view. That matches a 19-character record timestamp followed by
            ' one tab.
            Dim tempString As String = "Date and Time" & vbTab & vbTab
            Dim tempString2 As String = "             " & vbTab & vbTab
            Dim tempString3 As String = "---------"
            ' Bits 0 to 10 select fields in a fixed order, and bits 11 to 15 add nothing. LogCount
            ' counts every set bit, including temperature/pressure bits skipped without the
            ' option, so a separator tab is added whenever any earlier bit was set.
            ' tmrPIRecord_Tick follows the same rule, so records line up with this header.
            For LogMaskIter = 0 To 15
              mask = 1 << LogMaskIter
              LogMaskTemp = mask And savedPIlogMask
              If LogMaskTemp > 0 Then
                Select Case LogMaskIter
                  Case 0
                    If LogCount > 0 Then
                      tempString = tempString & vbTab
                      tempString2 = tempString2 & vbTab
                    End If
                    tempString = tempString & "Volum Flow "
                    tempString2 = tempString2 & allGiDevices(CurDevInd).VolFlowUnits
                  Case 1
                    If LogCount > 0 Then
                      tempString = tempString & vbTab
                      tempString2 = tempString2 & vbTab
                    End If
                    tempString = tempString & "Mass Flow "
                    tempString2 = tempString2 & allGiDevices(CurDevInd).MassFlowUnits
                  Case 2
                    If allGiDevices(CurDevInd).TPoption = "Y" Then
                      If LogCount > 0 Then
                        tempString = tempString & vbTab
                        tempString2 = tempString2 & vbTab
                      End If
                      tempString = tempString & "Temperature "
                      tempString2 = tempString2 & allGiDevices(CurDevInd).TempUnits
                    End If
                  Case 3
                    If allGiDevices(CurDevInd).TPoption = "Y" Then
                      If LogCount > 0 Then
                        tempString = tempString & vbTab
                        tempString2 = tempString2 & vbTab
                      End If
                      tempString = tempString & "Pressure "
                      tempString2 = tempString2 & allGiDevices(CurDevInd).PressUnits
                    End If
                  Case 4
                    If allGiDevices(CurDevInd).TPoption = "Y" Then
                      If LogCount > 0 Then
                        tempString = tempString & vbTab
                        tempString2 = tempString2 & vbTab
                      End If
                      tempString = tempString & "Density "
                      tempString2 = tempString2 & allGiDevices(CurDevInd).DensityUnits
                    End If
                  Case 5
                    If LogCount > 0 Then
                      tempString = tempString & vbTab
                      tempString2 = tempString2 & vbTab
                    End If
                    tempString = tempString & "Totalizer #1 "
                    tempString2 = tempString2 & TotUnitsStr
                  Case 6
                    If LogCount > 0 Then
                      tempString = tempString & vbTab
                      tempString2 = tempString2 & vbTab
                    End If
                    tempString = tempString & "Totalizer #2 "
                    tempString2 = tempString2 & Tot2UnitsStr
                  ' Alarm and event fields have no units, so the units line gets neither a tab nor
                  ' text for them.
                  Case 7
                    If LogCount > 0 Then
                      tempString = tempString & vbTab
                    End If
                    tempString = tempString & "F Alarm "
                  Case 8
                    If allGiDevices(CurDevInd).TPoption = "Y" Then
                      If LogCount > 0 Then
                        tempString = tempString & vbTab
                      End If
                      tempString = tempString & "T Alarm "
                    End If
                  Case 9
                    If allGiDevices(CurDevInd).TPoption = "Y" Then
                      If LogCount > 0 Then
                        tempString = tempString & vbTab
                      End If
                      tempString = tempString & "P Alarm "
                    End If
                  Case 10
                    If LogCount > 0 Then
                      tempString = tempString & vbTab
                    End If
                    tempString = tempString & "D Events"
                  Case 11
                End Select
                LogCount = LogCount + 1
              End If
            Next LogMaskIter
            ' The rule starts at 9 dashes and the loop runs from 0 to Len, adding Len + 1 more. A
            ' 40-character name line, with each tab counted as one character, gives 50 dashes.
            LogMaskTemp = Len(tempString)
            For LogMaskIter = 0 To LogMaskTemp
              tempString3 = tempString3 & "-"
            Next
            ' With no mask bits set, nothing is written, yet the header is still marked as done.
            If LogCount > 0 Then
              PIsw.WriteLine(tempString)
              PIsw.WriteLine(tempString2)
              PIsw.WriteLine(tempString3)
              PIsw.WriteLine(" ")
            End If
          Else
            MessageBox.Show("Error when writing to File: " & PILogFileName & "   File does not exist!")
          End If
          PILogFileHeader = True
        End If
      End If
      ' Recording can be started only after a log file is open and at least one table has been
      ' built.
      btnPILogControl.Enabled = True
    End If
    ' Writes an entry only when a reading differs from the last one stored. Any flow alarm change
    ' is logged, even to an empty string. Temperature and pressure changes are logged and stored
    ' only when the new value is N, L or H; other values keep the previous hold. For example, with
    ' a hold of "D", a reading of "N" is logged and stored, while an empty reading is ignored.
    If AlarmLogFileOpened = True Then
      If FAlarmStatusHold <> allPiDevices(CurDevInd).FlowAlarmReading Then
        ALsw.WriteLine(DateTime.Now().ToString("MM/dd/yyyy HH:mm:ss") & vbTab & " Flow Alarm: " & vbTab & allPiDevices(CurDevInd).FlowAlarmReading)
        FAlarmStatusHold = allPiDevices(CurDevInd).FlowAlarmReading
      End If
      If allGiDevices(CurDevInd).TPoption = "Y" Then
        If (TAlarmStatusHold <> allPiDevices(CurDevInd).TempAlarmReading) Then
          If (allPiDevices(CurDevInd).TempAlarmReading = "N") Or (allPiDevices(CurDevInd).TempAlarmReading = "L") Or (allPiDevices(CurDevInd).TempAlarmReading = "H") Then
            ALsw.WriteLine(DateTime.Now().ToString("MM/dd/yyyy HH:mm:ss") & vbTab & " Temp. Alarm: " & vbTab & allPiDevices(CurDevInd).TempAlarmReading)
            TAlarmStatusHold = allPiDevices(CurDevInd).TempAlarmReading
          End If
        End If
        If PAlarmStatusHold <> allPiDevices(CurDevInd).PresAlarmReading Then
          If (allPiDevices(CurDevInd).PresAlarmReading = "N") Or (allPiDevices(CurDevInd).PresAlarmReading = "L") Or (allPiDevices(CurDevInd).PresAlarmReading = "H") Then
            ALsw.WriteLine(DateTime.Now().ToString("MM/dd/yyyy HH:mm:ss") & vbTab & " Pres. Alarm: " & vbTab & allPiDevices(CurDevInd).PresAlarmReading)
            PAlarmStatusHold = allPiDevices(CurDevInd).PresAlarmReading
          End If
        End If
      End If
      ' In totalizer mode "E" with a positive limit, the crossing is logged once and re-armed when
      ' the reading drops back below the limit. With a limit of 100, a reading of 99.5 logs
      ' nothing, 100.2 logs, 150 does not log again, and a reset to 0 re-arms it. Val reads the
      ' leading number, so "12.5 gal" counts as 12.5 and non-numeric text counts as 0.
      If allGiDevices(CurDevInd).Total1Mode = "E" Then
        If allGiDevices(CurDevInd).Total1VolLimit > 0 Then
          If Val(allPiDevices(CurDevInd).Total1Reading) >= allGiDevices(CurDevInd).Total1VolLimit And Total1HitLimit = False Then
            ALsw.WriteLine(DateTime.Now().ToString("MM/dd/yyyy HH:mm:ss") & vbTab & " Total#1: " & vbTab & allPiDevices(CurDevInd).Total1Reading)
            Total1HitLimit = True
          End If
          If Total1HitLimit = True Then
            If Val(allPiDevices(CurDevInd).Total1Reading) < allGiDevices(CurDevInd).Total1VolLimit Then
              Total1HitLimit = False
            End If
          End If
        End If
      End If
      ' Same one-shot limit logging as totalizer #1, kept in Total2HitLimit.
      If allGiDevices(CurDevInd).Total2Mode = "E" Then
        If allGiDevices(CurDevInd).Total2VolLimit > 0 Then
          If Val(allPiDevices(CurDevInd).Total2Reading) >= allGiDevices(CurDevInd).Total2VolLimit And Total2HitLimit = False Then
            ALsw.WriteLine(DateTime.Now().ToString("MM/dd/yyyy HH:mm:ss") & vbTab & " Total#2: " & vbTab & allPiDevices(CurDevInd).Total2Reading)
            Total2HitLimit = True
          End If
          If Total2HitLimit = True Then
            If Val(allPiDevices(CurDevInd).Total2Reading) < allGiDevices(CurDevInd).Total2VolLimit Then
              Total2HitLimit = False
            End If
          End If
        End If
      End If
    End If
    Return dt
  End Function

  ''' <summary>
  ''' Stopping first keeps ticks from stacking up while this handler runs. The timer is restarted
  ''' only at the points below.
  ''' </summary>
  Private Sub tmrPIRead_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tmrPIRead.Tick
    tmrPIRead.Stop()

    ' When the transmit queue's tail index is past 17, this cycle is skipped entirely. No commands
    ' are queued and the grid keeps its last table.
    If ComPorts.TxQueueTailIndex > 17 Then
      tmrPIRead.Start()
      Exit Sub
    End If

    ' The table built just after this shows whatever readings are held when the tick runs.
    SendComandToTxQueue("pi")
    If allGiDevices(CurDevInd).TPoption = "Y" Then
      SendComandToTxQueue("ta,r")
      SendComandToTxQueue("pa,r")
    End If

    PITable = Me.GetPITable()
    DataGridView1.DataSource = PITable
    ' Keeps the form 30 pixels wider than the autosized grid.
    Me.Width = DataGridView1.Width + 30

    CheckAlarms()

    ' The stop branch of RunStopPIUpdateCurrent leaves this timer alone, so the last tick finishes
    ' the cleanup. It hides the event widgets and restores the 640-pixel width.
    If RunPIupdateActive Then
      tmrPIRead.Start()
      Exit Sub
    Else
      txtEvRegister.Visible = False
      tmrPIRead.Enabled = False
      Me.Width = 640
      lblPIData.Visible = False
      lblDEventsList.Visible = False
      cmdResetDER.Visible = False
      EventCodeHold = 0
      btnPILogControl.Enabled = False
    End If
  End Sub

  ''' <summary>
  ''' Colours grid columns by fixed position, so the indexes here must match GetPITable's column
  ''' order. An alarm reading of L or H turns its column red, and any other non-empty value turns it
  ''' black. Empty readings leave the colour as it was.
  ''' </summary>
  Private Sub CheckAlarms()
    Dim maskedBit As Integer
    Dim MaskIter As Byte
    Dim eventcode As Integer
    Dim evcolumn As Integer
    Dim mask As Integer
    Dim flowAlarmColumn As Integer
    Dim MaskCount As Integer

    If allGiDevices(CurDevInd).TPoption = "Y" Then
      flowAlarmColumn = 7
      evcolumn = 10
    Else
      flowAlarmColumn = 4
      evcolumn = 5
    End If

    If Len(allPiDevices(CurDevInd).FlowAlarmReading) > 0 Then
      If (allPiDevices(CurDevInd).FlowAlarmReading = "L") Or (allPiDevices(CurDevInd).FlowAlarmReading = "H") Then
        DataGridView1.Columns(flowAlarmColumn).DefaultCellStyle.ForeColor = Color.Red
      Else
        DataGridView1.Columns(flowAlarmColumn).DefaultCellStyle.ForeColor = Color.Black
      End If
    End If

    If allGiDevices(CurDevInd).TPoption = "Y" Then
      If Len(allPiDevices(CurDevInd).TempAlarmReading) > 0 Then
        If (allPiDevices(CurDevInd).TempAlarmReading = "L") Or (allPiDevices(CurDevInd).TempAlarmReading = "H") Then
          DataGridView1.Columns(8).DefaultCellStyle.ForeColor = Color.Red
        Else
          DataGridView1.Columns(8).DefaultCellStyle.ForeColor = Color.Black
        End If
      End If

      If Len(allPiDevices(CurDevInd).PresAlarmReading) > 0 Then
        If (allPiDevices(CurDevInd).PresAlarmReading = "L") Or (allPiDevices(CurDevInd).PresAlarmReading = "H") Then
          DataGridView1.Columns(9).DefaultCellStyle.ForeColor = Color.Red
        Else
          DataGridView1.Columns(9).DefaultCellStyle.ForeColor = Color.Black
        End If
      End If
    End If

    If Len(allPiDevices(CurDevInd).DiagnosticEventReg) > 0 Then
      ' The register text is parsed as hexadecimal. For example, "0005" gives 5, which has bits 0
      ' and 2 set, and the list shows "0" and "2" each with its EventCodeDesc text. Text that is
      ' not valid hex makes CInt throw InvalidCastException.
      If CInt("&H" + allPiDevices(CurDevInd).DiagnosticEventReg) > 0 Then
        DataGridView1.Columns(evcolumn).DefaultCellStyle.ForeColor = Color.Red
        eventcode = CInt("&H" + allPiDevices(CurDevInd).DiagnosticEventReg)
        ' The list is rebuilt only when the code changes, so an unchanged register does not reset
        ' the text box on every tick.
        If EventCodeHold <> eventcode Then
          Me.txtEvRegister.Text = ""
          MaskCount = 0
          For MaskIter = 0 To 15
            mask = 1 << MaskIter
            maskedBit = mask And eventcode
            If maskedBit > 0 Then
              txtEvRegister.AppendText(MaskIter.ToString + vbTab + EventCodeDesc(MaskIter) + vbCrLf)
              txtEvRegister.ScrollToCaret()
              MaskCount = MaskCount + 1
            End If
          Next

          txtEvRegister.ForeColor = Color.Red
          ' Grows the list box in steps by the number of set bits: up to 3 gives 45, 4 to 7 gives
          ' 90, 8 to 11 gives 135, and 12 or more gives 155. Five events, for example, give 90.
          If MaskCount < 4 Then
            txtEvRegister.Height = 1 * 45
          ElseIf MaskCount < 8 Then
            txtEvRegister.Height = 2 * 45
          ElseIf MaskCount < 12 Then
            txtEvRegister.Height = 3 * 45
          Else
            txtEvRegister.Height = 155
          End If
          EventCodeHold = eventcode
        End If
        txtEvRegister.Visible = True
        lblDEventsList.Visible = True
        cmdResetDER.Visible = True
      Else
        DataGridView1.Columns(evcolumn).DefaultCellStyle.ForeColor = Color.Black
        txtEvRegister.Visible = False
        lblDEventsList.Visible = False
        cmdResetDER.Visible = False
      End If
    End If
  End Sub

  ''' <summary>
  ''' Returns the unit text before the first "/" of the flow unit. Mode "V" uses the volume flow
  ''' unit and any other mode uses the mass unit, so "gal/min" gives "gal". When there is no slash,
  ''' the volume branch returns "%*s" and the mass branch returns a single space.
  ''' </summary>
  Public Function GetTotalUnits(ByVal Mode As String) As String
    Dim delimPos As Integer
    Dim delimiter As String = "/"
    Dim ReturnStr As String

    'Option 1 - Volume
    If Mode = "V" Then
      delimPos = InStr(allGiDevices(CurDevInd).VolFlowUnits, delimiter)
      If delimPos > 0 Then
        ReturnStr = Strings.Left(allGiDevices(CurDevInd).VolFlowUnits, delimPos - 1)
      Else
        ReturnStr = "%*s"
      End If

      'Option 2 - Mass
    Else
      delimPos = InStr(allGiDevices(CurDevInd).MassFlowUnits, delimiter)
      If delimPos > 0 Then
        ReturnStr = Strings.Left(allGiDevices(CurDevInd).MassFlowUnits, delimPos - 1)
      Else
        ReturnStr = " "
      End If

    End If
    Return ReturnStr
  End Function

  Private Sub cmdResetDER_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdResetDER.Click
    ' Only queues the reset. CheckAlarms hides the event list on a later tick, once the register
    ' reads zero.
    SendComandToTxQueue("de,r")
  End Sub

  Private Sub ToolStripMenuItem1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem1.Click
    OpenPIdataLofFile()
  End Sub
  ''' <summary>
  ''' Toggles on PILogFileOpened. Opening clears PILogFileHeader so that the next GetPITable writes
  ''' a fresh header. The default name is the serial number, a timestamp and "_PILog". The leading
  ''' underscore of the timestamp is added only when a serial number exists, so the name never
  ''' starts with one.
  ''' </summary>
  Private Sub OpenPIdataLofFile()
    Dim SaveFileDialog1 As New SaveFileDialog
    Dim timeStamp As String

    If PILogFileOpened = False Then
      SaveFileDialog1.Filter = "Vortex PI Log Files (*.VPI)|*.vpi|All Files (*.*)|*.*"
      SaveFileDialog1.FilterIndex = 1
      SaveFileDialog1.RestoreDirectory = True
      PILogFileHeader = False
      If Len(allGiDevices(CurDevInd).SerialNumber) > 0 Then
        timeStamp = DateTime.Now().ToString("_MM-dd-yyyy_HH-mm-ss")
      Else
        timeStamp = DateTime.Now().ToString("MM-dd-yyyy_HH-mm-ss")
      End If

      SaveFileDialog1.FileName = allGiDevices(CurDevInd).SerialNumber & timeStamp & "_PILog"
      If SaveFileDialog1.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
        Try
          ' The dialog's OpenFile creates or overwrites the chosen file. If opening throws, the
          ' message is shown and the log stays closed.
          PIlogStream = SaveFileDialog1.OpenFile()
          If (PIlogStream IsNot Nothing) Then
            PIsw = New StreamWriter(PIlogStream)
            PILogFileName = SaveFileDialog1.FileName
            PILogFileOpened = True
            ToolStripMenuItem1.Text = "Close PI Log File"
            OpenToolStripButton.Text = "ClosePI"
            OpenToolStripButton.Checked = True
          Else
            MessageBox.Show("Error opening File: " & SaveFileDialog1.FileName & "   Can not open!")
          End If

        Catch Ex As Exception
          MessageBox.Show(Ex.Message)
        End Try
      End If
    Else
      ' Closing the writer flushes its buffered lines. The record timer is not stopped here, but
      ' its ticks write nothing while PILogFileOpened is False.
      PIsw.Close()
      PIlogStream.Close()
      ToolStripMenuItem1.Text = "Open PI Log File"
      OpenToolStripButton.Text = "OpenPI"
      OpenToolStripButton.Checked = False
      PILogFileOpened = False
      PILogFileName = ""
      PILogFileHeader = False
    End If
  End Sub

  ''' <summary>
  ''' Toggles recording on PILogRecActive. savedLogSampleInt is in seconds, so 5 becomes 5000 ms.
  ''' The WinForms Timer rejects an Interval below 1 with ArgumentOutOfRangeException, so a saved
  ''' value of 0 fails here.
  ''' </summary>
  Private Sub btnPILogControl_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPILogControl.Click
    If PILogRecActive = False Then
      PILogRecActive = True
      btnPILogControl.Text = "Stop PI Log"
      tmrPIRecord.Interval = savedLogSampleInt * 1000
      tmrPIRecord.Start()
      btnPILogControl.BackColor = Color.Pink
      Beep()
    Else
      tmrPIRecord.Stop()
      PILogRecActive = False
      btnPILogControl.Text = "Start PI Log"
      btnPILogControl.BackColor = Color.Beige
      Beep()
    End If
  End Sub

  ''' <summary>
  ''' Writes one timestamped, tab-separated line of the held readings per tick, but only while a
  ''' file is open and recording is on. The mask logic matches the header in GetPITable, so values
  ''' fall under their headings.
  ''' </summary>
  Private Sub tmrPIRecord_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrPIRecord.Tick
    Dim LogMaskTemp As Integer
    Dim mask As Integer
    Dim LogMaskIter As Integer
    Dim LogCount As Integer

    If PILogFileOpened = True Then
      If PILogRecActive = True Then
        If (PIlogStream IsNot Nothing) Then
          LogCount = 0
          Dim tempString As String = ""
          ' The timestamp and its tab are prefixed only if at least one field was selected.
          Dim tempString2 As String = DateTime.Now().ToString("MM/dd/yyyy HH:mm:ss") & vbTab
          For LogMaskIter = 0 To 15
            mask = 1 << LogMaskIter
            LogMaskTemp = mask And savedPIlogMask
            If LogMaskTemp > 0 Then
              Select Case LogMaskIter
                Case 0
                  If LogCount > 0 Then
                    tempString = tempString & vbTab
                  End If
                  tempString = tempString & allPiDevices(CurDevInd).VolFlow
                Case 1
                  If LogCount > 0 Then
                    tempString = tempString & vbTab
                  End If
                  tempString = tempString & allPiDevices(CurDevInd).MassFlow
                Case 2
                  If allGiDevices(CurDevInd).TPoption = "Y" Then
                    If LogCount > 0 Then
                      tempString = tempString & vbTab
                    End If
                    tempString = tempString & allPiDevices(CurDevInd).ProcessTemp
                  End If
                Case 3
                  If allGiDevices(CurDevInd).TPoption = "Y" Then
                    If LogCount > 0 Then
                      tempString = tempString & vbTab
                    End If
                    tempString = tempString & allPiDevices(CurDevInd).ProcessPressure
                  End If
                Case 4
                  If allGiDevices(CurDevInd).TPoption = "Y" Then
                    If LogCount > 0 Then
                      tempString = tempString & vbTab
                    End If
                    tempString = tempString & allPiDevices(CurDevInd).ProcessDensity
                  End If
                Case 5
                  If LogCount > 0 Then
                    tempString = tempString & vbTab
                  End If
                  tempString = tempString & allPiDevices(CurDevInd).Total1Reading
                Case 6
                  If LogCount > 0 Then
                    tempString = tempString & vbTab
                  End If
                  tempString = tempString & allPiDevices(CurDevInd).Total2Reading
                Case 7
                  If LogCount > 0 Then
                    tempString = tempString & vbTab
                  End If
                  tempString = tempString & allPiDevices(CurDevInd).FlowAlarmReading
                Case 8
                  If allGiDevices(CurDevInd).TPoption = "Y" Then
                    If LogCount > 0 Then
                      tempString = tempString & vbTab
                    End If
                    tempString = tempString & allPiDevices(CurDevInd).TempAlarmReading
                  End If
                Case 9
                  If allGiDevices(CurDevInd).TPoption = "Y" Then
                    If LogCount > 0 Then
                      tempString = tempString & vbTab
                    End If
                    tempString = tempString & allPiDevices(CurDevInd).PresAlarmReading
                  End If
                Case 10
                  If LogCount > 0 Then
                    tempString = tempString & vbTab
                  End If
                  tempString = tempString & allPiDevices(CurDevInd).DiagnosticEventReg
                Case 11

              End Select
              LogCount = LogCount + 1
            End If
          Next LogMaskIter
          If LogCount > 0 Then
            tempString = tempString2 & tempString
            PIsw.WriteLine(tempString)
          End If
        Else
          MessageBox.Show("Error when writing to File: " & PILogFileName & "   File does not exist!")
        End If
      End If
    End If
  End Sub

  Private Sub RS485BusConfigurationToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RS485BusConfigurationToolStripMenuItem.Click
    RS485BusConfiguration()
  End Sub

  Private Sub RS485BusConfiguration()
    My.Forms.BusSettingsDialog.ShowDialog()
    ' Mono's grid keeps the state of a row added through it, so each opening gets a fresh dialog.
    My.Forms.BusSettingsDialog.Dispose()
  End Sub

  Private Sub ToolStripButton11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton11.Click
    OpenCloseAlarmLogFile()
  End Sub

  Private Sub OpenToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OpenToolStripButton.Click
    OpenPIdataLofFile()
  End Sub

  Private Sub ToolStripButton2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton2.Click
    OpenTerminalWindow()
  End Sub

  Private Sub ToolStripButton3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton3.Click
    SyncCurrent()
  End Sub

  ''' <summary>
  ''' RunStopPIUpdateCurrent sets this button's Checked state to match whether the update is
  ''' running.
  ''' </summary>
  Private Sub ToolStripButton4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
    RunStopPIUpdateCurrent()
  End Sub

  Private Sub ToolStripButton5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton5.Click
    RS485BusConfiguration()
  End Sub

  Private Sub ToolStripButton6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton6.Click
    ComPortSettings()
  End Sub

  Private Sub ToolStripButton7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton7.Click
    MeterSettings()
  End Sub

  Private Sub ToolStripButton8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton8.Click
    ExportConfigFile()
  End Sub

  Private Sub ToolStripButton9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton9.Click
    ImportConfigurationFile()
  End Sub

  Private Sub ToolStripButton10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton10.Click
    EditConfiguration()
  End Sub

  Private Sub ToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton1.Click
    CreateRS485DatabaseFile()
  End Sub

  ''' <summary>
  ''' Opens the port first if it is closed, marks it ready and refreshes the main form's settings
  ''' and status displays. The modal dialog opens even when OpenComPort reports failure.
  ''' </summary>
  Private Sub DiagnosticToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DiagnosticToolStripMenuItem.Click
    If UserPort1.PortOpen = False Then
      UserPort1.PortOpen = UserPort1.OpenComPort()
      UserPort1.ReadyToTransmit = True
      AccessForm("DisplayCurrentSettings", "", Color.Black)
      AccessForm("DisplayStatus", "", Color.Black)
    End If

    Diagnostic.ShowDialog()
  End Sub

  ''' <summary>
  ''' Uses the same port preparation as the Diagnostic item before showing the linearizer
  ''' calibration dialog modally.
  ''' </summary>
  Private Sub LinearizerCalibrationToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LinearizerCalibrationToolStripMenuItem.Click
    If UserPort1.PortOpen = False Then
      UserPort1.PortOpen = UserPort1.OpenComPort()
      UserPort1.ReadyToTransmit = True
      AccessForm("DisplayCurrentSettings", "", Color.Black)
      AccessForm("DisplayStatus", "", Color.Black)
    End If

    LTCalibration.ShowDialog()
  End Sub

  Private Sub ViewHelpToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ViewHelpToolStripMenuItem.Click
    ViewHelp()
  End Sub

  Private Sub HelpToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HelpToolStripButton.Click
    ViewHelp()
  End Sub

  ''' <summary>
  ''' The short help shared by Help > View Help and the toolbar's Help button.
  ''' </summary>
  Private Sub ViewHelp()
    MessageBox.Show("To connect: choose the meter's serial port and bit rate under Properties > Port Settings, " & _
                    "then open it with Commands > Open COM Port (RS-485: pick the device address in the toolbar)." & vbCrLf & vbCrLf & _
                    "File: process-information and alarm log files, and the RS-485 device list." & vbCrLf & _
                    "Commands: open or close the port, synchronise, start or stop the process-information update, terminal." & vbCrLf & _
                    "Tools: meter settings, analog output calibration, configuration files, data log, event log, " & _
                    "diagnostic, linearizer calibration and RS-485 bus configuration." & vbCrLf & _
                    "Properties: port settings.", "Help")
  End Sub

  Private Sub AboutToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AboutToolStripMenuItem.Click
    ' Reads the product name and version from the assembly information.
    MessageBox.Show(My.Application.Info.ProductName & vbCrLf & "Version " & My.Application.Info.Version.ToString, "About")
  End Sub
End Class
