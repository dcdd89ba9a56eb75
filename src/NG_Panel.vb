Public Class NG_Panel

    Public Shared panelInstance As NG_Panel
    ''' <summary>
    ''' Creates the panel on first call and returns that same instance on every later call.
    ''' </summary>
    Public Shared Function GetInstance() As NG_Panel
        If panelInstance Is Nothing Then
            panelInstance = New NG_Panel()
        End If
        Return panelInstance
    End Function

    Private Sub NG_Panel_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        SuspendLayout()
        GroupBox2.Text = "Natural Gas"
        MethodNameLabel.Text = ""
        MethodNameLabel.Visible = False
        ResumeLayout()
        Update()
        UpdateParameters()
    End Sub

    Private Sub ResetValuesButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ResetValuesButton.Click
        UpdateParameters()
    End Sub

    ''' <summary>
    ''' Queues the five reads, one per sub-command, matching the progress bar's range of 1 to 5.
    ''' The reply parser fills the radio buttons and text boxes.
    ''' </summary>
    Private Sub UpdateParameters()
        MainForm.ProgressBar1.Visible = True
        MainForm.ProgressBar1.Minimum = 1
        MainForm.ProgressBar1.Maximum = 5
        MainForm.ProgressBar1.Value = 1
        MainForm.ProgressBar1.Step = 1
        ComPorts.SendComandToTxQueue("ng,m")
        ComPorts.SendComandToTxQueue("ng,d")
        ComPorts.SendComandToTxQueue("ng,g")
        ComPorts.SendComandToTxQueue("ng,f")
        ComPorts.SendComandToTxQueue("ng,r")
    End Sub

    ''' <summary>
    ''' Sends each sub-command with its values only when the shown values differ from the device's
    ''' stored ones. Mode 0 is RadioButton1, as the reply parser shows it.
    ''' </summary>
    Private Sub ExececuteMethodButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExececuteMethodButton.Click
        Dim CommandCount As Integer = 0
        With ComPorts.allGiDevices(MainForm.CurDevInd)
            If RadioButton1.Checked <> (Val(.NG_Mode) = 0) Then
                ComPorts.SendComandToTxQueue("ng,m," & If(RadioButton1.Checked, "0", "1"))
                CommandCount += 1
            End If
            CommandCount += SendIfChanged("d", {TextBox1.Text}, {.NG_GasDens})
            CommandCount += SendIfChanged("g", {TextBox2.Text}, {.NG_RSG})
            CommandCount += SendIfChanged("f", {TextBox3.Text, TextBox4.Text}, {.NG_N2, .NG_CO2})
            CommandCount += SendIfChanged("r", {TextBox5.Text, TextBox6.Text}, {.NG_RT, .NG_RP})
        End With
        If CommandCount > 0 Then
            MainForm.ProgressBar1.Visible = True
            MainForm.ProgressBar1.Minimum = 1
            MainForm.ProgressBar1.Maximum = CommandCount
            MainForm.ProgressBar1.Value = 1
            MainForm.ProgressBar1.Step = 1
        End If
    End Sub

    ''' <summary>
    ''' Values are compared through Val, so "0.60" equals a stored "0.6" and nothing is sent; the
    ''' typed text goes out, e.g. "ng,r,60,14.73". Returns the number of commands queued.
    ''' </summary>
    Private Function SendIfChanged(ByVal subCommand As String, ByVal values As String(), ByVal stored As String()) As Integer
        For i As Integer = 0 To values.Length - 1
            If Val(values(i)) <> Val(stored(i)) Then
                ComPorts.SendComandToTxQueue("ng," & subCommand & "," & String.Join(",", values))
                Return 1
            End If
        Next
        Return 0
    End Function

End Class
