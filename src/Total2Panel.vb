' Edits and commands the device's second totalizer. Load fills the process-variable list and
' queues read commands through ComPorts. The execute button compares the entered start flow,
' volume limit and process variable with the values cached in ComPorts.allGiDevices for the
' current device. It sends a settings command only when one of them differs, then sends the enable
' or disable mode if that differs too. The reset and restore buttons refuse to act while the
' totalizer is locked. After a confirmed restore, a one-shot timer queues a fresh read.
Partial Public Class Total2Panel

    Public Shared panelInstance As Total2Panel
    Friend SetUpCompleted As Boolean = False
    Public RestoreCompleted As Boolean = False


    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub
    ''' <summary>
    ''' Creates the panel on the first call and hands back that same instance afterwards; the public
    ''' constructor can still create separate instances.
    ''' </summary>
    Public Shared Function GetInstance() As Total2Panel
        If (panelInstance Is Nothing) Then
            panelInstance = New Total2Panel
        End If
        Return panelInstance
    End Function
    Private Sub Total2Panel_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Layout is suspended while labels, the timer and the list are set, so the panel lays out
        ' once at ResumeLayout.
        Me.SuspendLayout()
        Me.GroupBox2.Text = "Totalizer #2"

        ExececuteMethodButton.Visible = True
        Timer1.Enabled = False
        InitializeUserControls()
        Me.ResumeLayout()
        Me.Update()
        UpdateParameters()
        ' Set only after the read commands are queued, so code that checks this flag sees True
        ' only once the initial queries are queued.
        SetUpCompleted = True

    End Sub

    Private Sub InitializeUserControls()
        Me.MethodNameLabel.Text = ""
        Me.MethodNameLabel.Visible = False
        ' The count check keeps the two entries from being added twice if this runs again.
        If (cmbFlowAlarmPV.Items.Count = 0) Then
            cmbFlowAlarmPV.Items.AddRange(New Object() {"Volumetric Flow", "Mass Flow"})
            cmbFlowAlarmPV.SelectedItem = "Volumetric Flow"
        End If
    End Sub


    Private Sub UpdateParameters()

        ' The bar is reset to 1 of a range of 1 to 5, one step per unit, before five read commands
        ' are queued.
        MainForm.ProgressBar1.Visible = True
        MainForm.ProgressBar1.Minimum = 1
        MainForm.ProgressBar1.Maximum = 5
        MainForm.ProgressBar1.Value = 1
        MainForm.ProgressBar1.Step = 1
        ComPorts.SendComandToTxQueue("u,v")
        ComPorts.SendComandToTxQueue("u,m")
        ComPorts.SendComandToTxQueue("mr,80")
        ComPorts.SendComandToTxQueue("t,2,r")
        ComPorts.SendComandToTxQueue("t,2,s")

    End Sub
    Private Sub txtAlarmHFL_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtAlarmHFL.KeyPress
        Dim keyascii As Integer = Asc(e.KeyChar)

        ' Digits, backspace (8) and the decimal point (46) pass. Assigning False to the Integer
        ' makes it 0, which marks any other key as rejected below.
        If (Not IsNumeric(Chr(keyascii)) And keyascii <> 8 And keyascii <> 46) Then keyascii = False

        If (keyascii = 0) Then e.Handled = True
    End Sub
    Private Sub txtAlarmLFL_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtAlarmLFL.KeyPress
        Dim keyascii As Integer = Asc(e.KeyChar)

        If (Not IsNumeric(Chr(keyascii)) And keyascii <> 8 And keyascii <> 46) Then keyascii = False

        If (keyascii = 0) Then e.Handled = True
    End Sub

    Private Sub ExececuteMethodButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExececuteMethodButton.Click
        Dim PVChar As String

        ' Settings go out only when the start flow, volume limit or process variable differs from
        ' the device's cached values. Index 0 maps to "V"; any other index, including no
        ' selection, maps to "M".
        If (LimitsChanged()) Then
            If (cmbFlowAlarmPV.SelectedIndex = 0) Then
                PVChar = "V"
            Else
                PVChar = "M"

            End If

            ' The field is in percent of full scale but is sent as a fraction with at most three
            ' decimals, e.g. 87.5 is sent as ".875", 87.56 as ".876" and 0 as "0".
            Dim StartTotalAmount As String = (Val(txtAlarmHFL.Text) / 100).ToString("#.###;;0", Globalization.CultureInfo.InvariantCulture)
            Dim VolumeLimit As String = txtAlarmLFL.Text

            ' On failure the sub exits, so the mode command below is skipped as well.
            If (CheckLimits(StartTotalAmount)) Then
                ComPorts.SendComandToTxQueue("t,2," & PVChar & "," & StartTotalAmount & "," & VolumeLimit) 'set start value
            Else
                Exit Sub
            End If
        End If

        If (RadioButton1.Checked) Then
            PVChar = "E"
        Else
            PVChar = "D"
        End If

        ' The mode command is queued only when it differs from the cached mode. This also happens
        ' when no limit changed.
        If (ComPorts.allGiDevices(MainForm.CurDevInd).Total2Mode <> PVChar) Then ComPorts.SendComandToTxQueue("t,2," & PVChar)

    End Sub

    Private Sub ResetValuesButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ResetValuesButton.Click
        UpdateParameters()
    End Sub
    Private Function LimitsChanged() As Boolean
        Dim StartTotalAmount As Double
        Dim PV As String
        Dim ret As Boolean = False

        StartTotalAmount = Val(txtAlarmHFL.Text) / 100
        If (cmbFlowAlarmPV.SelectedIndex = 0) Then
            PV = "V"
        Else
            PV = "M"
        End If
        If (ComPorts.allGiDevices(MainForm.CurDevInd).Total2PV <> PV) Then ret = True
        ' The unrounded percent/100 is compared here, while the rounded string is what gets sent.
        ' For example, 87.56 gives 0.8756 here but ".876" in the command.
        If (StartTotalAmount <> ComPorts.allGiDevices(MainForm.CurDevInd).StartTotal2atFlow) Then ret = True
        If (Val(txtAlarmLFL.Text) <> ComPorts.allGiDevices(MainForm.CurDevInd).Total2VolLimit) Then ret = True

        Return ret

    End Function

    Private Function CheckLimits(ByVal HiLimit As String) As Boolean
        Dim FlowAmount As Double
        Dim ret As Boolean = True

        ' The fraction string is turned back into percent. ".875" becomes 87.5 and passes; "1.3"
        ' becomes 130 and is rejected. Because of the earlier rounding, 125.04 becomes "1.25"
        ' (125) and passes.
        FlowAmount = Val(HiLimit) * 100
        If (FlowAmount > 125) Then
            MessageBox.Show("Totalizer Start @ Flow Value more than 125 %FS: " & HiLimit & vbCrLf & "Please correct settings and try again!")
            ret = False
            Return ret
        End If
        Return ret

    End Function

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim message, caption As String
        Dim buttons As MessageBoxButtons
        Dim result As DialogResult

        message = "Are you sure that you would like to Reset Totalizer #2?"
        caption = "Totalizer #2 Reset Requst"
        buttons = MessageBoxButtons.YesNo

        ' The lock is read from the cached device state, so the warning appears before any
        ' confirmation is asked.
        If (ComPorts.allGiDevices(MainForm.CurDevInd).Total2Locked) Then
            MessageBox.Show("Totalizer #2 is LOCKED!" & vbCrLf & "Please Unlock Totalizer and try again!")
            Exit Sub
        End If

        result = MessageBox.Show(message, caption, buttons)

        If (result = DialogResult.Yes) Then
            ComPorts.SendComandToTxQueue("t,2,z")
        End If
    End Sub
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Dim message, caption As String
        Dim buttons As MessageBoxButtons
        Dim result As DialogResult

        message = "You are going to restore Totalizer #2 value from EEPROM backup register!" & Chr(13) & "This procedure normally required only when RTC liteum battery was replaced." & Chr(13) & _
        "Are you sure that you would like to Restore Totalizer #2?"

        caption = "Totalizer #2 Restore Requst"
        buttons = MessageBoxButtons.YesNo

        If (ComPorts.allGiDevices(MainForm.CurDevInd).Total2Locked) Then
            MessageBox.Show("Totalizer #2 is LOCKED!" & vbCrLf & "Please Unlock Totalizer and try again!")
            Exit Sub
        End If

        result = MessageBox.Show(message, caption, buttons)

        If (result = DialogResult.Yes) Then
            ' The timer is started just before the restore command is queued, so its tick follows
            ' the restore.
            Timer1.Enabled = True
            ComPorts.SendComandToTxQueue("t,2,p")
        End If


    End Sub
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ' Stopping on the first tick makes the timer fire only once per restore. It then queues a
        ' read of the totalizer. RestoreCompleted is cleared here, and nothing in this class sets
        ' it to True.
        Timer1.Stop()
        Timer1.Enabled = False
        ComPorts.SendComandToTxQueue("t,2,r")
        RestoreCompleted = False

    End Sub
End Class
