Public Class SEL_Panel

    Public Shared panelInstance As SEL_Panel
    ''' <summary>
    ''' Creates the panel on first call and returns that same instance on every later call.
    ''' </summary>
    Public Shared Function GetInstance() As SEL_Panel
        If panelInstance Is Nothing Then
            panelInstance = New SEL_Panel()
        End If
        Return panelInstance
    End Function

    Private Sub SEL_Panel_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        SuspendLayout()
        GroupBox2.Text = "System Event Log"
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
    ''' Queues the "sl,l" and "sl,s" reads, matching the progress bar's range of 1 to 2. The "sl,s"
    ''' reply also sets the record number to the last record (current index - 1).
    ''' </summary>
    Private Sub UpdateParameters()
        MainForm.ProgressBar1.Visible = True
        MainForm.ProgressBar1.Minimum = 1
        MainForm.ProgressBar1.Maximum = 2
        MainForm.ProgressBar1.Value = 1
        MainForm.ProgressBar1.Step = 1
        ComPorts.SendComandToTxQueue("sl,l")
        ComPorts.SendComandToTxQueue("sl,s")
    End Sub

    ''' <summary>
    ''' Reads the record with the chosen number; the reply parser fills the date, time, event code
    ''' and its description, or shows "EMPTY".
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        MainForm.ProgressBar1.Visible = True
        MainForm.ProgressBar1.Minimum = 1
        MainForm.ProgressBar1.Maximum = 1
        MainForm.ProgressBar1.Value = 1
        MainForm.ProgressBar1.Step = 1
        ComPorts.SendComandToTxQueue("sl,r," & CStr(NumericUpDown1.Value))
    End Sub

    ''' <summary>
    ''' The loop mode is sent only if it differs from the device's stored mode.
    ''' </summary>
    Private Sub ExececuteMethodButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExececuteMethodButton.Click
        Dim strMode As String
        If RadioButton1.Checked Then
            strMode = "E"
        Else
            strMode = "D"
        End If
        If ComPorts.allGiDevices(MainForm.CurDevInd).SEL_LM <> strMode Then
            MainForm.ProgressBar1.Visible = True
            MainForm.ProgressBar1.Minimum = 1
            MainForm.ProgressBar1.Maximum = 1
            MainForm.ProgressBar1.Value = 1
            MainForm.ProgressBar1.Step = 1
            ComPorts.SendComandToTxQueue("sl,l," & strMode)
        End If
    End Sub

End Class
