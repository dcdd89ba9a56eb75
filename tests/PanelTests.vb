Imports System.Reflection
Imports VortexCommunicationUtility.ComPorts

''' <summary>
''' The task panels of Tools › Meter Settings against the stand-in meter: shown, their reads fill
''' their controls; a changed value goes out with the panel's set button (or Enter or a combo
''' choice) and comes back from the meter on a new read.
''' </summary>
Public Class PanelTests

    ''' <summary>Shows the task's panel and runs the body on it once its reads are answered.</summary>
    Private Shared Sub Task(Of T As TaskPanelBase)(ByVal caption As String, ByVal body As Action(Of T))
        Ui.Run(Sub() MeterSettings.WithTask(caption, Sub(p)
                                                         Drain()
                                                         body(CType(p, T))
                                                     End Sub))
    End Sub

    ''' <summary>Waits until every queued command has gone out and its reply is handled.</summary>
    Private Shared Sub Drain()
        Assert.True(Ui.WaitFor(Function() TxQueueTailIndex = 0 AndAlso Program.Main().UserPort1.ReadyToTransmit), "queue not drained")
    End Sub

    ''' <summary>
    ''' For the new value and then the value found: change sets it, clear blanks the control, read
    ''' asks the meter again, and the meter's reply must show the value. The meter is left as found.
    ''' </summary>
    Private Shared Sub RoundTrip(Of V)(ByVal shown As Func(Of V), ByVal change As Action(Of V), ByVal value As V, ByVal clear As Action, ByVal read As Action)
        Dim found As V = shown()
        For Each x In {value, found}
            change(x)
            Drain()
            clear()
            read()
            Assert.True(Ui.WaitFor(Function() Equals(shown(), x)), String.Format("{0} read back as {1}", x, shown()))
        Next
    End Sub

    ''' <summary>Types the value into the box, presses Set Values; Reset Values reads it back.</summary>
    Private Shared Sub RoundTrip(ByVal p As TaskPanelBase, ByVal box As Control, ByVal value As String)
        RoundTrip(Function() box.Text,
                  Sub(x)
                      box.Text = x
                      p.ExececuteMethodButton.PerformClick()
                  End Sub, value, Sub() box.Text = "", AddressOf p.ResetValuesButton.PerformClick)
    End Sub

    ''' <summary>The same with a number box.</summary>
    Private Shared Sub RoundTrip(ByVal p As TaskPanelBase, ByVal box As NumericUpDown, ByVal value As Decimal)
        RoundTrip(Function() box.Value,
                  Sub(x)
                      box.Value = x
                      p.ExececuteMethodButton.PerformClick()
                  End Sub, value, Sub() box.Value = box.Minimum, AddressOf p.ResetValuesButton.PerformClick)
    End Sub

    ''' <summary>A user's choice in a combo box: selects the item and raises SelectionChangeCommitted.</summary>
    Private Shared Sub Choose(ByVal box As ComboBox, ByVal index As Integer)
        box.SelectedIndex = index
        GetType(ComboBox).GetMethod("OnSelectionChangeCommitted", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(box, {EventArgs.Empty})
    End Sub

    ''' <summary>
    ''' The commands that the action queues, with the UI thread in the given culture if one is
    ''' named (de-DE writes numbers with a decimal comma); they are then sent and answered.
    ''' </summary>
    Private Shared Function Queued(ByVal act As Action, Optional ByVal culture As String = Nothing) As String()
        Dim was = Threading.Thread.CurrentThread.CurrentCulture
        Drain()
        If culture IsNot Nothing Then Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo(culture)
        Try
            act()
            Return TxQueue.Take(TxQueueTailIndex).ToArray()
        Finally
            Threading.Thread.CurrentThread.CurrentCulture = was
            Drain()
        End Try
    End Function

    ''' <summary>
    ''' Types the value into the box and presses Set Values on a de-DE machine; returns the
    ''' commands queued, then reads the meter again and sets the box's first value back.
    ''' </summary>
    Private Shared Function SetInGerman(ByVal p As TaskPanelBase, ByVal box As Control, ByVal value As String) As String()
        Dim found = box.Text
        box.Text = value
        Dim commands = Queued(AddressOf p.ExececuteMethodButton.PerformClick, "de-DE")
        Queued(AddressOf p.ResetValuesButton.PerformClick)
        box.Text = found
        Queued(AddressOf p.ExececuteMethodButton.PerformClick)
        Return commands
    End Function

    ''' <summary>True when the action shows a message (closed here) and queues nothing.</summary>
    Private Shared Function Refused(ByVal act As Action) As Boolean
        Dim commands As String() = Nothing
        Return Dialogs.Messages(Sub() commands = Queued(act)).Count > 0 AndAlso commands.Length = 0
    End Function


    <Fact>
    Public Sub GeneralInformationShowsTheMeter()
        Task(Of CopyFilePanel)("General Information",
            Sub(p)
                Dim boxes = {p.lblSerialNumber, p.lblModelNumber, p.lblTagNumber, p.lblFlowingFluid, p.lblMeterSize, p.lblMeterFullScale, p.lblTPOption}
                Assert.Equal({"SN123456", "VTX-200-01", "TAG-001", "Water", "2", "300.0", "Y"}, boxes.Select(Function(l) l.Text).ToArray())
                ' The user sees each value: the box draws dark text inside its border.
                For Each l In boxes
                    Using b As New Drawing.Bitmap(l.Width, l.Height)
                        l.DrawToBitmap(b, New Drawing.Rectangle(0, 0, l.Width, l.Height))
                        Assert.True(Enumerable.Range(2, l.Width - 4).Any(Function(x) Enumerable.Range(2, l.Height - 4).Any(Function(y) b.GetPixel(x, y).GetBrightness() < 0.5)),
                                    l.Name & " draws no text")
                    End Using
                Next
            End Sub)
    End Sub

    <Fact>
    Public Sub CalibrationSetsTheLowFlowCutOff()
        Task(Of CalibrationPanel)("Calibration Parameters",
            Sub(p)
                Assert.Equal("300.0", p.txtFSrange.Text)
                RoundTrip(p, p.txtLowFlowCO, "0.7")
            End Sub)
    End Sub

    <Fact>
    Public Sub MeasuringUnitsSetsThePressureUnit()
        Task(Of FindDirectoriesPanel)("Measuring Units",
            Sub(p)
                Assert.Equal("litr/min", p.cmbVolUnits.Text)
                RoundTrip(Function() p.cmbPresUnits.SelectedIndex, Sub(x) p.cmbPresUnits.SelectedIndex = x, 1,
                          Sub() p.cmbPresUnits.SelectedIndex = -1, AddressOf p.ResetValuesButton.PerformClick)
                ' gram/day, as the meter keeps it (eight characters), is found again in the list.
                RoundTrip(Function() p.cmbMassUnits.SelectedIndex, Sub(x) p.cmbMassUnits.SelectedIndex = x, 3,
                          Sub() p.cmbMassUnits.SelectedIndex = -1, AddressOf p.ResetValuesButton.PerformClick)
            End Sub)
    End Sub

    <Fact>
    Public Sub FlowingFluidSetsTheLiquid()
        Task(Of FF_Panel)("Flowing Fluid",
            Sub(p)
                Assert.Equal("0.998", p.txtFDatSTD.Text)
                RoundTrip(Function() p.lblCSFluid.Text, Sub(x) Choose(p.ComboBox1, p.ComboBox1.Items.IndexOf(x)), "Ammonia",
                          Sub() p.lblCSFluid.Text = "", AddressOf p.ResetValuesButton.PerformClick)
                ' A density that is empty or has two decimal points is refused, not sent.
                Drain()
                For Each v In {"", "0.9.1"}
                    p.txtFDatSTD.Text = v
                    Assert.True(Refused(Sub() PressEnter(p.txtFDatSTD)), v)
                Next
            End Sub)
    End Sub

    <Fact>
    Public Sub FlowingUnitsConditionsSetsTheStandardTemperature()
        Task(Of FUC_Panel)("Flowing Units Conditions",
            Sub(p)
                Assert.Equal("14.696", p.TextBox1P.Text)
                RoundTrip(p, p.TextBox1T, "59.0")
            End Sub)
    End Sub

    <Fact>
    Public Sub OtherLiquidsSetsTheMolecularWeight()
        Task(Of GD_Panel)("Other Liquids",
            Sub(p)
                Assert.Equal("705.1", p.TextBox2.Text)
                RoundTrip(p, p.TextBox1, "20.5")
                ' An empty box is refused, not sent.
                p.TextBox3.Text = ""
                Assert.True(Refused(AddressOf p.ExececuteMethodButton.PerformClick))
            End Sub)
    End Sub

    <Fact>
    Public Sub OilsSetsTheDensity()
        Task(Of Oil_Panel)("Oils",
            Sub(p)
                Assert.Equal("0.0", p.TextBox2.Text)
                RoundTrip(p, p.TextBox1, "860.5")
                p.TextBox1.Text = ""
                Assert.True(Refused(AddressOf p.ExececuteMethodButton.PerformClick))
            End Sub)
    End Sub

    <Fact>
    Public Sub FlowAlarmSetsTheHighLimit()
        Task(Of FlowAlarmPanel)("Flow Alarm",
            Sub(p)
                Assert.Equal("Volumetric Flow", p.cmbFlowAlarmPV.Text)
                RoundTrip(p, p.txtAlarmHFL, "80")
                ' On a machine with a decimal comma the fraction still goes out with a point.
                Assert.Equal({"fa,c,V,0.8,0"}, SetInGerman(p, p.txtAlarmHFL, "80"))
            End Sub)
    End Sub

    <Fact>
    Public Sub TemperatureAlarmSetsTheHighLimit()
        Task(Of TempAlarmPanel)("Temperature Alarm",
            Sub(p)
                Assert.Equal("0", p.txtAlarmLTL.Text)
                RoundTrip(p, p.txtAlarmHTL, "200")
            End Sub)
    End Sub

    <Fact>
    Public Sub PressureAlarmSetsTheHighLimit()
        Task(Of PresAlarmPanel)("Pressure Alarm",
            Sub(p)
                Assert.Equal("1000", p.txtAlarmHPL.Text)
                RoundTrip(p, p.txtAlarmHPL, "500")
                Assert.Equal({"pa,h,3447378.5"}, SetInGerman(p, p.txtAlarmHPL, "500"))
                ' A low limit of 0 is sent as 0.
                p.txtAlarmLPL.Text = "100"
                Assert.Equal({"pa,l,689475.7"}, Queued(AddressOf p.ExececuteMethodButton.PerformClick))
                p.txtAlarmLPL.Text = "0"
                Assert.Equal({"pa,l,0"}, Queued(AddressOf p.ExececuteMethodButton.PerformClick))
            End Sub)
    End Sub

    <Fact>
    Public Sub AlarmEventsRegisterSetsTheMask()
        Task(Of AER_Panel)("Alarm Events Register",
            Sub(p)
                Assert.Equal("O", p.Ulabels(2).Text)
                RoundTrip(Function() p.chkMask(15).Checked,
                          Sub(x)
                              p.chkMask(15).Checked = x
                              p.cmdSet.PerformClick()
                          End Sub, False, Sub() p.chkMask(15).Checked = Not p.chkMask(15).Checked, AddressOf p.cmdUpdate.PerformClick)
            End Sub)
    End Sub

    <Fact>
    Public Sub Totalizer1SetsTheVolumeLimit()
        Task(Of Total1Panel)("Totalizer #1",
            Sub(p)
                Assert.Equal("5", p.txtAlarmHFL.Text)
                RoundTrip(Function() p.txtAlarmLFL.Text,
                          Sub(x)
                              p.txtAlarmLFL.Text = x
                              p.ExececuteMethodButton.PerformClick()
                              Drain()
                              ' The set's own reply is parsed: the record holds the limit before a new read.
                              Assert.Equal(Val(x), allGiDevices(Program.Main().CurDevInd).Total1VolLimit)
                          End Sub, "50000", Sub() p.txtAlarmLFL.Text = "", AddressOf p.ResetValuesButton.PerformClick)
            End Sub)
    End Sub

    <Fact>
    Public Sub Totalizer1ResetsAndRestoresTheTotal()
        Task(Of Total1Panel)("Totalizer #1",
            Sub(p)
                Dim total = Val(p.lblToalReading.Text)
                Assert.True(total > 0)
                Dialogs.Answer(DialogResult.Yes)
                p.Button1.PerformClick()
                Assert.True(Ui.WaitFor(Function() p.lblToalReading.Text = "0.0"), "not reset")
                Dialogs.Answer(DialogResult.Yes)
                p.Button2.PerformClick()
                Assert.True(Ui.WaitFor(Function() Val(p.lblToalReading.Text) >= total), "not restored")
            End Sub)
    End Sub

    <Fact>
    Public Sub Totalizer2SetsTheVolumeLimit()
        Task(Of Total2Panel)("Totalizer #2",
            Sub(p)
                Assert.Equal("5", p.txtAlarmHFL.Text)
                RoundTrip(p, p.txtAlarmLFL, "50000")
                ' A start at 0 %FS goes out as 0, and with a point on a de-DE machine.
                RoundTrip(p, p.txtAlarmHFL, "0")
                Assert.Equal({"t,2,V,.875,100000"}, SetInGerman(p, p.txtAlarmHFL, "87.5"))
            End Sub)
    End Sub

    <Fact>
    Public Sub PulseOutputSetsTheUnitsPerPulse()
        Task(Of PulseOutput)("Pulse Output",
            Sub(p)
                Assert.Equal("100", p.txtAlarmLFL.Text)
                RoundTrip(p, p.txtAlarmHFL, "2.5")
                p.txtAlarmHFL.Text = ""
                Assert.True(Refused(AddressOf p.ExececuteMethodButton.PerformClick))
            End Sub)
    End Sub

    <Fact>
    Public Sub AnalogOutput1Sets20mA()
        Task(Of AOut1Panel)("Analog 4-20 mA #1",
            Sub(p)
                Assert.Equal("0.0", p.txtAlarmHFL.Text)
                RoundTrip(p, p.txtAlarmLFL, "150.0")
            End Sub)
    End Sub

    <Fact>
    Public Sub AnalogOutput2Sets20mA()
        Task(Of AOut2Panel)("Analog 4-20 mA #2",
            Sub(p)
                Assert.Equal("0.0", p.txtAlarmHFL.Text)
                RoundTrip(p, p.txtAlarmLFL, "150.0")
                Assert.Equal({"ao,2,1,0.0,0.5"}, SetInGerman(p, p.txtAlarmLFL, "150.0"))
            End Sub)
    End Sub

    <Fact>
    Public Sub DigitalOutputsAssignOutput1()
        Task(Of OptOutPanel)("Digital Outputs",
            Sub(p)
                Assert.Equal("Disabled", p.cmbOptOut2.Text)
                RoundTrip(Function() p.cmbOptOut1.SelectedIndex, Sub(x) Choose(p.cmbOptOut1, x), 2,
                          Sub() p.cmbOptOut1.SelectedIndex = -1, AddressOf p.ResetValuesButton.PerformClick)
            End Sub)
    End Sub

    <Fact>
    Public Sub PwmDspSetsTheFlowDamping()
        Task(Of PWM_DSP_Panel)("PWM DSP Parameters",
            Sub(p)
                Assert.Equal(1000D, p.numPMInterval.Value)
                RoundTrip(p, p.numFlowDamp, 7D)
            End Sub)
    End Sub

    <Fact>
    Public Sub FftDspSetsTheTriggerLevel()
        Task(Of FFT_DSP_Panel)("FFT DSP Parameters",
            Sub(p)
                Assert.Equal(2048D, p.numFFT_TL.Value)
                RoundTrip(p, p.numFFTtrigLevel, 150D)
            End Sub)
    End Sub

    <Fact>
    Public Sub LocalDisplaySetsTheScreenMask()
        Task(Of LCD_Panel)("Local Display",
            Sub(p)
                Assert.Equal(10D, p.NumericUpDown1.Value)
                RoundTrip(Function() p.chkMask(4).Checked,
                          Sub(x)
                              p.chkMask(4).Checked = x
                              p.Button2.PerformClick()
                          End Sub, False, Sub() p.chkMask(4).Checked = Not p.chkMask(4).Checked, AddressOf p.Button1.PerformClick)
            End Sub)
    End Sub

    <Fact>
    Public Sub SystemEventsMaskSetsTheMask()
        Task(Of SEM_Panel)("System Events Mask",
            Sub(p)
                Assert.True(p.chkMask(0).Checked)
                RoundTrip(Function() p.chkMask(15).Checked,
                          Sub(x)
                              p.chkMask(15).Checked = x
                              p.cmdSet.PerformClick()
                          End Sub, False, Sub() p.chkMask(15).Checked = Not p.chkMask(15).Checked, AddressOf p.cmdUpdate.PerformClick)
            End Sub)
    End Sub

End Class
