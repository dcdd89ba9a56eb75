''' <summary>
''' Panel for the meter's PWM DSP settings. GetInstance hands out one shared instance, so every
''' caller works on the same panel and control values.
''' </summary>
Public Class PWM_DSP_Panel

    Inherits TaskPanelBase

    ' Variables
    Public Shared panelInstance As PWM_DSP_Panel    ' Instance of PWM DSP panel
    Friend SetUpCompleted As Boolean = False        ' Setup completed flag. It is used to prevent event handler from resetting value after forms
    ' is loaded till when data from meter is read
    ' -----------------------------------------------------------------------------------------------------------------
    Public Sub New()

        InitializeComponent()

    End Sub
    ' -----------------------------------------------------------------------------------------------------------------
    Public Shared Function GetInstance() As PWM_DSP_Panel

        ' Created on first request and reused afterwards.
        If panelInstance Is Nothing Then
            ' Initialize panel instance
            panelInstance = New PWM_DSP_Panel()
        End If
        Return panelInstance
    End Function
    ' -----------------------------------------------------------------------------------------------------------------
    Private Sub PWM_DSP_Panel_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Me.SuspendLayout()
        GroupBox2.Text = "PWM DSP Parameters"
        InitializeUserControls()    ' Initialize User Controls

        Me.ResumeLayout()
        Me.Update()
        ' Update Parameters
        UpdateParameters()
        ' This is set only after the six read requests have been queued.
        SetUpCompleted = True

    End Sub
    ' -----------------------------------------------------------------------------------------------------------------
    Private Sub InitializeUserControls()

        MethodNameLabel.Text = ""   ' Make label empty
        MethodNameLabel.Visible = False ' Hide label
        ' The guard keeps the list from being filled twice if Load runs again. The item order must
        ' match the meter's source numbering, because SelectedIndex itself is sent and compared.
        If ComboBox1.Items.Count = 0 Then
            ' Add Items to Combo box
            ComboBox1.Items.AddRange(New Object() {"Automatic", "Pulse Counts", "PWM", "FFT", "AWD PWM"})
            ' Select fist Item
            ComboBox1.SelectedItem = "Automatic"
        End If
    End Sub
    ' -----------------------------------------------------------------------------------------------------------------
    Private Sub ResetValuesButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ResetValuesButton.Click
        ' Update panel Parameters
        UpdateParameters()
    End Sub
    ' -----------------------------------------------------------------------------------------------------------------
    Private Sub ExececuteMethodButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ExececuteMethodButton.Click

        Dim SamplNum_str As String      ' Number of samples [string]
        Dim TimeLimit_str As String     ' Time Limit string
        Dim NumOfSettings As Integer = 0    ' Total number of parameters that have been changed

        ' Verify that NRF settings have changed
        If NRF_Values_Changed(CInt(numNRF_SN.Value), CInt(numNRF_TL.Value), txtNRF_EL.Text) AndAlso CheckLimits(CInt(numNRF_SN.Value), CInt(numNRF_TL.Value), txtNRF_EL.Text) Then
            'NRF Values did changed. Upload new values
            SamplNum_str = numNRF_SN.Value
            TimeLimit_str = numNRF_TL.Value
            ' Each queued command adds one. The progress bar maximum relies on this count.
            NumOfSettings += 1

            ' The number of samples, time limit and error limit always go together in one command.
            ' Because of AndAlso, CheckLimits and its messages run only when one of them changed.
            ' If a value is out of range, none of the three is sent.
            SendComandToTxQueue("pw" & "," & "f" & "," & SamplNum_str & "," & TimeLimit_str & "," & txtNRF_EL.Text)

        End If
        ' Verify that Source Frequency has changed
        If CStr(ComboBox1.SelectedIndex) <> allGiDevices(MainForm.CurDevInd).PWM_VortexFreqSource Then
            SendComandToTxQueue("pw" & "," & "v" & "," & ComboBox1.SelectedIndex)
            NumOfSettings += 1
        End If
        ' Val turns the stored text into a number, so a stored "500" matches a control value of
        ' 500 and nothing is resent.
        If CDbl(numPMInterval.Value) <> Val(allGiDevices(MainForm.CurDevInd).PWM_PulseMeasureInt) Then
            SendComandToTxQueue("pw" & "," & "i" & "," & numPMInterval.Value)

            NumOfSettings += 1
        End If
        If CDbl(numFlowDamp.Value) <> Val(allGiDevices(MainForm.CurDevInd).PWM_FlowDamping) Then
            SendComandToTxQueue("pw" & "," & "d" & "," & numFlowDamp.Value)

            NumOfSettings += 1
        End If
        If CDbl(numTurbWin.Value) <> Val(allGiDevices(MainForm.CurDevInd).PWM_TurbWindow) Then
            SendComandToTxQueue("pw" & "," & "w" & "," & numTurbWin.Value)

            NumOfSettings += 1
        End If
        Dim FlwLinearize_str As String
        If RadioButton1.Checked Then
            FlwLinearize_str = "E"
        Else
            FlwLinearize_str = "D"
        End If
        ' This is a plain string compare, so any stored value other than the letter chosen here
        ' triggers a send.
        If allGiDevices(MainForm.CurDevInd).PWM_FlowLinearizer <> FlwLinearize_str Then

            SendComandToTxQueue("pw" & "," & "l" & "," & FlwLinearize_str)

            NumOfSettings += 1
        End If

        ' When nothing changed, nothing is queued and the progress bar stays as it was.
        If (NumOfSettings > 0) Then
            ' Some setting did changed. Show Progress Bar.
            MainForm.ProgressBar1.Visible = True
            ' First text line will be erased by received data. So don't invoke array setting
            MainForm.ProgressBar1.Minimum = 1   ' To assure that ProgressBar updates
            ' For example, 3 changed settings give a range of 1 to 3, starting at 1.
            MainForm.ProgressBar1.Maximum = NumOfSettings
            MainForm.ProgressBar1.Value = 1
            MainForm.ProgressBar1.Step = 1
        End If
    End Sub
    ' -----------------------------------------------------------------------------------------------------------------
    Private Sub UpdateParameters()

        ' Show Progress Bar. First text line will be erased by data and don't invoke array setting
        MainForm.ProgressBar1.Visible = True
        MainForm.ProgressBar1.Minimum = 1
        ' This must equal the number of read commands queued below. Add a read and this must rise
        ' with it.
        MainForm.ProgressBar1.Maximum = 6
        MainForm.ProgressBar1.Value = 1
        MainForm.ProgressBar1.Step = 1

        ' Each read request is the matching write command without its values.
        SendComandToTxQueue("pw" & "," & "v")
        SendComandToTxQueue("pw" & "," & "i")
        SendComandToTxQueue("pw" & "," & "d")
        SendComandToTxQueue("pw" & "," & "f")
        SendComandToTxQueue("pw" & "," & "w")
        SendComandToTxQueue("pw" & "," & "l")

    End Sub
    ' -----------------------------------------------------------------------------------------------------------------
    Private Sub txtNRF_EL_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtNRF_EL.KeyPress
        ' This function verifies that the pressed key is vaild. 
        ' If the key is valid, we simply exit the procedure, and the keystroke is accepted by the text box. 
        ' If the key is not valid, we set e.handled = true, and the keystroke is discarded by the textbox.

        Dim KeyAscii As Integer = Asc(e.KeyChar)    ' KeyAscii stores the keystroke as a number

        ' Accepts digits, Backspace (8), "-" (45) and "." (46). A minus sign gets through here and
        ' is rejected later by CheckLimits.
        If Not IsNumeric(Chr(KeyAscii)) And KeyAscii <> 8 And KeyAscii <> 45 And KeyAscii <> 46 Then

            ' Convert Ascii to Chracter
            ' Check whether character is a number and check for Backspace
            ' Also accept "-" minus and "." point

            KeyAscii = 0        ' if this is not true, we set KeyAscii to 0, discarding the keystroke

        End If

        If KeyAscii = 0 Then
            e.Handled = True    ' if e.handled = true, the controls does not accept the key
        End If

    End Sub
    ' -----------------------------------------------------------------------------------------------------------------
    Private Function CheckLimits(ByVal SamplNum As Integer, ByVal TimeLimit As Integer, ByVal ErrorLimit As String) As Boolean
        ' Checks whether new parameters are safe to upload to the meter
        Dim RetVal As Boolean = True
        Dim LimitVal As Double
        Dim MessageTxt As String

        ' Val stops at the first character it can't parse, so "1.2.3" gives 1.2.
        LimitVal = Val(ErrorLimit)

        ' The range is 0 up to but not including 100: 99.9 passes, 100 or -1 fails.
        If (LimitVal < 0) Or (LimitVal >= 100) Then
            ' Error Limit value out of the range
            MessageTxt = "NRF Error Limit Value more than 99.0% F.S.: " & ErrorLimit & _
                        (Chr(13) & Chr(10)) & "Please correct settings and try again!"

            MessageBox.Show(MessageTxt)

            RetVal = False
            Return RetVal
        End If

        ' These bounds match the numNRF_SN control limits (1 to 32). This only fails if the
        ' control limits are changed.
        If (SamplNum < 1) Or (SamplNum > 32) Then
            ' Number of Samples is out of the range
            MessageTxt = "NRF Number of Samples Value is out of the range [1-32]: " & SamplNum & _
                        (Chr(13) & Chr(10)) & "Please correct settings and try again!"

            MessageBox.Show(MessageTxt)

            RetVal = False
            Return RetVal
        End If

        ' These bounds match the numNRF_TL control limits (0 to 32).
        If (TimeLimit < 0) Or (TimeLimit > 32) Then
            ' Time Limit is out of the range
            MessageTxt = "NRF Time Limit Value is out of the range [0-32]: " & TimeLimit & _
                        (Chr(13) & Chr(10)) & "Please correct settings and try again!"

            MessageBox.Show(MessageTxt)

            RetVal = False
            Return RetVal
        End If

        Return RetVal

    End Function
    ' -----------------------------------------------------------------------------------------------------------------
    Private Function NRF_Values_Changed(ByVal SamplNum As Integer, ByVal TimeLimit As Integer, ByVal ErrorLimit As String) As Boolean

        ' Checks whether new parameters have changed
        Dim RetVal As Boolean = False
        Dim LimitVal As Double

        LimitVal = Val(txtNRF_EL.Text)

        ' Both sides go through Val, so "5" and "5.0" count as unchanged.
        If (LimitVal <> Val(allGiDevices(MainForm.CurDevInd).PWM_NRF_ErrorLimit)) Then
            ' Error Limit value have changed
            RetVal = True
            Return RetVal
        End If
        If (CDbl(numNRF_SN.Value) <> Val(allGiDevices(MainForm.CurDevInd).PWM_NRF_NumSampl)) Then
            ' Number of Samples have changed
            RetVal = True
            Return RetVal
        End If
        If (CDbl(numNRF_TL.Value) <> Val(allGiDevices(MainForm.CurDevInd).PWM_NRF_TimeLimit)) Then
            ' Time Limit values have changed
            RetVal = True
            Return RetVal
        End If
        Return RetVal

    End Function

    ' -----------------------------------------------------------------------------------------------------------------
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim MessageTxt As String
        Dim MsgBoxStyle As MsgBoxStyle
        Dim MsgAnswer As MsgBoxResult
        Dim MessageTitle As String

        MessageTxt = "WARNING: Proceeding with this may cause loosing of the meter original Linearizer Table Calibration!" & _
            Chr(13) & Chr(10) & "Do You Want to Initialize Linearization Table?"
        ' DefaultButton2 makes Cancel the default, so pressing Enter does not wipe the table.
        MsgBoxStyle = MsgBoxStyle.Information Or MsgBoxStyle.OkCancel Or MsgBoxStyle.DefaultButton2
        MessageTitle = "Click [OK] to Proceed, [Cancel] to Quit"

        MsgAnswer = MsgBox(Prompt:=MessageTxt, Buttons:=MsgBoxStyle, Title:=MessageTitle)

        ' Nothing is sent unless OK is chosen. The unlock command is queued ahead of the table
        ' write; keep that order.
        If MsgAnswer = MsgBoxResult.Ok Then
            ' Unlock PWM DSP Settings
            SendComandToTxQueue("mw" & "," & "1000,1")
            ' Initialize Flow Meter Linearizer Table
            SendComandToTxQueue("write" & "," & "13,99")

        End If
    End Sub

End Class
