Imports VortexCommunicationUtility.ComPorts

''' <summary>
''' Process information: the PI update with its grid, alarm colours and diagnostic events, and
''' the PI and alarm log files.
''' </summary>
Public Class PITests

    ' The stand-in's flow alarm: enabled with its low limit above the flow, and back as it starts.
    Private Shared ReadOnly LowFlowAlarm As String() = {"fa,c,V,1.0,0.6", "fa,E"}
    Private Shared ReadOnly NoFlowAlarm As String() = {"fa,D", "fa,c,V,1.0,0.0"}

    Private Shared Sub Send(ByVal commands As String())
        For Each c In commands
            SendComandToTxQueue(c)
        Next
    End Sub

    Private Shared Function Cell(ByVal f As MainForm, ByVal column As String) As String
        Return f.PITable.Rows(0).Item(column).ToString()
    End Function

    ''' <summary>Waits until the last poll is answered and the queue is empty.</summary>
    Private Shared Sub Drain()
        Assert.True(Ui.WaitFor(Function() TxQueueTailIndex = 0 AndAlso Not Program.Main().tmrPIRead.Enabled, 30000))
        Ui.Pump(300)
    End Sub

    ''' <summary>Starts the PI update from the menu and waits for the grid's first values.</summary>
    Private Shared Sub StartPI(ByVal f As MainForm)
        Dim before = f.PITable
        f.RunPIUpdateCurrentToolStripMenuItem.PerformClick()
        Assert.True(Ui.WaitFor(Function() f.PITable IsNot before AndAlso f.PITable.Columns.Contains("T Alarm") AndAlso
                                   Cell(f, "F Alarm") <> "", 30000))
    End Sub

    ''' <summary>Stops the PI update from the toolbar and waits for the last poll.</summary>
    Private Shared Sub StopPI(ByVal f As MainForm)
        f.ToolStripButton4.PerformClick()
        Drain()
    End Sub

    ''' <summary>
    ''' Commands › Run PI Update: the grid shows the meter's values; a low flow alarm shows red with
    ''' its event in the diagnostic events list, and Reset clears the register. The toolbar button
    ''' stops it and the menus and buttons come back.
    ''' </summary>
    <Fact>
    Public Sub PIUpdateShowsValuesAlarmsAndEvents()
        Ui.Run(Sub()
                   Dim f = Program.Main()
                   StartPI(f)
                   Try
                       Assert.True(f.DataGridView1.Visible)
                       Assert.False(f.ToolsToolStripMenuItem1.Enabled)
                       Assert.True(f.ToolStripButton4.Checked)
                       Assert.EndsWith("litr/min", Cell(f, "Vol. Flow"))
                       Send(LowFlowAlarm)
                       Assert.True(Ui.WaitFor(Function() Cell(f, "F Alarm") = "L" AndAlso f.txtEvRegister.Visible, 30000))
                       Assert.Equal(Drawing.Color.Red, f.DataGridView1.Columns("F Alarm").DefaultCellStyle.ForeColor)
                       Assert.Contains("3" & vbTab & "Low Flow Alarm", f.txtEvRegister.Text)
                       Send(NoFlowAlarm)
                       Assert.True(Ui.WaitFor(Function() Cell(f, "F Alarm") = "N", 30000))
                       f.cmdResetDER.PerformClick()
                       Assert.True(Ui.WaitFor(Function() Cell(f, "D Events") = "0000" AndAlso Not f.txtEvRegister.Visible, 30000))
                       Assert.Equal(Drawing.Color.Black, f.DataGridView1.Columns("F Alarm").DefaultCellStyle.ForeColor)
                   Finally
                       StopPI(f)
                   End Try
                   Assert.False(f.DataGridView1.Visible)
                   Assert.True(f.ToolsToolStripMenuItem1.Enabled AndAlso f.ToolStripButton7.Enabled AndAlso f.FileToolStripMenuItem.Enabled)
                   Assert.False(f.ToolStripButton4.Checked)
               End Sub)
    End Sub

    ''' <summary>Sets the PI log's interval (s) and columns (mask) in Port Settings and presses OK.</summary>
    Private Shared Sub SetPILog(ByVal f As MainForm, ByVal seconds As Integer, ByVal mask As Integer)
        Dialogs.Handle(Sub() f.mnuProperties_PortSettings1.PerformClick(),
                       Sub(d)
                           Dim s = f.MyPortSettingsDialog
                           s.txtLogSampleInterval.Text = seconds.ToString()
                           Dim boxes = {s.CheckBox2, s.CheckBox3, s.CheckBox4, s.CheckBox5, s.CheckBox6, s.CheckBox7,
                                        s.CheckBox8, s.CheckBox9, s.CheckBox10, s.CheckBox11, s.CheckBox12}
                           For i = 0 To boxes.Length - 1
                               boxes(i).Checked = (mask And (1 << i)) <> 0
                           Next
                           s.btnOK.PerformClick()
                       End Sub)
    End Sub

    ''' <summary>
    ''' File › Open PI Log File, Start PI Log: rows at the Port Settings interval, after the header,
    ''' with the date and the ticked columns only (here Volume Flow and Flow Alarm); Stop PI Log
    ''' stops them and the toolbar button closes the file.
    ''' </summary>
    <Fact>
    Public Sub PILogWritesHeaderAndTickedColumns()
        Ui.Run(Sub()
                   Dim f = Program.Main()
                   Dim path = IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString("N") & ".vpi")
                   IO.File.Delete(path)
                   Dim oldMask = f.MyPortSettingsDialog.GetPIlogMask()
                   Dim oldSeconds = CInt(f.MyPortSettingsDialog.txtLogSampleInterval.Text)
                   SetPILog(f, 1, 1 Or 128)
                   Try
                       Dialogs.ChooseFile(path)
                       f.ToolStripMenuItem1.PerformClick()
                       Assert.Equal("Close PI Log File", f.ToolStripMenuItem1.Text)
                       StartPI(f)
                       Assert.True(f.btnPILogControl.Enabled)
                       f.btnPILogControl.PerformClick()
                       Assert.Equal("Stop PI Log", f.btnPILogControl.Text)
                       Ui.Pump(3500)
                       f.btnPILogControl.PerformClick()
                       StopPI(f)
                   Finally
                       If f.PILogFileOpened Then f.OpenToolStripButton.PerformClick()
                       SetPILog(f, oldSeconds, oldMask)
                   End Try
                   Assert.Equal("Open PI Log File", f.ToolStripMenuItem1.Text)
                   Dim lines = IO.File.ReadAllLines(path)
                   Assert.Equal("Date and Time" & vbTab & vbTab & "Volum Flow " & vbTab & "F Alarm ", lines(0))
                   Dim rows = lines.Skip(4).ToArray()
                   Assert.InRange(rows.Length, 2, 5)
                   Assert.All(rows, Sub(r) Assert.Matches("^\d\d/\d\d/\d{4} [\d:]{8}\t[\d.]+\t[NLH]$", r))
               End Sub)
    End Sub

    ''' <summary>
    ''' File › Open Alarm Log File: while the PI update runs, a flow alarm change and a totalizer
    ''' passing its limit are written to the file, which the toolbar button closes.
    ''' </summary>
    <Fact>
    Public Sub AlarmLogRecordsAlarmChangeAndTotalizerLimit()
        Ui.Run(Sub()
                   Dim f = Program.Main()
                   Dim path = IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString("N") & ".val")
                   IO.File.Delete(path)
                   ' The PI update's synchronisation reads the limit, so it is set in a first run.
                   StartPI(f)
                   SendComandToTxQueue("t,1,V,0.05,1")
                   StopPI(f)
                   Try
                       Dialogs.ChooseFile(path)
                       f.mnuFile_Read.PerformClick()
                       Assert.True(f.ToolStripButton11.Checked)
                       StartPI(f)
                       Send(LowFlowAlarm)
                       Assert.True(Ui.WaitFor(Function() Cell(f, "F Alarm") = "L", 30000))
                   Finally
                       Send(NoFlowAlarm)
                       SendComandToTxQueue("t,1,V,0.05,100000")
                       SendComandToTxQueue("de,r")
                       Ui.WaitFor(Function() TxQueueTailIndex = 0, 30000)
                       StopPI(f)
                       If f.AlarmLogFileOpened Then f.ToolStripButton11.PerformClick()
                   End Try
                   Assert.Equal("Open Alarm Log File", f.mnuFile_Read.Text)
                   Dim text = IO.File.ReadAllText(path)
                   Assert.Matches(" Total#1: " & vbTab & "[\d.]+", text)
                   Assert.Contains(" Flow Alarm: " & vbTab & "L", text)
               End Sub)
    End Sub

End Class
