Public Class DT_Panel

    Public Shared panelInstance As DT_Panel
    ''' <summary>
    ''' Creates the panel on first call and returns that same instance on every later call.
    ''' </summary>
    Public Shared Function GetInstance() As DT_Panel
        If panelInstance Is Nothing Then
            panelInstance = New DT_Panel()
        End If
        Return panelInstance
    End Function

    ''' <summary>
    ''' The meter's clock is only read: no command in the program sets it, so the set button is
    ''' hidden and Reset reads it again.
    ''' </summary>
    Private Sub DT_Panel_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        SuspendLayout()
        GroupBox2.Text = "Meter Date and Time"
        ExececuteMethodButton.Visible = False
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
    ''' Queues the one "c,r" read; the reply parser fills txtDate and txtTime.
    ''' </summary>
    Private Sub UpdateParameters()
        MainForm.ProgressBar1.Visible = True
        MainForm.ProgressBar1.Minimum = 1
        MainForm.ProgressBar1.Maximum = 1
        MainForm.ProgressBar1.Value = 1
        MainForm.ProgressBar1.Step = 1
        ComPorts.SendComandToTxQueue("c,r")
    End Sub

End Class
