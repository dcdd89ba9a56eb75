Public Class OtherGasPanel

    Public Shared panelInstance As OtherGasPanel
    ''' <summary>
    ''' Creates the panel on first call and returns that same instance on every later call.
    ''' </summary>
    Public Shared Function GetInstance() As OtherGasPanel
        If panelInstance Is Nothing Then
            panelInstance = New OtherGasPanel()
        End If
        Return panelInstance
    End Function

    Private Sub OtherGasPanel_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        SuspendLayout()
        GroupBox2.Text = "Other Gas"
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
    ''' Queues the six reads, one per sub-command, matching the progress bar's range of 1 to 6.
    ''' The reply parser fills the radio buttons and text boxes.
    ''' </summary>
    Private Sub UpdateParameters()
        MainForm.ProgressBar1.Visible = True
        MainForm.ProgressBar1.Minimum = 1
        MainForm.ProgressBar1.Maximum = 6
        MainForm.ProgressBar1.Value = 1
        MainForm.ProgressBar1.Step = 1
        ComPorts.SendComandToTxQueue("og,m")
        ComPorts.SendComandToTxQueue("og,g")
        ComPorts.SendComandToTxQueue("og,r")
        ComPorts.SendComandToTxQueue("og,c")
        ComPorts.SendComandToTxQueue("og,z")
        ComPorts.SendComandToTxQueue("og,w")
    End Sub

    ''' <summary>
    ''' Sends each sub-command with its values only when the shown values differ from the device's
    ''' stored ones. Density mode 0 is RadioButton1, as the reply parser shows it.
    ''' </summary>
    Private Sub ExececuteMethodButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExececuteMethodButton.Click
        Dim CommandCount As Integer = 0
        With ComPorts.allGiDevices(MainForm.CurDevInd)
            If RadioButton1.Checked <> (Val(.OG_DensityMode) = 0) Then
                ComPorts.SendComandToTxQueue("og,m," & If(RadioButton1.Checked, "0", "1"))
                CommandCount += 1
            End If
            CommandCount += SendIfChanged("g", {TextBox1.Text}, {.OG_G})
            CommandCount += SendIfChanged("r", {TextBox2.Text}, {.OG_Gr})
            CommandCount += SendIfChanged("c", {TextBox3.Text, TextBox4.Text}, {.OG_CT, .OG_CP})
            CommandCount += SendIfChanged("z", {TextBox5.Text}, {.OG_CZ})
            CommandCount += SendIfChanged("w", {TextBox6.Text}, {.OG_MW})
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
    ''' typed text goes out, e.g. "og,c,60,14.7". Returns the number of commands queued.
    ''' </summary>
    Private Function SendIfChanged(ByVal subCommand As String, ByVal values As String(), ByVal stored As String()) As Integer
        For i As Integer = 0 To values.Length - 1
            If Val(values(i)) <> Val(stored(i)) Then
                ComPorts.SendComandToTxQueue("og," & subCommand & "," & String.Join(",", values))
                Return 1
            End If
        Next
        Return 0
    End Function

End Class
