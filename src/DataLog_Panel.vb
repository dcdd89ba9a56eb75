Public Class DataLog_Panel

    Public Shared panelInstance As DataLog_Panel
    ''' <summary>
    ''' Creates the panel on first call and returns that same instance on every later call.
    ''' </summary>
    Public Shared Function GetInstance() As DataLog_Panel
        If panelInstance Is Nothing Then
            panelInstance = New DataLog_Panel()
        End If
        Return panelInstance
    End Function

    Private Sub DataLog_Panel_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        SuspendLayout()
        GroupBox2.Text = "Data Logger"
        InitializeUserControls()
        ResumeLayout()
        Update()
        UpdateParameters()
    End Sub

    ''' <summary>
    ''' The reply parser selects the combo items by the device's index, so each list must hold
    ''' every index the device returns. The process variables are in DL_FromEE's order.
    ''' </summary>
    Private Sub InitializeUserControls()
        MethodNameLabel.Text = ""
        MethodNameLabel.Visible = False
        If ComboBox1.Items.Count = 0 Then
            ComboBox1.Items.AddRange(New String() {"Stop When Full", "Roll Over When Full"})
            ComboBox1.SelectedIndex = 0
            ComboBox2.Items.AddRange(New String() {"Volumetric Flow", "Mass Flow", "Temperature", "Pressure"})
            ComboBox2.SelectedIndex = 0
            ComboBox3.Items.AddRange(New String() {"Immediately", "On Alarm"})
            ComboBox3.SelectedIndex = 0
            ComboBox4.Items.AddRange(New String() {"Manually", "On Alarm Cleared"})
            ComboBox4.SelectedIndex = 0
        End If
    End Sub

    Private Sub ResetValuesButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ResetValuesButton.Click
        UpdateParameters()
    End Sub

    ''' <summary>
    ''' Queues the six reads, matching the progress bar's range of 1 to 6.
    ''' </summary>
    Private Sub UpdateParameters()
        MainForm.ProgressBar1.Visible = True
        MainForm.ProgressBar1.Minimum = 1
        MainForm.ProgressBar1.Maximum = 6
        MainForm.ProgressBar1.Value = 1
        MainForm.ProgressBar1.Step = 1
        ComPorts.SendComandToTxQueue("dl,m")
        ComPorts.SendComandToTxQueue("dl,c")
        ComPorts.SendComandToTxQueue("dl,v")
        ComPorts.SendComandToTxQueue("dl,i")
        ComPorts.SendComandToTxQueue("dl,t")
        ComPorts.SendComandToTxQueue("dl,s")
    End Sub

    ''' <summary>
    ''' Each setting is sent only when it differs from the device's stored value. Configuration and
    ''' number of samples travel together, as do the start and stop conditions.
    ''' </summary>
    Private Sub ExececuteMethodButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExececuteMethodButton.Click
        Dim CommandCount As Integer = 0
        Dim strMode As String
        If RadioButton1.Checked Then
            strMode = "E"
        Else
            strMode = "D"
        End If
        With ComPorts.allGiDevices(MainForm.CurDevInd)
            If .DL_Mode <> strMode Then
                ComPorts.SendComandToTxQueue("dl,m," & strMode)
                CommandCount += 1
            End If
            If ComboBox1.SelectedIndex <> Val(.DL_Configuratin) Or NumericUpDown1.Value <> Val(.DL_NumOfSamples) Then
                ComPorts.SendComandToTxQueue("dl,c," & CStr(ComboBox1.SelectedIndex) & "," & CStr(NumericUpDown1.Value))
                CommandCount += 1
            End If
            If ComboBox2.SelectedIndex <> Val(.DL_PV) Then
                ComPorts.SendComandToTxQueue("dl,v," & CStr(ComboBox2.SelectedIndex))
                CommandCount += 1
            End If
            If NumericUpDown2.Value <> Val(.DL_SampleInterval) Then
                ComPorts.SendComandToTxQueue("dl,i," & CStr(NumericUpDown2.Value))
                CommandCount += 1
            End If
            If ComboBox3.SelectedIndex <> Val(.DL_StartCond) Or ComboBox4.SelectedIndex <> Val(.DL_StopCond) Then
                ComPorts.SendComandToTxQueue("dl,t," & CStr(ComboBox3.SelectedIndex) & "," & CStr(ComboBox4.SelectedIndex))
                CommandCount += 1
            End If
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
    ''' Clears the logged samples after a confirmation; the exact reply "DLZ" sets the current
    ''' index to 0.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim response As DialogResult
        response = MessageBox.Show("Are you sure that you would like to clear the Data Logger?", "Data Logger Clear Request", MessageBoxButtons.YesNo)
        If response = DialogResult.Yes Then
            SendComandToTxQueue("dl,z")
        End If
    End Sub

End Class
