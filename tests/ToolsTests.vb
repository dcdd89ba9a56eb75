Imports VortexCommunicationUtility.ComPorts

''' <summary>
''' Tools › Diagnostic, Tools › Linearizer Calibration and the Help menu, from the main window.
''' </summary>
Public Class ToolsTests

    <Fact>
    Public Sub DiagnosticPollsTickedRowsShowsSingleReadsAndWrites()
        Ui.Run(Sub()
                   Dim f = Program.Main()
                   Dim rtc As String = Nothing
                   Dialogs.Handle(Sub() f.DiagnosticToolStripMenuItem.PerformClick(),
                       Sub(d)
                           Dim diag = CType(d, Diagnostic)
                           diag.Button3.PerformClick()
                           Raise(diag.chkMask(0), "OnClick", EventArgs.Empty)
                           ' After Button3 and a click on the first mask box, the first
                           ' description label must come to read DAC1= followed by the current
                           ' value.
                           Assert.True(Ui.WaitFor(Function() diag.lblDescr(0).Text.StartsWith("DAC1=")))
                           ' The new value is one above the reading, wrapped modulo 4096, so 4095
                           ' becomes 0. The loop writes that value and then the old one, leaving
                           ' the meter as it was.
                           Dim old = diag.lblDescr(0).Text.Substring(5), changed = CStr((Val(old) + 1) Mod 4096)
                           For Each v In {changed, old}
                               diag.txtDAC1.Text = v
                               PressEnter(diag.txtDAC1)
                               Assert.True(Ui.WaitFor(Function() diag.lblDescr(0).Text = "DAC1=" & v))
                           Next
                           diag.Button2.PerformClick()
                           diag.btnRTC.PerformClick()
                           ' This wait is not asserted; the StartsWith check after the dialog
                           ' closes is what fails the test.
                           Ui.WaitFor(Function() diag.lblRTC.Text <> "")
                           rtc = diag.lblRTC.Text
                           diag.Button1.PerformClick()
                       End Sub)
                   Assert.StartsWith("RTC=", rtc)
               End Sub)
    End Sub

    <Fact>
    Public Sub LinearizerTableFillsAndTheChosenRowIsWrittenWithEnter()
        Ui.Run(Sub()
                   Dim f = Program.Main()
                   ' Units known first: with none stored, opening the form sets the meter to %FS.
                   f.ToolStripButton3.PerformClick()
                   ' Units must be known and the queue empty before the calibration form opens.
                   Assert.True(Ui.WaitFor(Function() allGiDevices(f.CurDevInd).VolFlowUnits <> "" AndAlso TxQueueTailIndex = 0))
                   Dim old As String = Nothing, units = allGiDevices(f.CurDevInd).VolFlowUnits, passes = 0
                   For Each pass In {1, 2}
                       Dialogs.Handle(Sub() f.LinearizerCalibrationToolStripMenuItem.PerformClick(),
                           Sub(d)
                               Dim lt = CType(d, LTCalibration)
                               ' Once EELoadActive is off, the table load has finished, so row 3
                               ' holds the meter's value.
                               Assert.True(Ui.WaitFor(Function() Not lt.EELoadActive))
                               ' Pass 1 records row 3's frequency and writes that value plus 5.
                               ' Pass 2 checks that the meter kept it and then writes the old
                               ' value back, for example 100 to 105 and back to 100.
                               If pass = 1 Then old = lt.txtFreqVal(3).Text Else Assert.Equal(CStr(Val(old) + 5), lt.txtFreqVal(3).Text)
                               lt.rdButton(3).PerformClick()
                               Assert.True(lt.txtFreqVal(3).Enabled AndAlso Not lt.txtFreqVal(4).Enabled)
                               If pass = 1 Then
                                   ' On a de-DE machine the %F.S. point still goes out with a decimal
                                   ' point, and an empty frequency is refused with a message.
                                   Dim was = Threading.Thread.CurrentThread.CurrentCulture
                                   Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("de-DE")
                                   Try
                                       PressEnter(lt.txtPFS(3))
                                   Finally
                                       Threading.Thread.CurrentThread.CurrentCulture = was
                                   End Try
                                   ' The newest queued command must carry 0.7 with a decimal point
                                   ' even under de-DE. Clearing the frequency must then produce
                                   ' the refusal message, and no mw,103 command may be queued.
                                   Assert.Equal("mw,102,0.7", TxQueue(TxQueueTailIndex - 1))
                                   lt.txtFreqVal(3).Text = ""
                                   Assert.StartsWith("Frequency Value", Dialogs.Messages(Sub() PressEnter(lt.txtFreqVal(3))).FirstOrDefault())
                                   Assert.DoesNotContain(TxQueue.Take(TxQueueTailIndex), Function(c) c.StartsWith("mw,103"))
                               End If
                               lt.txtFreqVal(3).Text = If(pass = 1, CStr(Val(old) + 5), old)
                               PressEnter(lt.txtFreqVal(3))
                               ' The item text litr/hr includes its trailing space. Pass 2 puts
                               ' the saved units back.
                               lt.cmbVolUnits.SelectedItem = If(pass = 1, "litr/hr ", units)
                               Assert.True(Ui.WaitFor(Function() allGiDevices(f.CurDevInd).VolFlowUnits = lt.cmbVolUnits.SelectedItem.ToString))
                               lt.Button1.PerformClick()
                               passes += 1
                           End Sub)
                   Next
                   ' Both passes must reach their end. A dialog that never opened would leave the
                   ' count short.
                   Assert.Equal(2, passes)
               End Sub)
    End Sub

    <Fact>
    Public Sub HelpShowsTheSameTextFromMenuAndButtonAndAboutTheVersion()
        Ui.Run(Sub()
                   Dim f = Program.Main()
                   Dim help = Shown(Sub() f.ViewHelpToolStripMenuItem.PerformClick())
                   Assert.Contains("Open COM Port", help)
                   ' The menu item and the toolbar button must show identical help text. About
                   ' must contain the assembly's full version string.
                   Assert.Equal(help, Shown(Sub() f.HelpToolStripButton.PerformClick()))
                   Dim about = Shown(Sub() f.AboutToolStripMenuItem.PerformClick())
                   Assert.Contains("Vortex Communication Utility", about)
                   Assert.Contains(GetType(MainForm).Assembly.GetName().Version.ToString(), about)
               End Sub)
    End Sub

    ''' <summary>Opens a message box, returns its text (Mono's MessageBoxForm) and closes it.</summary>
    Private Shared Function Shown(ByVal open As Action) As String
        ' FirstOrDefault gives Nothing when no message box appeared, and the callers' Contains and
        ' Equal assertions then fail.
        Return Dialogs.Messages(open).FirstOrDefault()
    End Function

End Class
