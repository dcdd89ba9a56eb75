Imports VortexCommunicationUtility.ComPorts

''' <summary>
''' The serial-line jobs of the main window: open/close, terminal, Tx/Rx monitor, synchronise,
''' time-outs and the HART/RS-485 mode, against the stand-in meter.
''' </summary>
Public Class PortTests

    <Fact>
    Public Sub OpenCloseMenuTogglesThePortAndTheStatusBar()
        Ui.Run(Sub()
                   Dim f = Program.Main()
                   ' Two clicks check both directions from whatever state earlier tests left the
                   ' shared form in, and they leave the port as it was found. Each pass checks
                   ' three things: IsOpen flips, the status label ends with the new state, and the
                   ' menu caption names the action the next click will take.
                   For i = 1 To 2
                       Dim wasOpen = f.UserPort1.SelectedPort.IsOpen
                       f.mnuCommands_OpenOrClosePort1.PerformClick()
                       Assert.NotEqual(wasOpen, f.UserPort1.SelectedPort.IsOpen)
                       Assert.EndsWith(If(wasOpen, "CLOSED", "OPEN"), f.ToolStripStatusLabel4.Text)
                       Assert.Equal(If(wasOpen, "Open COM Port", "Close COM Port"), f.mnuCommands_OpenOrClosePort1.Text)
                   Next
               End Sub)
    End Sub

    <Fact>
    Public Sub TerminalSendsTypedCommandAndShowsReply()
        Ui.Run(Sub()
                   Dim f = Program.Main()
                   f.mnu_Commands_OpenTerminal.PerformClick()
                   Assert.True(f.rtbMonitor.Visible)
                   ' Replies are searched only after this offset, so MI: text left in the box by
                   ' earlier tests on the same form cannot satisfy the wait.
                   Dim start = f.rtbMonitor.TextLength
                   ' The characters go through the control's own key handling, and the carriage
                   ' return ends the command. Setting Text directly would send nothing.
                   TypeKeys(f.rtbMonitor, "mi" & vbCr)
                   Assert.True(Ui.WaitFor(Function() f.rtbMonitor.Text.Substring(start).Contains("MI:")), f.rtbMonitor.Text.Substring(start))
                   TypeKeys(f.rtbMonitor, "u,v" & vbCr)
                   Assert.True(Ui.WaitFor(Function() f.rtbMonitor.Text.Substring(start).Contains("UV:")), f.rtbMonitor.Text.Substring(start))
                   ' Each CR-ended reply stands on its own line, and the next typed command on the next.
                   Dim lines = f.rtbMonitor.Lines.ToList()
                   ' FindLastIndex picks this test's MI: reply, not an older one. The two lines
                   ' after it must be the echoed u,v command and the UV: reply, and only their
                   ' first three characters are compared.
                   Dim reply = lines.FindLastIndex(Function(l) l.StartsWith("MI:"))
                   Assert.Equal({"u,v", "UV:"}, lines.Skip(reply + 1).Take(2).Select(Function(l) Left(l, 3)))
                   ' A full terminal keeps its newest half and goes on showing the replies.
                   f.rtbMonitor.AppendText(String.Join(vbLf, Enumerable.Repeat("filler", 1500)))
                   ' 1500 filler lines of seven characters (six letters plus a line feed) add
                   ' 10,499 characters to the existing text, which is more than the 10,000 the
                   ' wait demands. Passing the wait therefore shows that the terminal cut its text
                   ' when this reply arrived and still shows MI:.
                   TypeKeys(f.rtbMonitor, "mi" & vbCr)
                   Assert.True(Ui.WaitFor(Function() f.rtbMonitor.TextLength < 10000 AndAlso f.rtbMonitor.Text.Contains("MI:")), f.rtbMonitor.TextLength.ToString())
                   f.ToolStripButton2.PerformClick()
                   Assert.False(f.rtbMonitor.Visible)
               End Sub)
    End Sub

    <Fact>
    Public Sub MonitorShowsLastLineSentAndLastReply()
        Ui.Run(Sub()
                   Dim f = Program.Main()
                   ' The monitor setting is saved here and restored in Finally, so later tests on
                   ' the shared form see it unchanged even when an assertion fails.
                   Dim monitor = f.MyPortSettingsDialog.chkMonitor.Checked
                   PortSettings(f, Sub(d) d.chkMonitor.Checked = True)
                   Try
                       Assert.True(f.grbTRmonitor.Visible)
                       ' Sync waits until the sequence has finished. The last line sent must be
                       ' t,2,s, and the last reply must be its T2S: answer.
                       Sync(f, f.ToolStripButton3)
                       Assert.Equal("t,2,s", f.lblTr.Text)
                       Assert.StartsWith("T2S:", f.lblRs.Text)
                   Finally
                       PortSettings(f, Sub(d) d.chkMonitor.Checked = monitor)
                   End Try
               End Sub)
    End Sub

    <Fact>
    Public Sub SynchroniseFillsTheStatusBar()
        Ui.Run(Sub()
                   Dim f = Program.Main()
                   ' Sync cleared these seven labels first, so each pattern can only match text
                   ' written by this synchronisation.
                   Sync(f, f.SynchroniseCurrentToolStripMenuItem)
                   Dim fields = StatusFields(f)
                   Assert.Matches("^S/N: \S+$", fields(0))
                   Assert.Matches("^Size: \S+ inch$", fields(1))
                   ' The fields come in StatusLabels order. Each pattern fixes only the shape of a
                   ' field, such as a Y/N flag, an S/A/N letter, a numeric full scale in L/min or
                   ' two comma-separated loop values. None of them fixes the meter's values.
                   Assert.Matches("^T/P: [YN]$", fields(2))
                   Assert.Matches("^FS: [0-9.]+ L/min$", fields(3))
                   Assert.Matches("^FF: \S+", fields(4))
                   Assert.Matches("^FC: [SAN]$", fields(5))
                   Assert.Matches("^4-20mA: \S+,\S+$", fields(6))
               End Sub)
    End Sub

    <Fact>
    Public Sub NoReplyCountsTimeOutsAndShowsTheMessage()
        Ui.Run(Sub()
                   Dim f = Program.Main()
                   ' All three settings are saved before they are changed and restored in Finally.
                   Dim rep = f.MyPortSettingsDialog.chkErrorRep.Checked
                   Dim limit = f.MyPortSettingsDialog.numErrEventLimit.Value
                   Dim timeOut = f.MyPortSettingsDialog.txtRxTimeOut.Text
                   PortSettings(f, Sub(d)
                                       d.chkErrorRep.Checked = True
                                       ' With a limit of 2 and a 500 ms receive time-out, the test
                                       ' expects EC:1 after the first missed reply, then the
                                       ' Communication Error message once the limit is reached,
                                       ' and EC:0 after that.
                                       d.numErrEventLimit.Value = 2
                                       d.txtRxTimeOut.Text = "500"
                                   End Sub)
                   Dim message As String = Nothing
                   ' Only the meter stops while the line stays up, so the program's port remains
                   ' open and simply gets no replies.
                   Meter.Stop()
                   Try
                       ' The handler is registered before the click because the message box is
                       ' modal. Its timer runs inside the box's loop, records the caption and
                       ' answers Yes.
                       Dialogs.OnNext(Sub(d)
                                          message = d.Text
                                          d.DialogResult = DialogResult.Yes
                                      End Sub)
                       f.SynchroniseCurrentToolStripMenuItem.PerformClick()
                       ' The wait also ends if the message arrives first. In that case the next
                       ' assertion fails with a clear value instead of the wait timing out.
                       Assert.True(Ui.WaitFor(Function() f.ToolStripStatusLabel5.Text = "EC:1" OrElse message IsNot Nothing))
                       Assert.Equal("EC:1", f.ToolStripStatusLabel5.Text)
                       Assert.True(Ui.WaitFor(Function() message IsNot Nothing))
                       Assert.Equal("Communication Error", message)
                       ' EC:0 is read only after the dialog has been answered, so it shows that
                       ' the counter was reset once the error was reported.
                       Assert.Equal("EC:0", f.ToolStripStatusLabel5.Text)
                   Finally
                       Meter.Start()
                       ' After the restart, the test waits for an empty transmit queue and a
                       ' stopped receive timer so that restoring the settings does not overlap a
                       ' pending command. This wait is not asserted.
                       Ui.WaitFor(Function() TxQueueTailIndex = 0 AndAlso Not f.tmrRxTimeOut.Enabled)
                       PortSettings(f, Sub(d)
                                           d.chkErrorRep.Checked = rep
                                           d.numErrEventLimit.Value = limit
                                           d.txtRxTimeOut.Text = timeOut
                                       End Sub)
                   End Try
               End Sub)
    End Sub

    <Fact>
    Public Sub HartModeSendsAddressAndParsesReplies()
        Ui.Run(Sub()
                   Dim f = Program.Main()
                   ' A first synchronisation over RS-232 records the status fields that the HART
                   ' run must reproduce.
                   Sync(f, f.SynchroniseCurrentToolStripMenuItem)
                   Dim rs232 = StatusFields(f)
                   PortSettings(f, Sub(d) d.cmbInterfaceType.SelectedItem = "HART/RS-485")
                   Try
                       ' Address 12 must appear before each command sent and, after a !, before
                       ' each reply. The fields parsed from the replies must still equal the
                       ' RS-232 ones.
                       f.ToolStripComboBox1.SelectedItem = "12"
                       Sync(f, f.SynchroniseCurrentToolStripMenuItem)
                       Assert.Equal("12,t,2,s", f.lblTr.Text)
                       Assert.StartsWith("!12,T2S:", f.lblRs.Text)
                       Assert.Equal(rs232, StatusFields(f))
                   Finally
                       ' Address index 0 and RS-232 are restored in Finally so that later tests on
                       ' the shared form talk without the address. The assertion after the block
                       ' confirms the form is back on RS-232.
                       f.ToolStripComboBox1.SelectedIndex = 0
                       PortSettings(f, Sub(d) d.cmbInterfaceType.SelectedItem = "RS-232")
                   End Try
                   Assert.True(f.RS232)
               End Sub)
    End Sub

    ''' <summary>
    ''' Types the text into the control as the keyboard does: one WM_CHAR message per character to the
    ''' control's window procedure (SendKeys needs an active window, which Xvfb without a window
    ''' manager never gives).
    ''' </summary>
    Private Shared Sub TypeKeys(ByVal c As Control, ByVal text As String)
        ' WndProc is protected, so it is found by reflection on Control. Invoking it on the
        ' instance dispatches to any override the control has.
        Dim wndProc = GetType(Control).GetMethod("WndProc", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)
        For Each ch In text
            ' &H102 is WM_CHAR. The character's UTF-16 code goes in wParam and lParam is zero.
            ' Reading c.Handle creates the window handle if it does not exist yet.
            wndProc.Invoke(c, {Message.Create(c.Handle, &H102, New IntPtr(AscW(ch)), IntPtr.Zero)})
        Next
    End Sub

    ''' <summary>Properties › Port Settings: changes the dialog's controls, then OK.</summary>
    Private Shared Sub PortSettings(ByVal f As MainForm, ByVal change As Action(Of PortSettingsDialog))
        ' Handle registers the answer before the click, so change and then OK run inside the
        ' dialog's own loop. An exception in change closes the dialog and is rethrown here after
        ' the click returns.
        Dialogs.Handle(Sub() f.mnuProperties_PortSettings1.PerformClick(),
                       Sub(d)
                           change(CType(d, PortSettingsDialog))
                           CType(d, PortSettingsDialog).btnOK.PerformClick()
                       End Sub)
    End Sub

    ''' <summary>Clears the device fields, synchronises with the given item and waits for the last reply.</summary>
    Private Shared Sub Sync(ByVal f As MainForm, ByVal item As ToolStripItem)
        ' Clearing the labels first stops a value from an earlier synchronisation from passing the
        ' checks.
        For Each l In StatusLabels(f)
            l.Text = ""
        Next
        item.PerformClick()
        ' Synchronisation counts as done when the form's SyncCurrentActive flag is off and the
        ' transmit queue tail is back at zero, within WaitFor's default of 10 seconds.
        Assert.True(Ui.WaitFor(Function() Not f.SyncCurrentActive AndAlso TxQueueTailIndex = 0))
    End Sub

    Private Shared Function StatusLabels(ByVal f As MainForm) As ToolStripItem()
        ' This order is the order StatusFields returns and the status-bar test checks: serial
        ' number first, loop setting last.
        Return {f.ToolStripStatusLabel6, f.ToolStripStatusLabel10, f.ToolStripStatusLabel11, f.ToolStripStatusLabel12,
                f.ToolStripStatusLabel13, f.ToolStripStatusLabel14, f.ToolStripStatusLabel15}
    End Function

    Private Shared Function StatusFields(ByVal f As MainForm) As String()
        Return StatusLabels(f).Select(Function(l) l.Text).ToArray()
    End Function

    ''' <summary>
    ''' A complete reply, as the stand-in meter sends it, is parsed as complete: the parser named
    ''' after the queued command returns True (only a direct call reads its result), and a status
    ''' reply stores its latch although the alarm panel is closed. With a task caption the reply
    ''' comes while that task is shown, and its own controls must show the reply (the DL mode
    ''' radios, the SEM mask boxes).
    ''' </summary>
    <Theory>
    <InlineData("u,t,C", "UT:C", Nothing)>
    <InlineData("fa,s", "FAS:E,V,0.5,0.1,3,1", Nothing)>
    <InlineData("fa,l,1", "FAL:1", Nothing)>
    <InlineData("fa,a,5", "FAA:5", Nothing)>
    <InlineData("fa,E", "FA:E", Nothing)>
    <InlineData("fa,c,M,120,20", "FAC:M,120,20", Nothing)>
    <InlineData("ta,s", "TAS:E,0,100,5,1", Nothing)>
    <InlineData("pa,s", "PAS:E,0,100000,5,1", Nothing)>
    <InlineData("t,1,s", "T1S:E,V,0.25,500", Nothing)>
    <InlineData("t,1,V,0.25,500", "T1V:0.25,500", Nothing)>
    <InlineData("t,1,M,0.25,500", "T1M:0.25,500", Nothing)>
    <InlineData("p,s", "PS:D,V,1.0,100", Nothing)>
    <InlineData("p,q", "PQ:400", Nothing)>
    <InlineData("pw,f", "PWF:8,4,12", Nothing)>
    <InlineData("ft,a", "FTA:A,2048", Nothing)>
    <InlineData("ft,s,3", "FTS:3", Nothing)>
    <InlineData("cs,o", "CSO:5,2000", Nothing)>
    <InlineData("gd", "GD:18.0,705.1,3200,0.23", Nothing)>
    <InlineData("fd", "FD:0.998", Nothing)>
    <InlineData("fp,s", "FPS:60.0,14.696", Nothing)>
    <InlineData("ap", "AP:850.0,0.0,0.0", Nothing)>
    <InlineData("sl,m,0x8005", "SLM:8005", Nothing)>
    <InlineData("sl,m", "SLM:8005", "System Events Mask")>
    <InlineData("dl,m", "DLM:E", "Data Logger")>
    Public Sub RepliesToMeterCommandsParseAsComplete(ByVal command As String, ByVal reply As String, ByVal task As String)
        Ui.Run(Sub()
                   Dim f = Program.Main()
                   ' parse hands the command to GetTxCommandInfo and then finds the private parser
                   ' by name. The name is the command text up to its first comma, upper-cased,
                   ' between Process_ and _Message. For example, fa,c,M,120,20 gives
                   ' Process_FA_Message and gd gives Process_GD_Message.
                   Dim parse = Function()
                                   f.UserPort1.GetTxCommandInfo(command)
                                   Dim parser = GetType(ComPorts).GetMethod("Process_" & UCase(Split(command, ",")(0)) & "_Message", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)
                                   Return CBool(parser.Invoke(f.UserPort1, {reply}))
                               End Function
                   If task Is Nothing Then
                       ' Waiting for a quiet line stops a real reply from changing state during
                       ' the check. All three latches are cleared, and then a reply matching ?AS:
                       ' (FAS, TAS or PAS) must set at least one of them again.
                       Assert.True(Ui.WaitFor(Function() TxQueueTailIndex = 0 AndAlso Not f.tmrRxTimeOut.Enabled))
                       With allGiDevices(f.CurDevInd)
                           .FlowAlarmLatch = False
                           .TempAlarmLatch = False
                           .PresAlarmLatch = False
                           Assert.True(parse(), reply)
                           If reply Like "?AS:*" Then Assert.True(.FlowAlarmLatch Or .TempAlarmLatch Or .PresAlarmLatch, "latch of " & reply)
                       End With
                   Else
                       ' The body runs while the dialog shows the task's panel. The panel checks
                       ' read what the reply left: for DLM:E the first radio is checked, and for
                       ' SLM:8005 (hex 8005 = bits 15, 2 and 0) mask boxes 0, 2 and 15 are ticked
                       ' while box 1 is clear.
                       MeterSettings.WithTask(task, Sub(p)
                                                        Assert.True(Ui.WaitFor(Function() TxQueueTailIndex = 0 AndAlso f.UserPort1.ReadyToTransmit))
                                                        Assert.True(parse(), reply)
                                                        If TypeOf p Is DataLog_Panel Then Assert.True(CType(p, DataLog_Panel).RadioButton1.Checked)
                                                        If TypeOf p Is SEM_Panel Then Assert.Equal({True, False, True, True}, {0, 1, 2, 15}.Select(Function(i) CType(p, SEM_Panel).chkMask(i).Checked))
                                                    End Sub)
                   End If
               End Sub)
    End Sub

End Class
