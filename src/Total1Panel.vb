''' <summary>
''' A Windows Forms panel for Totalizer #1 of the device at MainForm.CurDevInd, lazily created once
''' through GetInstance. On load it sets up the controls and queues a batch of read commands. The
''' execute button compares the edited start-flow percentage, volume limit and process variable
''' against the values cached in allGiDevices, and queues set commands only for what differs. The
''' reset and restore buttons ask for confirmation and refuse when the cached record marks the
''' totalizer locked. A confirmed restore also arms Timer1, which fires once and then queues a read.
''' </summary>
Public Class Total1Panel
    Inherits TaskPanelBase
    ''' <summary>
    ''' Only GetInstance fills this field, so panels built directly with New are not held here.
    ''' </summary>
    Public Shared panelInstance As Total1Panel
    Friend SetUpCompleted As Boolean = False

    Public RestoreCompleted As Boolean = False

    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Builds the panel on the first call and returns that same object on every later call.
    ''' </summary>
    Public Shared Function GetInstance() As Total1Panel

        If panelInstance Is Nothing Then
            panelInstance = New Total1Panel()
        End If

        Return panelInstance
    End Function

    Private Sub Total1Panel_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        SuspendLayout()
        GroupBox2.Text = "Totalizer #1"
        ExececuteMethodButton.Visible = True
        ' Timer1 stays off until a restore is confirmed in Button2_Click.
        Timer1.Enabled = False
        InitializeUserControls()
        ResumeLayout()
        Update()
        UpdateParameters()
        Me.SetUpCompleted = True

    End Sub
    Private Sub InitializeUserControls()
        MethodNameLabel.Text = ""
        MethodNameLabel.Visible = False

        ' This guard keeps repeated loads from adding duplicate entries. The default, index 0,
        ' maps to "V" when limits are compared and sent.
        If Me.cmbFlowAlarmPV.Items.Count = 0 Then
            cmbFlowAlarmPV.Items.AddRange(New Object() {"Volumetric Flow", "Mass Flow"})
            cmbFlowAlarmPV.SelectedItem = "Volumetric Flow"
        End If

    End Sub
    ''' <summary>
    ''' Sets the progress bar range to 1 through 5, the same count as the commands queued below.
    ''' ResetValuesButton reuses this method to reread the values.
    ''' </summary>
    Private Sub UpdateParameters()
        MainForm.ProgressBar1.Visible = True
        MainForm.ProgressBar1.Minimum = 1
        MainForm.ProgressBar1.Maximum = 5
        MainForm.ProgressBar1.Value = 1
        MainForm.ProgressBar1.Step = 1

        SendComandToTxQueue("u,v")
        SendComandToTxQueue("u,m")
        SendComandToTxQueue("mr,73")
        SendComandToTxQueue("t,1,r")
        SendComandToTxQueue("t,1,s")

    End Sub

    ''' <summary>
    ''' Accepts digits, backspace (code 8) and '.', and marks any other key as handled so it never
    ''' reaches the box.
    ''' </summary>
    Private Sub txtAlarmHFL_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtAlarmHFL.KeyPress
        Dim key As Integer
        key = Asc(e.KeyChar)
        If Not IsNumeric(Chr(key)) And key <> 8 And key <> Asc(".") Then
            key = 0
        End If
        If key = 0 Then e.Handled = True
    End Sub
    ''' <summary>
    ''' Uses the same key filter as txtAlarmHFL, applied here to the volume limit box.
    ''' </summary>
    Private Sub txtAlarmLFL_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtAlarmLFL.KeyPress
        Dim key As Integer
        key = Asc(e.KeyChar)
        If Not IsNumeric(Chr(key)) And key <> 8 And key <> Asc(".") Then
            key = 0
        End If
        If key = 0 Then e.Handled = True
    End Sub
    Private Sub ExececuteMethodButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ExececuteMethodButton.Click
        Dim tempPvSt As String
        ' The limit command is queued only when the PV, start flow or volume limit differs from
        ' the cached device record.
        If LimitsChanged() Then
            If Me.cmbFlowAlarmPV.SelectedIndex = 0 Then
                tempPvSt = "V"
            Else
                tempPvSt = "M"
            End If
            ' The box holds a percentage of full scale but is sent as a fraction, so typing 50
            ' gives 0.5, which "#.###" formats as ".5".
            Dim strHiLimit As String = Format(Val(Me.txtAlarmHFL.Text) / 100, "#.###")
            Dim strLimitVolume As String = Me.txtAlarmLFL.Text
            ' Exit Sub here also skips the mode step below, so a rejected limit sends nothing at
            ' all.
            If Not CheckLimits(strHiLimit) Then Exit Sub
            SendComandToTxQueue("t,1," & tempPvSt & "," & strHiLimit & "," & strLimitVolume)
        End If

        If Me.RadioButton1.Checked Then
            tempPvSt = "E"
        Else
            tempPvSt = "D"
        End If
        ' The mode command goes out only when the radio state, "E" or "D", differs from the cached
        ' Total1Mode.
        If allGiDevices(MainForm.CurDevInd).Total1Mode <> tempPvSt Then
            SendComandToTxQueue("t,1," & tempPvSt)
        End If
    End Sub

    Private Sub ResetValuesButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ResetValuesButton.Click
        UpdateParameters()
    End Sub
    Private Function LimitsChanged() As Boolean
        Dim TotalFlowLimit As Double '100%
        Dim PV As String
        LimitsChanged = False

        ' Dividing by 100 keeps the value in the same fraction form as StartTotal1atFlow, so the
        ' two can be compared directly.
        TotalFlowLimit = Val(Me.txtAlarmHFL.Text) / 100
        If cmbFlowAlarmPV.SelectedIndex = 0 Then
            PV = "V" 'Volumetric flow
        Else
            PV = "M" 'Mass Flow
        End If

        If allGiDevices(MainForm.CurDevInd).Total1PV <> PV Then LimitsChanged = True
        If TotalFlowLimit <> allGiDevices(MainForm.CurDevInd).StartTotal1atFlow Then LimitsChanged = True
        If Val(Me.txtAlarmLFL.Text) <> allGiDevices(MainForm.CurDevInd).Total1VolLimit Then LimitsChanged = True

    End Function
    Private Function CheckLimits(ByVal HiLimit As String) As Boolean
        Dim FltHiLimit As Double
        CheckLimits = True

        ' Converts the fraction back to a percentage. ".5" becomes 50 and passes, while 130 gives
        ' 1.3 and then 130, which is rejected; exactly 125 still passes.
        FltHiLimit = Val(HiLimit) * 100
        If FltHiLimit > 125 Then
            MessageBox.Show("Totalizer Start @ Flow Value more than 125 %FS: " & HiLimit & vbCrLf & _
                            "Please correct settings and try again!")
            CheckLimits = False
            Exit Function
        End If

    End Function
    Private Sub Button1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim message, title As String
        Dim myStyle As MessageBoxButtons
        Dim response As DialogResult

        message = "Are you sure that you would like to Reset Totalizer #1?"
        title = "Totalizer #1 Reset Requst"
        myStyle = MessageBoxButtons.YesNo
        ' The lock check reads the cached record and does not query the device.
        If allGiDevices(MainForm.CurDevInd).Total1Locked Then
            MessageBox.Show("Totalizer #1 is LOCKED!" & vbCrLf & "Please Unlock Totalizer and try again!")
        Else
            response = MessageBox.Show(message, title, myStyle)
            If response = DialogResult.Yes Then  ' User chose Yes.
                SendComandToTxQueue("t,1,z")
            End If
        End If
    End Sub

    Private Sub Button2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button2.Click
        Dim message, title As String
        Dim myStyle As MessageBoxButtons
        Dim response As DialogResult

        message = "You are going to restore Totalizer #1 value from EEPROM backup register!" & vbCr & _
                "This procedure normally required only when RTC liteum battery was replaced." & vbCr & _
                "Are you sure that you would like to Restore Totalizer #1?"
        title = "Totalizer #1 Restore Requst"
        myStyle = MessageBoxButtons.YesNo
        If allGiDevices(MainForm.CurDevInd).Total1Locked Then
            MessageBox.Show("Totalizer #1 is LOCKED!" & vbCrLf & "Please Unlock Totalizer and try again!")
        Else
            response = MessageBox.Show(message, title, myStyle)
            If response = DialogResult.Yes Then  ' User chose Yes.
                ' The timer is armed before the restore command is queued, so its tick follows the
                ' restore with a read.
                Timer1.Enabled = True
                SendComandToTxQueue("t,1,p")
            End If
        End If
    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ' Stopping on the first tick makes the timer fire only once per confirmed restore.
        Timer1.Stop()
        Timer1.Enabled = False
        SendComandToTxQueue("t,1,r")
        RestoreCompleted = False
    End Sub
End Class
