''' <summary>
''' Edits the settings of the device's second 4-20 mA analog output: which process variable drives
''' it and the values mapped to 4 mA and 20 mA. On load and on reset it queues unit, register and
''' output-state reads through ComPorts. Execute compares the edits with the values cached in
''' ComPorts.allGiDevices for MainForm.CurDevInd and validates them. It then queues an
''' "ao,2,pv,4mA,20mA" command. For volumetric flow, both values are first converted from
''' engineering units to a fraction of full scale.
''' </summary>
Public Class AOut2Panel
    Inherits TaskPanelBase
    Public Shared panelInstance As AOut2Panel
    Friend SetUpCompleted As Boolean = False
    ''' <summary>
    ''' Scale factors picked by the device's VolFlowEUindex in ENGtoPFS and multiplied by
    ''' FullScaleFlow. The index must fall within these 30 entries. Entry 0 is never read there,
    ''' because index 0 returns early.
    ''' </summary>
    Friend myDblArray As Double() = {0, 0.0166666, 1, 60, 1440, 0.0000166, 0.001, 0.06, 1.44, 0.0005886, 0.035315, 2.1189, 50.8536, 0.0044029, 0.264172, 15.8505, 380.412, 0.0036661, 0.2199691, 13.198301, 316.759232, 0.0000000166, 0.000001, 0.00006, 0.00144, 0.00010483, 0.0062898, 0.3773928, 9.0574286, 1}

    ''' <summary>
    ''' Lazily creates one shared panel instance and returns it on every later call.
    ''' </summary>
    Public Shared Function GetInstance() As AOut2Panel
        If panelInstance Is Nothing Then
            panelInstance = New AOut2Panel()
        End If
        Return panelInstance
    End Function

    Private Sub AOut2Panel_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.SuspendLayout()
        Me.GroupBox2.Text = "Analog 4-20 mA #2"
        ExececuteMethodButton.Visible = True
        InitializeUserControls()
        Me.ResumeLayout()
        Me.Update()
        ' The query is queued only after the controls are initialised, and SetUpCompleted becomes
        ' true only after that.
        UpdateParameters()
        SetUpCompleted = True
    End Sub

    Private Sub InitializeUserControls()
        Me.MethodNameLabel.Text = ""
        Me.MethodNameLabel.Visible = False
        If cmbFlowAlarmPV.Items.Count = 0 Then
            cmbFlowAlarmPV.Items.AddRange(New Object() {"Disabled", "Volumetric Flow", "Mass Flow", "Temperature", "Pressure"})
            cmbFlowAlarmPV.SelectedItem = "Volumetric Flow"
        End If

    End Sub

    ''' <summary>
    ''' Seven commands are queued, matching the progress bar's 1 to 7 range.
    ''' </summary>
    Private Sub UpdateParameters()
        MainForm.ProgressBar1.Visible = True
        MainForm.ProgressBar1.Minimum = 1
        MainForm.ProgressBar1.Maximum = 7
        MainForm.ProgressBar1.Value = 1
        MainForm.ProgressBar1.Step = 1
        ComPorts.SendComandToTxQueue("u,v")
        ComPorts.SendComandToTxQueue("u,m")
        ComPorts.SendComandToTxQueue("u,t")
        ComPorts.SendComandToTxQueue("u,p")
        ComPorts.SendComandToTxQueue("mr,135")
        ComPorts.SendComandToTxQueue("mr,54")
        ComPorts.SendComandToTxQueue("ao,2,s")
    End Sub

    Private Sub ExececuteMethodButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExececuteMethodButton.Click
        Dim mA4Val, mA20Val, sPVcode As String
        ' Nothing is sent unless some value differs from the cache and the limits pass.
        ' txtAlarmHFL holds the 4 mA value and txtAlarmLFL the 20 mA value. The PV code is the
        ' combo index as text. For example, Mass Flow with 10 and 50 sends "ao,2,2,10,50".
        If LimitsChanged() Then
            sPVcode = CStr(cmbFlowAlarmPV.SelectedIndex)
            If CheckLimits(txtAlarmHFL.Text, txtAlarmLFL.Text) Then
                If (cmbFlowAlarmPV.SelectedIndex = 1) Then
                    ' The invariant culture keeps '.' as the decimal separator. With the format,
                    ' 0.5 becomes "0.5" and 0.123456 becomes "0.1235".
                    mA4Val = ENGtoPFS(txtAlarmHFL.Text).ToString("#0.0###", Globalization.CultureInfo.InvariantCulture)
                    mA20Val = ENGtoPFS(txtAlarmLFL.Text).ToString("#0.0###", Globalization.CultureInfo.InvariantCulture)
                    ComPorts.SendComandToTxQueue("ao,2," + sPVcode + "," + mA4Val + "," + mA20Val)
                Else
                    ComPorts.SendComandToTxQueue("ao,2," + sPVcode + "," + txtAlarmHFL.Text + "," + txtAlarmLFL.Text)
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Returns False after showing a message. For volumetric flow, either converted value above 1
    ''' (100 %FS) is rejected. For every PV, the 4 mA value must be strictly below the 20 mA value,
    ''' so 50 and 50 fails. Empty text parses as 0 through Val, so two empty boxes also fail.
    ''' </summary>
    Private Function CheckLimits(ByVal mA4Val As String, ByVal mA20Val As String) As Boolean
        Dim HighVal, LowVal As Double
        CheckLimits = True
        If (cmbFlowAlarmPV.SelectedIndex = 1) Then
            HighVal = ENGtoPFS(mA20Val)
            LowVal = ENGtoPFS(mA4Val)
            If HighVal > 1 Or LowVal > 1 Then
                MessageBox.Show("4mA or 20mA Value is more than 100 %FS: " + mA4Val + "   " + mA20Val + vbCrLf + "Please correct settings and try again!")
                CheckLimits = False
                Exit Function
            End If
        Else
            HighVal = Val(mA20Val)
            LowVal = Val(mA4Val)
        End If
        'Now, check if 20mA Val >= 4mA val
        If LowVal >= HighVal Then
            MessageBox.Show("20mA Value should be more than 4mA Value: " + mA20Val + "   " + mA4Val + vbCrLf + "Please correct settings and try again!")
            CheckLimits = False
            Exit Function
        End If
    End Function
    ''' <summary>
    ''' True if the selected PV, the 4 mA text or the 20 mA text differs numerically from the
    ''' device's cached AO2 values.
    ''' </summary>
    Private Function LimitsChanged() As Boolean
        LimitsChanged = False
        If Val(ComPorts.allGiDevices(MainForm.CurDevInd).AO2PV) <> cmbFlowAlarmPV.SelectedIndex Then LimitsChanged = True
        If Val(txtAlarmHFL.Text) <> Val(ComPorts.allGiDevices(MainForm.CurDevInd).AO2Value4mA) Then LimitsChanged = True
        If Val(txtAlarmLFL.Text) <> Val(ComPorts.allGiDevices(MainForm.CurDevInd).AO2Value20mA) Then LimitsChanged = True
    End Function
    ''' <summary>
    ''' With EU index 0, the input is treated as a percent, so 25 gives 0.25. Otherwise the input is
    ''' divided by FullScaleFlow times the factor: full scale 200 with factor 1 turns 50 into 0.25.
    ''' A zero divisor yields 0 rather than infinity or NaN.
    ''' </summary>
    Private Function ENGtoPFS(ByVal Eng_Value As String) As Double
        If Val(ComPorts.allGiDevices(MainForm.CurDevInd).VolFlowEUindex) = 0 Then
            Return (Val(Eng_Value) / 100)
        Else
            Dim ConvForFS As Double = Val(ComPorts.allGiDevices(MainForm.CurDevInd).FullScaleFlow) * myDblArray(CInt(Val(ComPorts.allGiDevices(MainForm.CurDevInd).VolFlowEUindex)))
            If ConvForFS = 0 Then
                ENGtoPFS = 0
            Else
                ENGtoPFS = Val(Eng_Value) / ConvForFS
            End If
        End If
    End Function
    ''' <summary>
    ''' Re-queues the same seven reads that the load performs.
    ''' </summary>
    Private Sub ResetValuesButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ResetValuesButton.Click
        UpdateParameters()
    End Sub

    ''' <summary>
    ''' Accepts digits, backspace (8) and '.' (46). '-' is also accepted, but only when Temperature
    ''' (index 3) is selected. Setting Handled drops any other key.
    ''' </summary>
    Private Sub txtAlarmHFL_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtAlarmHFL.KeyPress
        Dim KeyAscii As Integer = Asc(e.KeyChar)
        If cmbFlowAlarmPV.SelectedIndex = 3 Then
            If Not IsNumeric(Chr(KeyAscii)) And KeyAscii <> 8 And KeyAscii <> Asc("-") And KeyAscii <> 46 Then
                KeyAscii = 0
            End If
        Else
            If Not IsNumeric(Chr(KeyAscii)) And KeyAscii <> 8 And KeyAscii <> 46 Then
                KeyAscii = 0
            End If
        End If
        If KeyAscii = 0 Then
            e.Handled = True
        End If
    End Sub
    ''' <summary>
    ''' Applies the same key filter to the 20 mA box.
    ''' </summary>
    Private Sub txtAlarmLFL_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtAlarmLFL.KeyPress
        Dim KeyAscii As Integer = Asc(e.KeyChar)
        If cmbFlowAlarmPV.SelectedIndex = 3 Then
            If Not IsNumeric(Chr(KeyAscii)) And KeyAscii <> 8 And KeyAscii <> Asc("-") And KeyAscii <> 46 Then
                KeyAscii = 0
            End If
        Else
            If Not IsNumeric(Chr(KeyAscii)) And KeyAscii <> 8 And KeyAscii <> 46 Then
                KeyAscii = 0
            End If
        End If
        If KeyAscii = 0 Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Shows the cached unit string for the chosen PV beside both boxes. Disabled and unknown
    ''' indices show blanks.
    ''' </summary>
    Private Sub cmbFlowAlarmPV_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbFlowAlarmPV.SelectedIndexChanged
        Dim tstr As String
        Select Case cmbFlowAlarmPV.SelectedIndex
            Case 0 'Disabled
                tstr = "   "
            Case 1 'Vol Flow
                tstr = ComPorts.allGiDevices(MainForm.CurDevInd).VolFlowUnits
            Case 2 'Mass Flow
                tstr = ComPorts.allGiDevices(MainForm.CurDevInd).MassFlowUnits
            Case 3 'Temperature
                tstr = ComPorts.allGiDevices(MainForm.CurDevInd).TempUnits
            Case 4 'Pressure
                tstr = ComPorts.allGiDevices(MainForm.CurDevInd).PressUnits
            Case Else
                tstr = "   "
        End Select
        lblHFU.Text = tstr
        lblLFU.Text = tstr
    End Sub
End Class
