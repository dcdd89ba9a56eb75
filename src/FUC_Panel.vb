''' <summary>
''' A task panel that shows and edits three temperature and pressure pairs (the s, n and c sets) of
''' the GI device at MainForm.CurDevInd. On load and on reset it sets up the main form's progress
''' bar and queues one "fp" query per set. The execute button compares each pair of boxes with the
''' values stored in allGiDevices and queues a set command only for pairs that differ and pass the
''' range checks. The KeyPress handlers limit what can be typed, and GetInstance shares one panel
''' object.
''' </summary>
Public Class FUC_Panel

    Inherits TaskPanelBase

    ''' <summary>
    ''' Public and shared, so the instance can be read or replaced from outside GetInstance.
    ''' </summary>
    Public Shared panelInstance As FUC_Panel
    ''' <summary>
    ''' Stays False until Load has finished, including the queued query commands.
    ''' </summary>
    Friend SetUpCompleted As Boolean = False
    ''' <summary>
    ''' Creates the panel on the first call and returns that same object on every later call.
    ''' </summary>
    Public Shared Function GetInstance() As FUC_Panel
        If (panelInstance Is Nothing) Then
            panelInstance = New FUC_Panel()
        End If
        Return panelInstance
    End Function


    Private Sub FUC_Panel_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

        ' Suspending layout around the control setup means the label changes are laid out once, on
        ' ResumeLayout.
        Me.SuspendLayout()
        GroupBox2.Text = "Flowing Units Conditions"
        'Initialize all the User Controls
        InitializeUserControls()

        Me.ResumeLayout()
        Me.Update()
        ' Runs after the layout is resumed and drawn, so the panel is visible while the queries
        ' are queued.
        UpdateParameters()
        SetUpCompleted = True
    End Sub

    Private Sub InitializeUserControls()
        ' The label is blanked and hidden.
        MethodNameLabel.Text = ""
        MethodNameLabel.Visible = False
    End Sub

    Private Sub ResetValuesButton_Click(sender As Object, e As EventArgs) Handles ResetValuesButton.Click
        UpdateParameters()
    End Sub

    Private Sub UpdateParameters()
        'updating display with actual values
        ' read variables from GI message
        MainForm.ProgressBar1.Visible = True
        ' With Value 1 and Step 1, two PerformStep calls reach the Maximum of 3.
        MainForm.ProgressBar1.Minimum = 1
        MainForm.ProgressBar1.Maximum = 3
        MainForm.ProgressBar1.Value = 1
        MainForm.ProgressBar1.Step = 1
        'retrieve line conditions GI commands
        SendComandToTxQueue("fp,s")
        SendComandToTxQueue("fp,n")
        SendComandToTxQueue("fp,c")
    End Sub

    Private Sub ExececuteMethodButton_Click(sender As Object, e As EventArgs) Handles ExececuteMethodButton.Click
        ' Each set is checked and sent on its own, so a range error in one set shows a message but
        ' does not stop the others. Val reads an empty box as 0 and stops at the first character
        ' it cannot parse, yet the command carries the raw box text, so a set goes out only when
        ' both its texts are numbers: "12.5.3" compares as 12.5 but is not sent.
        If STD_Values_Changed(Val(TextBox1T.Text), Val(TextBox1P.Text)) AndAlso CheckLimits(Val(TextBox1T.Text), Val(TextBox1P.Text)) AndAlso IsPlainNumber(TextBox1T.Text) AndAlso IsPlainNumber(TextBox1P.Text) Then
            ' For example, T "60" and P "14.7" queue "fp,s,60,14.7".
            SendComandToTxQueue("fp,s" & "," & TextBox1T.Text & "," & TextBox1P.Text)


        End If


        ' Only the normal set uses CheckNormalLimits, with its lower temperature floor of -273.
        If NOR_Values_Changed(Val(TextBox2T.Text), Val(TextBox2P.Text)) AndAlso CheckNormalLimits(Val(TextBox2T.Text), Val(TextBox2P.Text)) AndAlso IsPlainNumber(TextBox2T.Text) AndAlso IsPlainNumber(TextBox2P.Text) Then
            SendComandToTxQueue("fp,n" & "," & TextBox2T.Text & "," & TextBox2P.Text)
        End If

        ' The c set shares the standard set's limits through CheckLimits.
        If Actual_Values_Changed(Val(TextBox3T.Text), Val(TextBox3P.Text)) AndAlso CheckLimits(Val(TextBox3T.Text), Val(TextBox3P.Text)) AndAlso IsPlainNumber(TextBox3T.Text) AndAlso IsPlainNumber(TextBox3P.Text) Then
            SendComandToTxQueue("fp,c" & "," & TextBox3T.Text & "," & TextBox3P.Text)

        End If

    End Sub

    ''' <summary>
    ''' Returns True as soon as either value differs. The stored text also goes through Val, so a
    ''' box holding 60 matches a stored "60.0" and is not resent.
    ''' </summary>
    Private Function STD_Values_Changed(ByVal Temp As Double, ByVal Pressure As Double) As Boolean
        STD_Values_Changed = False
        If Temp <> Val(allGiDevices(MainForm.CurDevInd).STD_T) Then STD_Values_Changed = True : Exit Function
        If Pressure <> Val(allGiDevices(MainForm.CurDevInd).STD_P) Then STD_Values_Changed = True : Exit Function
    End Function

    Private Function NOR_Values_Changed(ByVal Temp As Double, ByVal Pressure As Double) As Boolean
        NOR_Values_Changed = False
        If Temp <> Val(allGiDevices(MainForm.CurDevInd).Normal_T) Then NOR_Values_Changed = True : Exit Function
        If Pressure <> Val(allGiDevices(MainForm.CurDevInd).Normal_P) Then NOR_Values_Changed = True : Exit Function
    End Function

    Private Function Actual_Values_Changed(ByVal Temp As Double, ByVal Pressure As Double) As Boolean
        Actual_Values_Changed = False
        If Temp <> Val(allGiDevices(MainForm.CurDevInd).Actual_T) Then Actual_Values_Changed = True : Exit Function
        If Pressure <> Val(allGiDevices(MainForm.CurDevInd).Actual_P) Then Actual_Values_Changed = True : Exit Function
    End Function

    ''' <summary>
    ''' Both bounds are inclusive: 0, 99999 and -459 pass, while -459.5 fails. Pressure is tested
    ''' first, so if both values are out of range, only the pressure message appears.
    ''' </summary>
    Private Function CheckLimits(ByVal Temp As Double, ByVal Pressure As Double) As Boolean
        CheckLimits = True
        If Pressure < 0 Or Pressure > 99999 Then MessageBox.Show("Pressure Value is out of the range [0-99999] PSIA: " & Pressure.ToString & Chr(13) & Chr(10) & "Please correct settings and try again!") : CheckLimits = False : Exit Function
        If Temp < -459 Or Temp > 99999 Then MessageBox.Show("Temperature Value is out of the range [-459-99999] deg F: " & Temp.ToString & Chr(13) & Chr(10) & "Please correct settings and try again!") : CheckLimits = False : Exit Function
    End Function

    ''' <summary>
    ''' Same pattern as CheckLimits, but with a floor of -273 and different units in the message.
    ''' </summary>
    Private Function CheckNormalLimits(ByVal Temp As Double, ByVal Pressure As Double) As Boolean
        CheckNormalLimits = True
        If Pressure < 0 Or Pressure > 99999 Then MessageBox.Show("Normal Pressure Value is out of the range [0-99999] KPa: " & Pressure.ToString & Chr(13) & Chr(10) & "Please correct settings and try again!") : CheckNormalLimits = False : Exit Function
        If Temp < -273 Or Temp > 99999 Then MessageBox.Show("Normal Temperature Value is out of the range [-273-99999] deg C: " & Temp.ToString & Chr(13) & Chr(10) & "Please correct settings and try again!") : CheckNormalLimits = False : Exit Function
    End Function
    Private Sub TextBox1T_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles TextBox1T.KeyPress
        Dim k As Integer
        k = Asc(e.KeyChar)
        ' Lets through digits, backspace (8), minus (45) and period (46); any other key is
        ' swallowed by setting Handled. Where the minus falls and how many periods there are is
        ' not checked here, so text like "1-2" can be typed and Val reads it as 1.
        If Not IsNumeric(Chr(k)) And k <> 8 And k <> 45 And k <> 46 Then k = 0
        If k = 0 Then e.Handled = True
    End Sub
    ''' <summary>
    ''' Same filter as TextBox1T.
    ''' </summary>
    Private Sub TextBox2T_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles TextBox2T.KeyPress
        Dim k As Integer
        k = Asc(e.KeyChar)
        If Not IsNumeric(Chr(k)) And k <> 8 And k <> 45 And k <> 46 Then k = 0
        If k = 0 Then e.Handled = True
    End Sub
    ''' <summary>
    ''' Same filter as TextBox1T.
    ''' </summary>
    Private Sub TextBox3T_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles TextBox3T.KeyPress
        Dim k As Integer
        k = Asc(e.KeyChar)
        If Not IsNumeric(Chr(k)) And k <> 8 And k <> 45 And k <> 46 Then k = 0
        If k = 0 Then e.Handled = True
    End Sub
    Private Sub TextBox1P_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles TextBox1P.KeyPress
        Dim k As Integer
        k = Asc(e.KeyChar)
        ' Pressure boxes leave out code 45, so a minus sign cannot be typed, in line with the 0
        ' lower bound on pressure.
        If Not IsNumeric(Chr(k)) And k <> 8 And k <> 46 Then k = 0
        If k = 0 Then e.Handled = True
    End Sub
    ''' <summary>
    ''' Same filter as TextBox1P.
    ''' </summary>
    Private Sub TextBox2P_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles TextBox2P.KeyPress
        Dim k As Integer
        k = Asc(e.KeyChar)
        If Not IsNumeric(Chr(k)) And k <> 8 And k <> 46 Then k = 0
        If k = 0 Then e.Handled = True
    End Sub
    ''' <summary>
    ''' Same filter as TextBox1P.
    ''' </summary>
    Private Sub TextBox3P_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles TextBox3P.KeyPress
        Dim k As Integer
        k = Asc(e.KeyChar)
        If Not IsNumeric(Chr(k)) And k <> 8 And k <> 46 Then k = 0
        If k = 0 Then e.Handled = True
    End Sub

End Class
