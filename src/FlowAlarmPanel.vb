Public Class FlowAlarmPanel
    Inherits TaskPanelBase
    Public Shared panelInstance As FlowAlarmPanel
    'for tring to find a directory
    Private searchResults As System.Collections.ObjectModel.ReadOnlyCollection(Of String)
    Private directory As String
    Private recurse As Boolean
    Private wildCards As String()
    Friend SetUpCompleted As Boolean = False

    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub
    ''' <summary>
    ''' Created on first call. Later callers get the same panel.
    ''' </summary>
    Public Shared Function GetInstance() As FlowAlarmPanel
        If panelInstance Is Nothing Then

            panelInstance = New FlowAlarmPanel()

        End If
        Return panelInstance

    End Function


    Private Sub FlowAlarmPanel_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Me.SuspendLayout()
        MyBase.GroupBox2.Text = "Flow Alarm"
        Me.ExececuteMethodButton.Visible = True
        InitializeUserControls()
        Me.ResumeLayout()
        Me.Update()
        UpdateParameters()
        ' Set last so that selecting the default item during load does not raise the change
        ' warning.
        SetUpCompleted = True

    End Sub

    Private Sub InitializeUserControls()
        Me.MethodNameLabel.Text = ""
        Me.MethodNameLabel.Visible = False


        'set the process variables for the combo box
        If (Me.cmbFlowAlarmPV.Items.Count = 0) Then
            Me.cmbFlowAlarmPV.Items.AddRange(New String() {"Volumetric Flow", "Mass Flow"})
            Me.cmbFlowAlarmPV.SelectedItem = "Volumetric Flow"

        End If

        Me.CheckBox3.Checked = False


    End Sub

    Private Sub UpdateParameters()
        MainForm.ProgressBar1.Visible = True
        MainForm.ProgressBar1.Minimum = 1
        MainForm.ProgressBar1.Maximum = 3
        MainForm.ProgressBar1.Value = 1
        MainForm.ProgressBar1.Step = 1

        Call ComPorts.SendComandToTxQueue("u,m") 'not sure if this is necessary
        ' This only queues the requests. Nothing on this panel is filled in by this method.
        Call ComPorts.SendComandToTxQueue("fa,s")

    End Sub


    Private Sub txtAlarmHFL_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtAlarmHFL.KeyPress
        Dim KeyAscii As Integer = Asc(e.KeyChar)
        ' Allows digits, backspace (8) and '.' (46). Val later reads only up to the first
        ' character it cannot parse, e.g. "1.2.3" gives 1.2.
        If Not (IsNumeric(Chr(KeyAscii))) And KeyAscii <> 8 And KeyAscii <> 46 Then
            KeyAscii = 0
        End If
        If KeyAscii = 0 Then
            e.Handled = True
        End If
    End Sub

    Private Sub txtAlarmLFL_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtAlarmLFL.KeyPress
        Dim KeyAscii As Integer = Asc(e.KeyChar)
        If Not (IsNumeric(Chr(KeyAscii))) And KeyAscii <> 8 And KeyAscii <> 46 Then
            KeyAscii = 0
        End If
        If KeyAscii = 0 Then
            e.Handled = True
        End If
    End Sub

    Private Sub ExececuteMethodButton_Click(sender As Object, e As System.EventArgs) Handles ExececuteMethodButton.Click
        Dim strMod As String
        Dim strDispValue As String

        ' When the limits match the device they are neither validated nor resent. Mode, delay and
        ' latch are still checked below.
        If LimitsChanged() Then
            ' Index 0 is "Volumetric Flow" only because of the item order added in
            ' InitializeUserControls. Reordering those items swaps V and M.
            If (Me.cmbFlowAlarmPV.SelectedIndex = 0) Then
                strMod = "V"
            Else
                strMod = "M"
            End If
            Dim strSetHI As String = Me.txtAlarmHFL.Text
            Dim strSetLO As String = Me.txtAlarmLFL.Text
            If (CheckLimits(strMod, strSetHI, strSetLO)) Then

                ' Volumetric limits are typed in %FS but sent as a fraction, e.g. 80 sent as 0.8.
                ' Mass limits are sent as the numbers checked. LimitsChanged divides by 100 the same
                ' way, so both places must change together.
                If (strMod = "V") Then
                    'for some reason vortex assumes that it comes in public SI units.........
                    Call ComPorts.SendComandToTxQueue("fa,c," + strMod + "," + (Val(strSetHI) / 100).ToString(Globalization.CultureInfo.InvariantCulture) + "," + (Val(strSetLO) / 100).ToString(Globalization.CultureInfo.InvariantCulture))
                Else
                    Call ComPorts.SendComandToTxQueue("fa,c," + strMod + "," + Val(strSetHI).ToString(Globalization.CultureInfo.InvariantCulture) + "," + Val(strSetLO).ToString(Globalization.CultureInfo.InvariantCulture))
                End If
            Else
                ' Invalid limits abort the whole click, so mode, delay and latch changes are not
                ' sent either.
                Exit Sub
            End If
        End If

        If Me.RadioButton1.Checked = True Then
            strDispValue = "E" 'alarm enabled
        Else
            strDispValue = "D" 'alarm disalbed
        End If
        ' A command is queued only when the value differs from the device's stored value. Delay
        ' and latch below follow the same rule.
        If ComPorts.allGiDevices(MainForm.CurDevInd).FlowAlarmMode <> strDispValue Then
            Call ComPorts.SendComandToTxQueue("fa," + strDispValue)

        End If

        ' The control holds whole seconds from 0 to 3600.
        If CDbl(Me.NumericUpDown1.Value) <> Val(ComPorts.allGiDevices(MainForm.CurDevInd).FlowAlarmDelay) Then

            Call ComPorts.SendComandToTxQueue("fa,a," + CStr(Me.NumericUpDown1.Value))

        End If


        If Me.CheckBox3.Checked <> ComPorts.allGiDevices(MainForm.CurDevInd).FlowAlarmLatch Then


            If Me.CheckBox3.Checked Then
                strDispValue = "1"
            Else
                strDispValue = "0"
            End If
            Call ComPorts.SendComandToTxQueue("fa,l," + strDispValue)

        End If


    End Sub

    Private Sub ResetValuesButton_Click(sender As Object, e As System.EventArgs) Handles ResetValuesButton.Click
        UpdateParameters()


    End Sub
    'This function checks if limits were changed.
    'It compares current control values (process variable and limits) with 
    'the corresponding values of the current device
    'and returns true if at least one parameter was changed
    Private Function LimitsChanged() As Boolean
        Dim HiLimit As Double, LowLimit As Double, Condition As String
        Dim bnResult As Boolean = False

        'setting correct values
        'active values are returned in %Fs in all cases for volumetric flow
        'the problem appears when mass flow has been selected as conditions

        Select Case Me.cmbFlowAlarmPV.SelectedIndex
            Case 0
                Condition = "V"
                ' Scaled by 100 to match the device's stored volumetric limits, e.g. 50 %FS
                ' compares as 0.5. Mass limits compare unscaled.
                HiLimit = Val(Me.txtAlarmHFL.Text) / 100
                LowLimit = Val(Me.txtAlarmLFL.Text) / 100

            Case Else
                Condition = "M"
                HiLimit = Val(Me.txtAlarmHFL.Text)
                LowLimit = Val(Me.txtAlarmLFL.Text)
        End Select
        If (ComPorts.allGiDevices(MainForm.CurDevInd).FlowAlarmPV <> Condition) Then bnResult = True
        If (HiLimit <> ComPorts.allGiDevices(MainForm.CurDevInd).HighFlowAlarmLimit) Then bnResult = True
        If (LowLimit <> ComPorts.allGiDevices(MainForm.CurDevInd).LowFlowAlarmLimit) Then bnResult = True
        LimitsChanged = bnResult
    End Function

    Private Function CheckLimits(ByVal Conditions As String, ByVal HiLimit As String, ByVal LowLimit As String) As Boolean


        Dim dblAlarm As Double 'high flow alarm limit
        Dim dblMinAlarm As Double 'low flow alarm


        CheckLimits = True
        dblAlarm = Val(HiLimit)
        dblMinAlarm = Val(LowLimit)

        ' The 125 %FS ceiling applies only to volumetric limits. Mass limits have no upper bound
        ' here.
        If Conditions = "V" Then
            'for volumetric flow values are in %FS
            'for mass flow values are in mass units
            'the function checks validity of the conditions and the alrms limits
            If dblAlarm > 125.0# Or dblMinAlarm > 125.0# Then
                MessageBox.Show("Flow Alarm Limits Values more than 125 %FS: " + HiLimit + "   " + LowLimit + vbCrLf + "Please correct settings and try again!")
                CheckLimits = False
                Exit Function
            End If
        End If

        ' Equal limits are rejected in both modes. Empty boxes read as 0 through Val, so two empty
        ' boxes fail here.
        If dblMinAlarm >= dblAlarm Then
            MessageBox.Show("Value of the High Alarm Limit has to be more than Values of the Low Alarm Limit: " + HiLimit + "   " + LowLimit + vbCrLf + "Please correct settings and try again!")
            CheckLimits = False
            Exit Function
        End If


    End Function

    Private Sub cmbFlowAlarmPV_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cmbFlowAlarmPV.SelectedIndexChanged
        Dim NoInstance As Boolean
        NoInstance = panelInstance Is Nothing

        ' During load, setting SelectedItem fires this handler before SetUpCompleted is true, so
        ' no warning is shown then.
        If SetUpCompleted = True AndAlso NoInstance = False Then ' NoInstance condition same as in next line didn;'t work for some reason
            Dim strTempCondition As String = Me.cmbFlowAlarmPV.SelectedItem.ToString
            Dim strMod As String

            If strTempCondition = "Volumetric Flow" Then
                strMod = "V"
            Else
                strMod = "M"
            End If

            ' Volumetric limits show %FS. Mass limits show the device's mass units.
            If Me.cmbFlowAlarmPV.SelectedIndex = 0 Then
                Me.lblHFU.Text = "%FS"
                Me.lblLFU.Text = "%FS"
            Else
                Me.lblHFU.Text = ComPorts.allGiDevices(MainForm.CurDevInd).MassFlowUnits
                Me.lblLFU.Text = ComPorts.allGiDevices(MainForm.CurDevInd).MassFlowUnits

            End If
            MessageBox.Show("WARNING: Process Variable Value for Flow Alarm Conditions has been changed!" + vbCrLf + "Please adjust Values for the High and Low Alarm Limits accordinly")

        End If


    End Sub

End Class
