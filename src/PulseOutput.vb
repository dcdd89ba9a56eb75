' Windows Forms panel that shows and edits a device's pulse output settings by queuing text
' commands through ComPorts. On load it fills the process-variable combo box, sets the progress
' bar for four steps and queues four query commands. Every setting is compared against the shared
' device record at ComPorts.allGiDevices(MainForm.CurDevInd). The execute button queues only the
' settings that differ from that record, in this order: process variable with units per pulse,
' then mode, then active time. Key filters limit what can be typed into the two numeric boxes.
Option Explicit On
Public Class PulseOutput
    ''' <summary>
    ''' Holds the single panel that GetInstance creates on its first call and returns on every later
    ''' call.
    ''' </summary>
    Public Shared panelInstance As PulseOutput

    '----------------------------------------------------------------------------
    Friend SetUpCompleted As Boolean = False
    Public RestoreCompleted As Boolean = False

    Public Shared Function GetInstance() As PulseOutput
        If panelInstance Is Nothing Then
            panelInstance = New PulseOutput
        End If
        Return panelInstance
    End Function

    '--------------------------------------------------------------------------------
    Private Sub PulseOutput_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Layout is suspended while the title and controls change, and Update repaints the panel
        ' before the queries are queued.
        Me.SuspendLayout()
        GroupBox2.Text = "Pulse Output"
        ExececuteMethodButton.Visible = True

        'sets up characteristics of labels, text boxes and combo boxs on this screen
        InitializeUserControls()


        Me.ResumeLayout()
        Me.Update()

        'update parameter values from the device
        UpdateParameters()
        ' Becomes True once the queries are queued. Replies may not have arrived yet.
        SetUpCompleted = True

    End Sub
    ' ==========================================================================================
    Private Sub InitializeUserControls()


        MethodNameLabel.Text = ""
        MethodNameLabel.Visible = False

        ' The count check stops the items being added twice if Load runs again. Setting the
        ' selection moves the index from -1 to 0, which raises SelectedIndexChanged, and that
        ' handler reads the device's volumetric units into the label.
        If cmbFlowAlarmPV.Items.Count = 0 Then
            cmbFlowAlarmPV.Items.AddRange(New Object() {"Volumetric Flow", "Mass Flow"})
            cmbFlowAlarmPV.SelectedItem = "Volumetric Flow"
        End If

    End Sub

    ' ==========================================================================================
    Private Sub UpdateParameters()

        MainForm.ProgressBar1.Visible = True
        ' The range 1 to 4 with step 1 matches the four queries queued below. This method does not
        ' advance the bar itself.
        MainForm.ProgressBar1.Minimum = 1
        MainForm.ProgressBar1.Maximum = 4
        MainForm.ProgressBar1.Value = 1
        MainForm.ProgressBar1.Step = 1

        ' The commands are only queued in this order. The method returns without waiting for
        ' answers, so it does not refresh the fields directly.
        ComPorts.SendComandToTxQueue("u,v")
        ComPorts.SendComandToTxQueue("u,m")
        ComPorts.SendComandToTxQueue("p,s")
        ComPorts.SendComandToTxQueue("p,q")


    End Sub
    '------------------------------------------------------------------------------------
    Private Sub txtAlarmHFL_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtAlarmHFL.KeyPress
        Dim AsciiChr As Integer

        'Convert the character pressed to an integer value
        AsciiChr = Asc(e.KeyChar)

        'If not numeric, decimal, or backspace it can't be accepted
        If Not IsNumeric(Chr(AsciiChr)) And AsciiChr <> 8 And AsciiChr <> 46 Then
            AsciiChr = 0
        End If

        'Return True if anything other than a number or backspace is pressed
        If AsciiChr = 0 Then e.Handled = True

    End Sub
    '-----------------------------------------------------------------------------------
    Private Sub txtAlarmLFL_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtAlarmLFL.KeyPress
        Dim AsciiChr As Integer

        'Convert the character pressed to an integer value
        AsciiChr = Asc(e.KeyChar)

        'If not numeric or backspace it can't be accepted
        If Not IsNumeric(Chr(AsciiChr)) And AsciiChr <> 8 Then
            AsciiChr = 0
        End If

        'Return True if anything other than a number or backspace is pressed
        If AsciiChr = 0 Then e.Handled = True

    End Sub

    '  ------------------------------------------------------------------------------------
    Private Sub ExececuteMethodButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExececuteMethodButton.Click

        Dim activeTime As Integer
        Dim M_sel As String
        Dim strNewAlarmPV As String
        Dim strUnitsPerPulse As String


        ' One "p,c" command carries both the variable letter and the units per pulse, so a change
        ' to either one resends both. The value is sent only if IsPlainNumber accepts the text.
        If (LimitsChanged() = True) Then
            If (cmbFlowAlarmPV.SelectedIndex = 0) Then
                strNewAlarmPV = "V"
            Else
                strNewAlarmPV = "M"
            End If
            strUnitsPerPulse = txtAlarmHFL.Text
            If ComPorts.IsPlainNumber(strUnitsPerPulse) Then
                ComPorts.SendComandToTxQueue("p,c," & strNewAlarmPV & "," & strUnitsPerPulse)
            Else
                MessageBox.Show("Pulse Output Units per Pulse has to be a number: " & strUnitsPerPulse & vbCrLf & _
                                "Please correct settings and try again!")
            End If

        End If

        ' RadioButton1 maps to "E" and anything else to "D". The mode command is queued only when
        ' this letter differs from POMode.
        If (RadioButton1.Checked = True) Then
            M_sel = "E"
        Else
            M_sel = "D"
        End If

        If (ComPorts.allGiDevices(MainForm.CurDevInd).POMode <> M_sel) Then
            ComPorts.SendComandToTxQueue("p," & M_sel)
        End If

        ' The text is compared directly with the stored active time, and the command resends only
        ' on a difference.
        If (ComPorts.allGiDevices(MainForm.CurDevInd).POActiveTime <> txtAlarmLFL.Text) Then
            activeTime = Val(txtAlarmLFL.Text)
            ' Only whole numbers are taken, so empty text, "9.6" or "120x" is rejected too. The
            ' range 10 to 13000 is inclusive. On rejection only the active time is held back; any
            ' "p,c" or mode command above is already queued.
            If Integer.TryParse(txtAlarmLFL.Text, activeTime) AndAlso (activeTime >= 10 And activeTime <= 13000) Then
                ComPorts.SendComandToTxQueue("p,t," & txtAlarmLFL.Text)

            Else
                MessageBox.Show("Pulse Output Active Time has to be in the range between 10 and 13000 ms: " & txtAlarmLFL.Text & vbCrLf & _
                                "Please correct settings and try again!")
            End If
        End If

    End Sub
    '------------------------------------------------------------------------------------
    Private Sub ResetValuesButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ResetValuesButton.Click
        UpdateParameters()
    End Sub
    '    ------------------------------------------------------
    Private Function LimitsChanged() As Boolean
        Dim strCurrentAlarmPV As String
        ' Returns True if the selected letter ("V" for index 0, otherwise "M") differs from POPV,
        ' or if the numeric values differ. Val makes "2.50" equal "2.5" and treats non-numeric
        ' text as 0.
        LimitsChanged = False

        If (cmbFlowAlarmPV.SelectedIndex = 0) Then
            strCurrentAlarmPV = "V"
        Else
            strCurrentAlarmPV = "M"
        End If

        If (ComPorts.allGiDevices(MainForm.CurDevInd).POPV <> strCurrentAlarmPV) Then
            LimitsChanged = True
        End If

        If (Val(txtAlarmHFL.Text) <> Val(ComPorts.allGiDevices(MainForm.CurDevInd).POUnitPerPulse)) Then
            LimitsChanged = True
        End If

    End Function


    ''' <summary>
    ''' Shows the units before the slash followed by "/pulse". For example, "L/min" gives index 2,
    ''' so Left takes "L" and the label reads "L/pulse". Units without a slash fall back to a fixed
    ''' label for each variable.
    ''' </summary>
    Private Sub cmbFlowAlarmPV_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbFlowAlarmPV.SelectedIndexChanged
        Dim newstr As String
        Dim index As Integer
        Dim strFlowUnits As String

        If (cmbFlowAlarmPV.SelectedIndex = 0) Then
            strFlowUnits = ComPorts.allGiDevices(MainForm.CurDevInd).VolFlowUnits
            index = InStr(strFlowUnits, "/")
            If (index > 0) Then
                newstr = Microsoft.VisualBasic.Left(strFlowUnits, index - 1)
                lblHFU.Text = newstr & "/pulse"
            Else
                lblHFU.Text = "%F.S.*s/pulse"
            End If
        Else
            strFlowUnits = ComPorts.allGiDevices(MainForm.CurDevInd).MassFlowUnits
            index = InStr(strFlowUnits, "/")
            If (index > 0) Then
                newstr = Microsoft.VisualBasic.Left(strFlowUnits, index - 1)
                lblHFU.Text = newstr & "/pulse"
            Else
                lblHFU.Text = "unit/pulse"
            End If
        End If
    End Sub
End Class
