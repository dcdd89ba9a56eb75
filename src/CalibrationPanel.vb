''' <summary>
''' Lets the user read and change a device's calibration settings by queuing text commands of the
''' form "cs,&lt;letter&gt;[,value]". Loading the panel or clicking reset calls UpdateParameters,
''' which queues six query commands and sets MainForm.ProgressBar1 to count six steps. Execute
''' compares each text box with the stored value in allGiDevices(MainForm.CurDevInd) and queues a
''' set command only for fields that differ, then sizes the progress bar to that count. The two
''' frequency cut-offs are sent together, and only after CheckLimits accepts them. Key filters on
''' the six text boxes let through only digits, backspace and period.
''' </summary>
Public Class CalibrationPanel
    Inherits TaskPanelBase

    ''' <summary>
    ''' Filled on the first GetInstance call and returned on every later call, but New is still
    ''' public, so other code can build separate panels.
    ''' </summary>
    Public Shared panelInstance As CalibrationPanel
    ''' <summary>
    ''' Set only at the end of Load, after the first batch of queries has been queued.
    ''' </summary>
    Friend SetUpCompleted As Boolean = False
    Public Overloads Shared Function GetInstance() As CalibrationPanel
        If (panelInstance Is Nothing) Then
            panelInstance = New CalibrationPanel
        End If
        Return panelInstance
    End Function
    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub
 
    ''' <summary>
    ''' Layout is resumed and the panel repainted before the query commands are queued.
    ''' </summary>
    Private Sub CalibrationPanel_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.SuspendLayout()

        GroupBox2.Text = "Calibration Parameters"

        InitializeUserControls()
        Me.ResumeLayout()
        Me.Update()

        UpdateParameters()

        SetUpCompleted = True

    End Sub
 
    Private Sub InitializeUserControls()
        Me.MethodNameLabel.Text = ""
        Me.MethodNameLabel.Visible = False

    End Sub

    ''' <summary>
    ''' Resetting does not write the text boxes directly; it queues the same six queries as Load.
    ''' </summary>
    Private Sub ResetValuesButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ResetValuesButton.Click
        UpdateParameters()
    End Sub

    ''' <summary>
    ''' Val reads only the leading number, so "12.5x" becomes 12.5 and an empty box becomes 0. If
    ''' only meter size and calibration factor differ, ParamCount ends at 2 and the bar runs from 1
    ''' to 2.
    ''' </summary>
    Private Sub ExececuteMethodButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExececuteMethodButton.Click
        Dim ParamCount As Integer = 0
        'Check if Low and High  Cut offs have changed 
        If (FreqCutOff_Values_Changed(Val(txtLFcutOff.Text), Val(txtHFcutOff.Text)) AndAlso CheckLimits(Val(txtLFcutOff.Text), Val(txtHFcutOff.Text))) Then
            ParamCount += 1
            SendComandToTxQueue("cs,o," + txtLFcutOff.Text + "," + txtHFcutOff.Text)
        End If
        'Check if values have changed 
        If Val(txtMSpID.Text) <> Val(allGiDevices(MainForm.CurDevInd).MeterSize) Then
            SendComandToTxQueue("cs,s," + txtMSpID.Text)
            ParamCount += 1
        End If
        If Val(txtFSrange.Text) <> Val(allGiDevices(MainForm.CurDevInd).FullScaleFlow) Then
            SendComandToTxQueue("cs,f," + txtFSrange.Text)
            ParamCount += 1
        End If
        If Val(txtCalFactor.Text) <> Val(allGiDevices(MainForm.CurDevInd).CalibrationFactor) Then
            SendComandToTxQueue("cs,c," + txtCalFactor.Text)
            ParamCount += 1
        End If
        If Val(txtLowFlowCO.Text) <> Val(allGiDevices(MainForm.CurDevInd).LowFlowCutOff) Then
            SendComandToTxQueue("cs,l," + txtLowFlowCO.Text)
            ParamCount += 1
        End If
        ' When nothing differs, no command is queued and the progress bar is left as it was.
        If ParamCount > 0 Then
            MainForm.ProgressBar1.Visible = True
            MainForm.ProgressBar1.Minimum = 1
            MainForm.ProgressBar1.Maximum = ParamCount
            MainForm.ProgressBar1.Value = 1
            MainForm.ProgressBar1.Step = 1

        End If

    End Sub
    ''' <summary>
    ''' Tests run in order and stop at the first failure with a message: low must be in 0 to 5000,
    ''' then high, then low must be strictly below high, so 100 and 100 fails the last test.
    ''' </summary>
    Private Function CheckLimits(ByVal LowCutOff As Double, ByVal HighCutOff As Double) As Boolean
        Dim GoodToGo As Boolean = True
        If LowCutOff < 0 Or LowCutOff > 5000 Then
            MessageBox.Show("Low Frequency Cut Off Value is out of the range [0-5000]: " + LowCutOff.ToString + vbCrLf + "Please correct settings and try again!")
            GoodToGo = False
            Return GoodToGo
        End If
        If HighCutOff < 0 Or HighCutOff > 5000 Then
            MessageBox.Show("High Frequency Cut Off Value is out of the range [0-5000]: " + HighCutOff.ToString + vbCrLf + "Please correct settings and try again!")
            GoodToGo = False
            Return GoodToGo
        End If
        If LowCutOff >= HighCutOff Then
            MessageBox.Show("Low Frequency Cut Off Value has to be less than High Frequency Cutt Off Value: " + LowCutOff.ToString + vbCrLf + "Please correct settings and try again!")
            GoodToGo = False
            Return GoodToGo
        End If

        Return GoodToGo

    End Function
    ''' <summary>
    ''' Returns True as soon as either value differs from the device's stored value, which is parsed
    ''' with Val before comparing.
    ''' </summary>
    Private Function FreqCutOff_Values_Changed(ByVal LowCutOff As Double, ByVal HighCutOff As Double) As Boolean
        Dim Result As Boolean = False
        If LowCutOff <> Val(allGiDevices(MainForm.CurDevInd).LowFreqCutOff) Then
            Result = True
            Return Result
        End If
        If HighCutOff <> Val(allGiDevices(MainForm.CurDevInd).HighFreqCutOff) Then
            Result = True
            Return Result
        End If

        Return Result
    End Function

    ''' <summary>
    ''' The bar maximum of 6 matches the six queries s, f, c, o, l and t queued below.
    ''' </summary>
    Private Sub UpdateParameters()
        MainForm.ProgressBar1.Visible = True
        MainForm.ProgressBar1.Minimum = 1
        MainForm.ProgressBar1.Maximum = 6
        MainForm.ProgressBar1.Value = 1
        MainForm.ProgressBar1.Step = 1

        SendComandToTxQueue("cs,s")
        SendComandToTxQueue("cs,f")
        SendComandToTxQueue("cs,c")
        SendComandToTxQueue("cs,o")
        SendComandToTxQueue("cs,l")
        SendComandToTxQueue("cs,t")
    End Sub
    ''' <summary>
    ''' Code 8 is backspace and 46 is period. Clearing x marks the key handled so the box drops it.
    ''' More than one period can be typed, and Val then reads "1.2.3" as 1.2. The five handlers
    ''' below repeat this filter.
    ''' </summary>
    Private Sub txtMSpID_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtMSpID.KeyPress
        Dim x = Asc(e.KeyChar)

        If (Not IsNumeric(Chr(x)) And x <> 8 And x <> 46) Then
            x = 0
        End If

        If x = 0 Then
            e.Handled = True
        End If

    End Sub

    Private Sub txtFSrange_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtFSrange.KeyPress
        Dim x = Asc(e.KeyChar)

        If (Not IsNumeric(Chr(x)) And x <> 8 And x <> 46) Then
            x = 0
        End If

        If x = 0 Then
            e.Handled = True
        End If

    End Sub

    Private Sub txtCalFactor_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCalFactor.KeyPress
        Dim x = Asc(e.KeyChar)

        If (Not IsNumeric(Chr(x)) And x <> 8 And x <> 46) Then
            x = 0
        End If

        If x = 0 Then
            e.Handled = True
        End If

    End Sub

    Private Sub txtLFcutOff_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtLFcutOff.KeyPress
        Dim x = Asc(e.KeyChar)

        If (Not IsNumeric(Chr(x)) And x <> 8 And x <> 46) Then
            x = 0
        End If

        If x = 0 Then
            e.Handled = True
        End If

    End Sub

    Private Sub txtHFcutOff_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtHFcutOff.KeyPress
        Dim x = Asc(e.KeyChar)

        If (Not IsNumeric(Chr(x)) And x <> 8 And x <> 46) Then
            x = 0
        End If

        If x = 0 Then
            e.Handled = True
        End If

    End Sub

    Private Sub txtLowFlowCO_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtLowFlowCO.KeyPress
        Dim x = Asc(e.KeyChar)

        If (Not IsNumeric(Chr(x)) And x <> 8 And x <> 46) Then
            x = 0
        End If

        If x = 0 Then
            e.Handled = True
        End If


    End Sub

    ''' <summary>
    ''' Unlike the queries, this command carries the value z for the t parameter.
    ''' </summary>
    Private Sub cmdCTreset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCTreset.Click
        'send z value for reset 
        SendComandToTxQueue("cs,t,z")

    End Sub
End Class
