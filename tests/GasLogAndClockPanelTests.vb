Imports VortexCommunicationUtility.ComPorts

''' <summary>
''' The gas, log and clock task panels, each opened from Tools › Meter Settings against the stand-in
''' meter: the reads queued on Load fill the panel, "Set Values" changes the meter, and a Reset
''' read shows the change. Each test puts the meter's values back.
''' </summary>
Public Class GasLogAndClockPanelTests

    ''' <summary>Pumps until every queued command has been sent and answered.</summary>
    Private Shared Sub Drain()
        ' Waits until the transmit queue's tail index is back at 0 and the main window's port
        ' reports ReadyToTransmit, failing the test if WaitFor gives up first.
        Assert.True(Ui.WaitFor(Function() TxQueueTailIndex = 0 AndAlso Program.Main().UserPort1.ReadyToTransmit))
    End Sub

    ''' <summary>
    ''' Sets the mode radio pair to the other mode and the boxes to the new texts, blanks them, reads
    ''' back with Reset until the last read fills lastRead again, then restores the first values.
    ''' </summary>
    Private Shared Sub SetAndReadBack(ByVal p As TaskPanelBase, ByVal rb1 As RadioButton, ByVal rb2 As RadioButton, ByVal lastRead As Control, ByVal boxes As TextBox(), ByVal values As String())
        ' The original texts are kept so that the last step can write the meter back to how it was
        ' found.
        Dim first = boxes.Select(Function(b) b.Text).ToArray()
        Dim firstMode1 = rb1.Checked
        ' Switching to the other mode makes the write differ from what the meter holds, so the
        ' later read-back proves the write reached it.
        If firstMode1 Then rb2.Checked = True Else rb1.Checked = True
        For i = 0 To boxes.Length - 1 : boxes(i).Text = values(i) : Next
        p.ExececuteMethodButton.PerformClick()
        ' The mode, the boxes and lastRead are reset to stale or blank values, so only the Reset
        ' read can make the checks below pass.
        If firstMode1 Then rb1.Checked = True Else rb2.Checked = True
        For Each b In boxes : b.Text = "" : Next
        lastRead.Text = ""
        p.ResetValuesButton.PerformClick()
        ' lastRead is filled by the read that answers last, so once it has text the whole
        ' read-back has arrived.
        Assert.True(Ui.WaitFor(Function() lastRead.Text <> ""))
        Assert.Equal(values, boxes.Select(Function(b) b.Text).ToArray())
        ' rb1 must now show the mode that was written. For example, if rb1 was checked at first,
        ' rb2 was written, so rb1 must read back unchecked.
        Assert.Equal(Not firstMode1, rb1.Checked)
        ' Writes back the first mode and texts, then drains so that the restoring write is
        ' answered before the panel closes.
        If firstMode1 Then rb1.Checked = True Else rb2.Checked = True
        For i = 0 To boxes.Length - 1 : boxes(i).Text = first(i) : Next
        p.ExececuteMethodButton.PerformClick()
        Drain()
    End Sub

    <Fact>
    Public Sub NaturalGasReadsAndSetsItsValues()
        Ui.Run(Sub() MeterSettings.WithTask("Natural Gas", Sub(p)
                   Dim ng = CType(p, NG_Panel)
                   ' TextBox6 is the lastRead box used below, so its text shows that the Load
                   ' reads have arrived.
                   Assert.True(Ui.WaitFor(Function() ng.TextBox6.Text <> ""))
                   Assert.NotEqual("", ng.TextBox1.Text)
                   SetAndReadBack(ng, ng.RadioButton1, ng.RadioButton2, ng.TextBox6, {ng.TextBox2, ng.TextBox3, ng.TextBox4, ng.TextBox5, ng.TextBox6}, {"0.65", "2.5", "1.5", "59", "14.7"})
               End Sub))
    End Sub

    <Fact>
    Public Sub OtherGasReadsAndSetsItsValues()
        Ui.Run(Sub() MeterSettings.WithTask("Other Gas", Sub(p)
                   Dim og = CType(p, OtherGasPanel)
                   Assert.True(Ui.WaitFor(Function() og.TextBox6.Text <> ""))
                   ' Only these four boxes are written and compared here.
                   SetAndReadBack(og, og.RadioButton1, og.RadioButton2, og.TextBox6, {og.TextBox1, og.TextBox3, og.TextBox4, og.TextBox6}, {"0.7", "61", "15", "30"})
               End Sub))
    End Sub

    <Fact>
    Public Sub EventLogReadsARecordAndSetsTheLoopMode()
        Ui.Run(Sub() MeterSettings.WithTask("System Event Log", Sub(p)
                   Dim sel = CType(p, SEL_Panel)
                   Assert.True(Ui.WaitFor(Function() sel.lblSEL_RC.Text <> ""))
                   ' The up-down shows one less than the number in the CI label; for example, "5"
                   ' gives 4.
                   Assert.Equal(Val(sel.lblSEL_CI.Text) - 1, sel.NumericUpDown1.Value)
                   sel.Button1.PerformClick()
                   Assert.True(Ui.WaitFor(Function() sel.lblEventDesc.Text <> ""))
                   ' The description must match the program's own EventCodeDesc entry for the code
                   ' that was read.
                   Assert.Equal(EventCodeDesc(Val(sel.lblEventCode.Text)), sel.lblEventDesc.Text)
                   Assert.NotEqual("", sel.lblDate.Text)
                   ' Passing no boxes makes this test only the loop-mode radio pair, with
                   ' lblSEL_RC as the read that arrives last.
                   SetAndReadBack(sel, sel.RadioButton1, sel.RadioButton2, sel.lblSEL_RC, {}, {})
               End Sub))
    End Sub

    <Fact>
    Public Sub DataLoggerReadsAndSetsItsSetUp()
        Ui.Run(Sub() MeterSettings.WithTask("Data Logger", Sub(p)
                   Dim dl = CType(p, DataLog_Panel)
                   Assert.True(Ui.WaitFor(Function() dl.lblDL_ROC.Text <> ""))
                   ' Keeps the two combo indexes and the interval so they can be written back at
                   ' the end.
                   Dim first = {dl.ComboBox2.SelectedIndex, CInt(dl.NumericUpDown2.Value), dl.ComboBox3.SelectedIndex}
                   Assert.True(dl.RadioButton2.Checked)
                   dl.RadioButton1.Checked = True
                   dl.ComboBox2.SelectedIndex = 2 : dl.NumericUpDown2.Value = 3600 : dl.ComboBox3.SelectedIndex = 1
                   dl.ExececuteMethodButton.PerformClick()
                   dl.RadioButton2.Checked = True
                   ' These are set to values unlike the ones just written, so the Reset read must
                   ' bring back 2, 3600 and 1 from the meter.
                   dl.ComboBox2.SelectedIndex = 0 : dl.NumericUpDown2.Value = 1 : dl.ComboBox3.SelectedIndex = 0
                   dl.lblDL_ROC.Text = ""
                   dl.ResetValuesButton.PerformClick()
                   Assert.True(Ui.WaitFor(Function() dl.lblDL_ROC.Text <> ""))
                   Assert.Equal({2, 3600, 1}, {dl.ComboBox2.SelectedIndex, CInt(dl.NumericUpDown2.Value), dl.ComboBox3.SelectedIndex})
                   Assert.True(dl.RadioButton1.Checked)
                   ' Writes back RadioButton2 and the first setup, since the test found
                   ' RadioButton2 checked.
                   dl.RadioButton2.Checked = True
                   dl.ComboBox2.SelectedIndex = first(0) : dl.NumericUpDown2.Value = first(1) : dl.ComboBox3.SelectedIndex = first(2)
                   dl.ExececuteMethodButton.PerformClick()
                   Drain()
               End Sub))
    End Sub

    <Fact>
    Public Sub DateAndTimeIsReadFromTheMeter()
        Ui.Run(Sub() MeterSettings.WithTask("Date and Time", Sub(p)
                   Dim dt = CType(p, DT_Panel)
                   ' This panel only reads: its Set Values button is hidden, so nothing is written
                   ' to the meter.
                   Assert.False(dt.ExececuteMethodButton.Visible)
                   Assert.True(Ui.WaitFor(Function() dt.txtTime.Text <> ""))
                   ' The date and time texts together must parse under the invariant culture.
                   Assert.True(DateTime.TryParse(dt.txtDate.Text & " " & dt.txtTime.Text, Globalization.CultureInfo.InvariantCulture, Globalization.DateTimeStyles.None, Nothing))
                   dt.txtTime.Text = ""
                   dt.ResetValuesButton.PerformClick()
                   Assert.True(Ui.WaitFor(Function() dt.txtTime.Text <> ""))
                   Drain()
               End Sub))
    End Sub

End Class
