' Edits the FFT DSP parameters of the current device by exchanging short text commands through
' ComPorts.SendComandToTxQueue. On load it fills the combo boxes and queues six "ft" query
' commands, and the reset button repeats that refresh. On execute it compares each control with
' the cached values in ComPorts.allGiDevices(MainForm.CurDevInd) and queues a set command only for
' fields that differ. MainForm.ProgressBar1 is sized to the number of commands queued.
Imports System.Drawing.Drawing2D



Public Class FFT_DSP_Panel

#Region "Variables"
    ''' <summary>
    ''' Filled lazily by GetInstance, which then returns this same object on every later call.
    ''' </summary>
    Public Shared panelInstance As FFT_DSP_Panel
    ''' <summary>
    ''' Becomes True only after the first load has finished its refresh.
    ''' </summary>
    Friend SetUpCompleted As Boolean = False
#End Region

    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Returns the reference to the instance of the class
    ''' </summary>
    Public Shared Function GetInstance() As FFT_DSP_Panel
        If panelInstance Is Nothing Then
            panelInstance = New FFT_DSP_Panel()
        End If
        Return panelInstance
    End Function
#Region "Methods"

    Private Sub FFT_DSP_Panel_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.SuspendLayout()
        Me.GroupBox2.Text = "FFT DSP Parameters"
        Call InitializeUserControls()
        Me.ResumeLayout()
        ' The panel is laid out and repainted before the device queries are queued.
        Me.Update()
        Call UpdateParameters()
        SetUpCompleted = True
    End Sub

    Private Sub InitializeUserControls()
        MethodNameLabel.Text = ""
        MethodNameLabel.Visible = False
        ' The guard keeps a repeated load from duplicating items. Item order is part of the
        ' protocol: ComboBox1's SelectedIndex is sent as the sample rate code, so "Automatic" is 0
        ' and "500 samples/sec" is 5.
        If Me.ComboBox1.Items.Count = 0 Then
            Me.ComboBox1.Items.AddRange(New String() _
          {"Automatic", "8000 samples/sec", "4000 samples/sec", "2000 samples/sec", "1000 samples/sec", "500 samples/sec"})
            Me.ComboBox1.SelectedItem = "Automatic"
        End If
        If Me.ComboBox2.Items.Count = 0 Then
            Me.ComboBox2.Items.AddRange(New String() _
          {"Automatic", "Manual"})
            Me.ComboBox2.SelectedItem = "Automatic"

        End If
    End Sub

    Private Sub ResetValuesButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ResetValuesButton.Click
        Call UpdateParameters()

    End Sub

    Private Sub ExececuteMethodButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExececuteMethodButton.Click
        Dim CommandCount As Integer = 0
        Dim buf As String
        Dim buf0 As String
        ' The attenuator command goes out only when the level or mode differs and the level is
        ' within 0 to 4095. For example, Manual with level 1200 queues "ft,a,M,1200".
        If Me.Attenuator_Values_Changed(Convert.ToInt32(Me.numFFT_TL.Value)) Then
            If CheckLimits(Convert.ToInt32(Me.numFFT_TL.Value)) = True Then
                If ComboBox2.SelectedIndex = 0 Then
                    buf = "A"
                Else
                    buf = "M"
                End If
                buf0 = Me.numFFT_TL.Value
                CommandCount += 1
                ComPorts.SendComandToTxQueue("ft,a," & buf & "," & buf0)
            End If
        End If
        ' The combo index is compared as text with the cached sample rate, and the same index is
        ' sent, for example "ft,s,2" for 4000 samples/sec.
        If CStr(Me.ComboBox1.SelectedIndex) <> ComPorts.allGiDevices(MainForm.CurDevInd).FFT_SampleRate Then
            Dim nndx As String = ComboBox1.SelectedIndex
            ComPorts.SendComandToTxQueue("ft,s," & nndx)
            CommandCount += 1
        End If
        ' Val turns the cached text into a number so it can be compared with the control's decimal
        ' value.
        If Me.numFFTtrigLevel.Value <> Val(ComPorts.allGiDevices(MainForm.CurDevInd).FFT_TriggerLevel) Then
            buf = Me.numFFTtrigLevel.Value
            ComPorts.SendComandToTxQueue("ft,t," & buf)
            CommandCount += 1
        End If
        If Me.numFFT_MNT.Value <> Val(ComPorts.allGiDevices(MainForm.CurDevInd).FFT_NoizeThresh) Then
            buf = Me.numFFT_MNT.Value
            ComPorts.SendComandToTxQueue("ft,n," & buf)
            CommandCount += 1
        End If

        ' A checked RadioButton4 maps to "E", and anything else maps to "D".
        If Me.RadioButton4.Checked = True Then
            buf0 = "E"
        Else
            buf0 = "D"
        End If
        If ComPorts.allGiDevices(MainForm.CurDevInd).FFT_DampingMode <> buf0 Then
            ComPorts.SendComandToTxQueue("ft,d," & buf0)
            CommandCount += 1
        End If
        If Me.RadioButton1.Checked = True Then
            buf = "E"
        Else
            buf = "D"
        End If
        If ComPorts.allGiDevices(MainForm.CurDevInd).FFT_Mode <> buf Then
            ComPorts.SendComandToTxQueue("ft,m," & buf)
            CommandCount += 1
        End If
        ' When nothing differs, no command is queued and the progress bar is left untouched.
        If CommandCount > 0 Then
            MainForm.ProgressBar1.Visible = True
            MainForm.ProgressBar1.Minimum = 1
            MainForm.ProgressBar1.Maximum = CommandCount
            MainForm.ProgressBar1.Value = 1
            MainForm.ProgressBar1.Step = 1
        End If

    End Sub
    ''' <summary>
    ''' The six queries carry no arguments. The maximum of 6 matches the six commands queued below,
    ''' in the order m, t, s, d, n, a.
    ''' </summary>
    Private Sub UpdateParameters()

        MainForm.ProgressBar1.Visible = True
        MainForm.ProgressBar1.Minimum = 1
        MainForm.ProgressBar1.Maximum = 6
        MainForm.ProgressBar1.Value = 1
        MainForm.ProgressBar1.Step = 1

        ComPorts.SendComandToTxQueue("ft,m")
        ComPorts.SendComandToTxQueue("ft,t")
        ComPorts.SendComandToTxQueue("ft,s")

        ComPorts.SendComandToTxQueue("ft,d")
        ComPorts.SendComandToTxQueue("ft,n")
        ComPorts.SendComandToTxQueue("ft,a")

    End Sub

    Private Function CheckLimits(ByVal TargetLevel As Integer) As Boolean
        CheckLimits = True
        ' The bounds are inclusive, so 0 and 4095 pass, while 4096 shows the message and returns
        ' False.
        If TargetLevel < 0 Or TargetLevel > 4095 Then
            MessageBox.Show("FFT Attenuator Target Level Value is out of the range [0-4095: " & TargetLevel & vbCrLf & _
                            "Please correct settings and try again!")
            CheckLimits = False
            Exit Function
        End If


    End Function
    ''' <summary>
    ''' Function compares the parameters prior to setting new values
    ''' </summary>
    Private Function Attenuator_Values_Changed(ByVal TargetLevel As Integer) As Boolean
        Attenuator_Values_Changed = False
        ' A change in the level alone is enough. Otherwise the selected mode letter, "A" for index
        ' 0 or "M" for any other, is compared with the cached FFT_AttMode.
        If Me.numFFT_TL.Value <> Val(ComPorts.allGiDevices(MainForm.CurDevInd).FFT_TargetLevel) Then
            Attenuator_Values_Changed = True
            Exit Function
        End If
        Dim buf As String
        If ComboBox2.SelectedIndex = 0 Then
            buf = "A"
        Else
            buf = "M"
        End If
        If buf <> ComPorts.allGiDevices(MainForm.CurDevInd).FFT_AttMode Then
            Attenuator_Values_Changed = True
            Exit Function
        End If
    End Function
#End Region

End Class
