''' <summary>
''' A Windows Forms panel that sets up analog output 1 of the device selected by MainForm.CurDevInd.
''' Loading the panel fills the process-variable list and queues seven read commands. The execute
''' button compares the form with the values stored in allGiDevices for that device, validates the
''' two limits and queues one "ao,1,..." write command. Volumetric-flow limits are sent as a
''' fraction of full scale, derived from the device's full-scale flow and unit index. Other
''' variables are sent as typed. GetInstance hands out one shared panel through panelInstance.
''' </summary>
Public Class AOut1Panel

    ''' <summary>
    ''' GetInstance fills this on its first call and returns it afterwards; New stays public, so
    ''' other instances can still be made directly.
    ''' </summary>
    Public Shared panelInstance As AOut1Panel
    ''' <summary>
    ''' Holds thirty factors, indexed by the device's VolFlowEUindex, that ENGtoPFS multiplies by
    ''' FullScaleFlow to get full scale in the current units. Entry 0 is never reached there,
    ''' because index 0 returns early.
    ''' </summary>
    Friend myDblArray() As Double = New Double() {0, 0.0166666, 1, 60, 1440, 1.66E-05, 0.001, 0.06, 1.44, 0.0005886, _
    0.035315, 2.1189, 50.8536, 0.0044029, 0.264172, 15.8505, 380.412, 0.0036661, _
    0.2199691, 13.198301, 316.759232, 1.66E-08, 0.000001, 0.00006, 0.00144, _
    0.00010483, 0.0062898, 0.3773928, 9.0574286, 1}

    ''' <summary>
    ''' Becomes True only at the end of Load, after the initial read commands have been queued.
    ''' </summary>
    Friend SetUpCompleted As Boolean = False

    Public Sub New()
        InitializeComponent()
    End Sub

    ' ----------------------------------------------------------------------------
    '   Public Function AOut1Panel.GetInstance
    ' ----------------------------------------------------------------------------
    Public Shared Function GetInstance() As AOut1Panel

        If (panelInstance Is Nothing) Then
            panelInstance = New AOut1Panel()
        End If
        Return panelInstance

    End Function ' End GetInstance

    ' ----------------------------------------------------------------------------
    '   Private Sub AOut1Panel.AOut1Panel_Load
    ' ----------------------------------------------------------------------------
    Private Sub AOut1Panel_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Layout is suspended while the caption and list items change, and resumed before the
        ' device is queried.
        Me.SuspendLayout()
        GroupBox2.Text = "Analog 4-20 mA #1"
        ExececuteMethodButton.Visible = True

        InitializeUserControls()
        Me.ResumeLayout()
        Me.Update()
        UpdateParameters()
        SetUpCompleted = True


    End Sub ' End AOut1Panel_Load

    ' ----------------------------------------------------------------------------
    '   Private Sub AOut1Panel.InitializeUserControls
    ' ----------------------------------------------------------------------------
    Private Sub InitializeUserControls()
        MethodNameLabel.Text = ""
        MethodNameLabel.Visible = False

        ' The count check keeps Load from adding the items twice. Choosing "Volumetric Flow"
        ' raises SelectedIndexChanged, which sets the unit labels.
        If cmbFlowAlarmPV.Items.Count = 0 Then
            cmbFlowAlarmPV.Items.AddRange(New String() {"Disabled", "Volumetric Flow", "Mass Flow", "Temperature", "Pressure"})
            cmbFlowAlarmPV.SelectedItem = "Volumetric Flow"
        End If
    End Sub

    Private Sub UpdateParameters()
        ' The range 1 to 7 matches the seven commands queued below.
        MainForm.ProgressBar1.Visible = True
        MainForm.ProgressBar1.Minimum = 1
        MainForm.ProgressBar1.Maximum = 7
        MainForm.ProgressBar1.Value = 1
        MainForm.ProgressBar1.Step = 1

        SendComandToTxQueue("u,v")
        SendComandToTxQueue("u,m")
        SendComandToTxQueue("u,t")
        SendComandToTxQueue("u,p")
        SendComandToTxQueue("mr,135")
        SendComandToTxQueue("mr,54")
        SendComandToTxQueue("ao,1,s")


    End Sub

    Private Sub ExececuteMethodButton_Click(sender As System.Object, e As System.EventArgs) Handles ExececuteMethodButton.Click
        Dim s4mA As String
        Dim s20mA As String

        ' Nothing is sent when the form still matches the stored device values or when CheckLimits
        ' fails; CheckLimits shows its own message.
        If LimitsChanged() = True Then
            Dim alarmVar As String
            alarmVar = CStr(cmbFlowAlarmPV.SelectedIndex)

            If CheckLimits(txtAlarmHFL.Text, txtAlarmLFL.Text) = True Then

                ' Only volumetric flow (index 1) is converted to a fraction, formatted with one to
                ' four decimals: 0.5 becomes "0.5".
                If cmbFlowAlarmPV.SelectedIndex = 1 Then
                    s4mA = Format(ENGtoPFS(txtAlarmHFL.Text), "#0.0###")
                    s20mA = Format(ENGtoPFS(txtAlarmLFL.Text), "#0.0###")

                    ' The command has the form ao,1,<variable index>,<4 mA value>,<20 mA value>.
                    SendComandToTxQueue("ao,1," & alarmVar & "," & s4mA & "," & s20mA)
                Else
                    SendComandToTxQueue("ao,1," & alarmVar & "," & txtAlarmHFL.Text & "," & txtAlarmLFL.Text)
                End If

            End If
        End If

    End Sub

    Private Function CheckLimits(ByVal mA4Val As String, ByVal mA20Val As String) As Boolean
        Dim tmp20mA As Double
        Dim tmp4mA As Double

        Dim Limit_check As Boolean = True

        ' For volumetric flow, both limits are compared as fractions, and anything above 1 (100
        ' %FS) is rejected. Example: a full scale of 50 with a value of 60 gives 1.2 and is
        ' rejected.
        If cmbFlowAlarmPV.SelectedIndex = 1 Then
            tmp20mA = ENGtoPFS(mA20Val)
            tmp4mA = ENGtoPFS(mA4Val)

            If tmp20mA > 1 Or tmp4mA > 1 Then
                MessageBox.Show("4mA or 20mA Value is more than 100 %FS: " & mA4Val & "   " & mA20Val & vbCrLf & "Please correct settings and try again!")
                Limit_check = False
                Return Limit_check
            End If
        Else
            tmp20mA = Val(mA20Val)
            tmp4mA = Val(mA4Val)
        End If

        ' The 4 mA value must be strictly below the 20 mA value. Val turns empty or non-numeric
        ' text into 0, so two empty fields are rejected here.
        If tmp4mA >= tmp20mA Then
            MessageBox.Show("20mA Value should be more than 4mA Value: " & mA20Val & "   " & mA4Val & vbCrLf & "Please correct settings and try again!")
            Limit_check = False
            Return Limit_check
        End If

        Return Limit_check
    End Function

    Private Function ENGtoPFS(Eng_Value As String) As Double
        ' ------------------------------------------------------------------------
        ' Convert Engineering Units to Percent of Full Scale Units
        ' ------------------------------------------------------------------------
        Dim Volumetric_FullScale As Double
        Dim EngToPFC_return As Double

        ' Index 0 means the entry is already in percent, so "25" becomes 0.25.
        If Val(allGiDevices(MainForm.CurDevInd).VolFlowEUindex) = 0 Then ' PFS
            Return Val(Eng_Value) / 100
        End If

        ' Example: FullScaleFlow "50" with index 2 (factor 1) gives a full scale of 50, so "25"
        ' becomes 0.5.
        Volumetric_FullScale = Val(allGiDevices(MainForm.CurDevInd).FullScaleFlow) * myDblArray(CInt(Val(allGiDevices(MainForm.CurDevInd).VolFlowEUindex)))

        ' A zero full scale returns 0 rather than dividing by zero, and 0 passes the 100 % check.
        If Volumetric_FullScale = 0 Then
            EngToPFC_return = 0
        Else
            EngToPFC_return = Val(Eng_Value) / Volumetric_FullScale
        End If

        Return EngToPFC_return
    End Function


    Private Sub ResetValuesButton_Click(sender As System.Object, e As System.EventArgs) Handles ResetValuesButton.Click
        ' Values are reloaded by queuing the same read commands as on load, not by editing the
        ' fields here.
        UpdateParameters()
    End Sub

    'The following function will check whether any values on page are 
    'different from the ones given by BootLoader Report.

    Private Function LimitsChanged() As Boolean
        Dim Changes As Boolean = False

        ' Any difference counts as a change: the selected index against AO1PV, or either field's
        ' numeric value against the stored 4 mA or 20 mA value.
        If Val(allGiDevices(MainForm.CurDevInd).AO1PV) <> cmbFlowAlarmPV.SelectedIndex Then Changes = True

        If Val(txtAlarmHFL.Text) <> Val(allGiDevices(MainForm.CurDevInd).AO1Value4mA) Then Changes = True

        If Val(txtAlarmLFL.Text) <> Val(allGiDevices(MainForm.CurDevInd).AO1Value20mA) Then Changes = True

        Return Changes

    End Function

    Private Sub txtAlarmHFL_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txtAlarmHFL.KeyPress
        Dim iKeyAscii As Integer = Asc(e.KeyChar)

        ' Every variable accepts digits, backspace (8) and period (46); only temperature (index 3)
        ' also accepts a minus sign (45). Other keys are zeroed and swallowed.
        If cmbFlowAlarmPV.SelectedIndex = 3 Then
            If IsNumeric(Chr(iKeyAscii)) = False And iKeyAscii <> 8 And iKeyAscii <> 45 And iKeyAscii <> 46 Then iKeyAscii = 0
        Else
            If IsNumeric(Chr(iKeyAscii)) = False And iKeyAscii <> 8 And iKeyAscii <> 46 Then iKeyAscii = 0
        End If

        If iKeyAscii = 0 Then
            e.Handled = True ' Disregard key stroke if invalid
        End If
    End Sub

    Private Sub txtAlarmLFL_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txtAlarmLFL.KeyPress
        Dim iKeyAscii As Integer = Asc(e.KeyChar)

        ' Uses the same key filter as the 4 mA field, switching on the same temperature index.
        If cmbFlowAlarmPV.SelectedIndex = 3 Then
            If IsNumeric(Chr(iKeyAscii)) = False And iKeyAscii <> 8 And iKeyAscii <> 45 And iKeyAscii <> 46 Then iKeyAscii = 0
        Else
            If IsNumeric(Chr(iKeyAscii)) = False And iKeyAscii <> 8 And iKeyAscii <> 46 Then iKeyAscii = 0
        End If

        If iKeyAscii = 0 Then
            e.Handled = True ' Disregard key stroke if invalid
        End If
    End Sub

    Private Sub cmbFlowAlarmPV_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles cmbFlowAlarmPV.SelectedIndexChanged
        Dim tmp As String
        ' Both unit labels follow the selected variable. "Disabled" and no selection (-1) show
        ' blank spaces.
        Select Case cmbFlowAlarmPV.SelectedIndex
            Case 0
                tmp = "   "
            Case 1
                tmp = allGiDevices(MainForm.CurDevInd).VolFlowUnits
            Case 2
                tmp = allGiDevices(MainForm.CurDevInd).MassFlowUnits
            Case 3
                tmp = allGiDevices(MainForm.CurDevInd).TempUnits
            Case 4
                tmp = allGiDevices(MainForm.CurDevInd).PressUnits
            Case Else
                tmp = "   "
        End Select
        lblHFU.Text = tmp
        lblLFU.Text = tmp


    End Sub
End Class
