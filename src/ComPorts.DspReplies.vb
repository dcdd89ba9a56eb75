Partial Public Class ComPorts
#Region "Calibration Interface Related"

    ''' <summary>
    ''' Parses a reply of the form "&lt;prefix&gt;:&lt;value&gt;[,&lt;value&gt;...]". The prefix
    ''' must be "PW" followed by the upper-case form of the sub-command letter in
    ''' myCommandInfo.Arguments(0).
    ''' </summary>
    Friend Function Process_PW_Message(ByVal Reply As String) As Boolean
        Dim DataString As String
        Dim i, N As Integer
        Dim p As Boolean = False
        Dim myText As String
        Dim ErrorDetected As Boolean = False
        Dim AutomaticSampling As Boolean
        Dim TargetLevel As String
        Dim NumOfFields As Integer
        myText = ":"
        AutomaticSampling = False
        ' True when no PWM_DSP_Panel is open. All PWM_DSP_Panel updates below are then skipped,
        ' but the device values are still stored.
        AutomaticSampling = (PWM_DSP_Panel.panelInstance Is Nothing)

        ' The case labels are lower-case letters. For any other letter NumOfFields and N both stay
        ' 0 and no device field is touched.
        Select Case myCommandInfo.Arguments(0) '(0) - Flow(F) NRF Sampling Parameters; (1) - Flow Velocity (V); (2) - Flow Interval (I) (3) - Flow Damping (D)
            Case "f"
                NumOfFields = 3
                'Check for the first field
                i = InStr(Reply, myText)
                If i > 0 Then
                    DataString = Microsoft.VisualBasic.Left(Reply, i - 1)
                    If DataString = "PWF" Then
                        TargetLevel = Mid(Reply, i + 1)
                        ' After the colon, fields are separated by commas. Only the first two
                        ' commas are looked for, so the third field is everything after the second
                        ' comma and keeps any further commas.
                        myText = ","
                        i = InStr(TargetLevel, myText)
                        If i > 0 Then                              'Check if delimeter is present
                            DataString = Microsoft.VisualBasic.Left(TargetLevel, i - 1) '   If yes, then store the first data value    
                            ' The raw text is stored before any range check. The check below only
                            ' runs when the panel is open.
                            allGiDevices(MainForm.CurDevInd).PWM_NRF_NumSampl = DataString
                            ' Panels are refreshed only when the command carried a single
                            ' argument.
                            If myCommandInfo.NumOfArg = 1 Then
                                If Not AutomaticSampling Then
                                    ' Val reads only the leading number and gives 0 for
                                    ' non-numeric text. "abc" therefore fails this 1..32 check,
                                    ' but would pass the 0..32 and 0..99 checks used for other
                                    ' fields.
                                    If (Val(DataString) <= 32 And Val(DataString) >= 1) Then  'It is within Range
                                        ' Assigning a NumericUpDown Value outside its
                                        ' Minimum..Maximum throws ArgumentOutOfRangeException, so
                                        ' these bounds must stay inside the control's limits.
                                        PWM_DSP_Panel.GetInstance().numNRF_SN.Value = Val(DataString)
                                    Else
                                        Console.WriteLine("Value of NRF_NumSamples out of range.")
                                        ' p is still False at every early return, so a rejection
                                        ' returns False. Fields parsed before this point stay
                                        ' stored in allGiDevices; later fields are not read.
                                        Return p
                                    End If
                                End If
                            End If
                            ' Drops the first field and its comma. "8,4,12" becomes "4,12".
                            TargetLevel = Mid(TargetLevel, i + 1)
                            ' N counts the fields accepted so far and is compared with NumOfFields
                            ' at the end.
                            N = N + 1
                            i = InStr(TargetLevel, myText)
                            If i > 0 Then                              'Check if delimeter is present
                                DataString = Microsoft.VisualBasic.Left(TargetLevel, i - 1) '   If yes, then store the first data value    
                                allGiDevices(MainForm.CurDevInd).PWM_NRF_TimeLimit = DataString
                                If myCommandInfo.NumOfArg = 1 Then
                                    If Not AutomaticSampling Then
                                        If (Val(DataString) <= 32 And Val(DataString) >= 0) Then  'It is within Range
                                            PWM_DSP_Panel.GetInstance().numNRF_TL.Value = Val(DataString)
                                        Else
                                            Console.WriteLine("Value of NRF_TimeLimit out of range.")
                                            Return p
                                        End If
                                    End If
                                End If
                                ' The third field is all text after the second comma. "4,12" gives
                                ' "12".
                                DataString = Mid(TargetLevel, i + 1)

                                N = N + 1
                                i = InStr(TargetLevel, myText)
                                ' An empty third field, as in "PWF:8,4,", is treated as missing.
                                If Len(DataString) > 0 Then
                                    allGiDevices(MainForm.CurDevInd).PWM_NRF_ErrorLimit = DataString
                                    If myCommandInfo.NumOfArg = 1 Then
                                        If Not AutomaticSampling Then
                                            ' The upper bound is exclusive here (0..99.x), unlike
                                            ' the inclusive bounds used elsewhere.
                                            If (Val(DataString) < 100 And Val(DataString) >= 0) Then  'It is within Range
                                                ' A text box takes the raw string, so any text that
                                                ' passes Val is shown exactly as received, e.g.
                                                ' "12abc".
                                                PWM_DSP_Panel.GetInstance().txtNRF_EL.Text = DataString
                                            Else
                                                Console.WriteLine("Value of NRF_ErrorLimit out of range.")
                                                Return p
                                            End If
                                        End If
                                    End If
                                    N = N + 1
                                Else
                                    Console.WriteLine("Argument#3 is missing")
                                    Return p
                                End If
                            Else
                                Console.WriteLine("Argument#2 is missing")
                                Return p
                            End If
                        Else
                            Console.WriteLine("Argument#1 is missing")
                            Return p
                        End If
                    Else
                        Console.WriteLine("Command is not: PW,F")
                        Return p
                    End If
                Else
                    Console.WriteLine("Delimiter ':' is missing")
                    Return p
                End If
            Case "v"
                NumOfFields = 1
                'Check for the first field
                i = InStr(Reply, myText)
                If i > 0 Then
                    DataString = Microsoft.VisualBasic.Left(Reply, i - 1)
                    If DataString = "PWV" Then
                        TargetLevel = Mid(Reply, i + 1)
                        If Len(TargetLevel) > 0 Then
                            ' The value becomes a ComboBox SelectedIndex. That index must exist or
                            ' WinForms throws, so ComboBox1 needs at least five items for 0..4.
                            If Val(TargetLevel) >= 0 And Val(TargetLevel) <= 4 Then
                                allGiDevices(MainForm.CurDevInd).PWM_VortexFreqSource = TargetLevel
                                If myCommandInfo.NumOfArg = 1 Then
                                    If Not AutomaticSampling Then
                                        PWM_DSP_Panel.GetInstance().ComboBox1.SelectedIndex = Val(TargetLevel)

                                    End If
                                End If
                                N = N + 1
                            Else
                                Console.WriteLine("Value of PWE Frequency Source is out of range.")
                                Return p
                            End If
                        Else
                            Console.WriteLine("Argument#1 is missing")
                            Return p
                        End If
                    Else
                        Console.WriteLine("Command is not: PW,V")
                        Return p
                    End If
                Else
                    Console.WriteLine("Delimiter ':' is missing")
                    Return p
                End If
            Case "i"
                NumOfFields = 1
                'Check for the first field
                i = InStr(Reply, myText)
                If i > 0 Then
                    DataString = Microsoft.VisualBasic.Left(Reply, i - 1)
                    If DataString = "PWI" Then
                        TargetLevel = Mid(Reply, i + 1)
                        If Len(TargetLevel) > 0 Then
                            ' Accepted range is 500..60000 inclusive. CInt rounds halves to even,
                            ' so "1500.5" shows 1500 and "1501.5" shows 1502.
                            If Val(TargetLevel) >= 500 And Val(TargetLevel) <= 60000 Then
                                allGiDevices(MainForm.CurDevInd).PWM_PulseMeasureInt = TargetLevel
                                If myCommandInfo.NumOfArg = 1 Then
                                    If Not AutomaticSampling Then
                                        PWM_DSP_Panel.GetInstance().numPMInterval.Value = CInt(Val(TargetLevel))
                                    End If
                                End If
                                N = N + 1
                            Else
                                Console.WriteLine("Value of Pulse Interval is out of range.")
                                Return p
                            End If
                        Else
                            Console.WriteLine("Argument#1 is missing")
                            Return p
                        End If
                    Else
                        Console.WriteLine("Command is not: PW,I")
                        Return p
                    End If
                Else
                    Console.WriteLine("Delimiter ':' is missing")
                    Return p
                End If
            Case "d"
                NumOfFields = 1
                'Check for the first field
                i = InStr(Reply, myText)
                If i > 0 Then
                    DataString = Microsoft.VisualBasic.Left(Reply, i - 1)
                    If DataString = "PWD" Then
                        TargetLevel = Mid(Reply, i + 1)
                        If Len(TargetLevel) > 0 Then
                            ' Accepted range is 0..99 inclusive. The stored value keeps the
                            ' original text, while the panel gets the rounded integer.
                            If Val(TargetLevel) >= 0 And Val(TargetLevel) <= 99 Then
                                allGiDevices(MainForm.CurDevInd).PWM_FlowDamping = TargetLevel
                                If myCommandInfo.NumOfArg = 1 Then
                                    If Not AutomaticSampling Then
                                        PWM_DSP_Panel.GetInstance().numFlowDamp.Value = CInt(Val(TargetLevel))
                                    End If
                                End If
                                N = N + 1
                            Else
                                Console.WriteLine("Value of Flow Damping is out of range.")
                                Return p
                            End If
                        Else
                            Console.WriteLine("Argument#1 is missing")
                            Return p
                        End If
                    Else
                        Console.WriteLine("Command is not: PW,D")
                        Return p
                    End If
                Else
                    Console.WriteLine("Delimiter ':' is missing")
                    Return p
                End If
            Case "w"
                NumOfFields = 1
                'Check for the first field
                i = InStr(Reply, myText)
                If i > 0 Then
                    DataString = Microsoft.VisualBasic.Left(Reply, i - 1)
                    If DataString = "PWW" Then
                        TargetLevel = Mid(Reply, i + 1)
                        If Len(TargetLevel) > 0 Then
                            If Val(TargetLevel) >= 0 And Val(TargetLevel) <= 99 Then
                                allGiDevices(MainForm.CurDevInd).PWM_TurbWindow = TargetLevel
                                If myCommandInfo.NumOfArg = 1 Then
                                    If Not AutomaticSampling Then
                                        PWM_DSP_Panel.GetInstance().numTurbWin.Value = CInt(Val(TargetLevel))
                                    End If
                                End If
                                N = N + 1
                            Else
                                Console.WriteLine("Value of Flow Turbulence Window is out of range.")
                                Return p
                            End If
                        Else
                            Console.WriteLine("Argument#1 is missing")
                            Return p
                        End If
                    Else
                        Console.WriteLine("Command is not: PW,W")
                        Return p
                    End If
                Else
                    Console.WriteLine("Delimiter ':' is missing")
                    Return p
                End If

            Case "l"
                NumOfFields = 1
                'Check for the first field
                i = InStr(Reply, myText)
                If i > 0 Then
                    DataString = Microsoft.VisualBasic.Left(Reply, i - 1)
                    If DataString = "PWL" Then
                        TargetLevel = Mid(Reply, i + 1)
                        If Len(TargetLevel) > 0 Then
                            ' Only the exact strings "E" or "D" are accepted. Any other text,
                            ' including padded text, is rejected.
                            If TargetLevel = "E" Or TargetLevel = "D" Then
                                allGiDevices(MainForm.CurDevInd).PWM_FlowLinearizer = TargetLevel
                                If myCommandInfo.NumOfArg = 1 Then
                                    ' LTCalibration is updated whenever the command had a single
                                    ' argument, even when the DSP panel is closed.
                                    If TargetLevel = "E" Then
                                        LTCalibration.RadioButton1.Checked = True
                                    Else
                                        LTCalibration.RadioButton1.Checked = False
                                    End If
                                    If Not AutomaticSampling Then
                                        If TargetLevel = "E" Then
                                            PWM_DSP_Panel.GetInstance().RadioButton1.Checked = True
                                        Else
                                            PWM_DSP_Panel.GetInstance().RadioButton1.Checked = False
                                        End If
                                    End If
                                End If

                                N = N + 1
                            Else
                                Console.WriteLine("Value of Flow Linearizer is out of range.")
                                Return p
                            End If
                        Else
                            Console.WriteLine("Argument#1 is missing")
                            Return p
                        End If
                    Else
                        Console.WriteLine("Command is not: PW,L")
                        Return p
                    End If
                Else
                    Console.WriteLine("Delimiter ':' is missing")
                    Return p
                End If
        End Select

        If N = NumOfFields Then
            p = True
        End If
        Return p
    End Function

    ''' <summary>
    ''' Same reply layout as Process_PW_Message, with prefix "FT" plus the upper-case sub-command
    ''' letter. It updates FFT_DSP_Panel instead.
    ''' </summary>
    Friend Function Process_FT_Message(ByVal Reply As String) As Boolean
        Dim DataString As String
        Dim i, N As Integer
        Dim p As Boolean = False
        Dim myText As String
        Dim ErrorDetected As Boolean = False
        Dim AutomaticSampling As Boolean
        Dim TargetLevel As String
        Dim NumOfFields As Integer
        myText = ":"
        AutomaticSampling = False
        ' True when no FFT_DSP_Panel is open. Device values are still stored, but no panel control
        ' is touched.
        AutomaticSampling = (FFT_DSP_Panel.panelInstance Is Nothing)
        Select Case myCommandInfo.Arguments(0) '(0) - FFT Attenuation(A); (1) - FFT Sample Rate (S); (2) - FFT Trigger Level (T) (3) - FFT Minimum Noize Threshold (N) (4) - Mode (M) (5) - Damping Mode (D)
            Case "a"
                NumOfFields = 2
                'Check for the first field
                i = InStr(Reply, myText)
                If i > 0 Then
                    DataString = Microsoft.VisualBasic.Left(Reply, i - 1)
                    If DataString = "FTA" Then
                        TargetLevel = Mid(Reply, i + 1)
                        ' The attenuation reply has two fields: a mode letter and a target level,
                        ' e.g. "FTA:A,2000".
                        myText = ","
                        i = InStr(TargetLevel, myText)
                        If i > 0 Then                              'Check if delimeter is present
                            DataString = Microsoft.VisualBasic.Left(TargetLevel, i - 1) '   If yes, then store the first data value    
                            ' The mode letter is stored without validation.
                            allGiDevices(MainForm.CurDevInd).FFT_AttMode = DataString
                            If myCommandInfo.NumOfArg = 1 Then
                                If Not AutomaticSampling Then
                                    ' Only "A" maps to Automatic. Any other letter, including an
                                    ' empty first field, shows Manual.
                                    If DataString = "A" Then
                                        FFT_DSP_Panel.GetInstance().ComboBox2.SelectedItem = "Automatic"
                                    Else
                                        FFT_DSP_Panel.GetInstance().ComboBox2.SelectedItem = "Manual"
                                    End If
                                End If
                            End If
                            ' The second field is all text after the first comma.
                            DataString = Mid(TargetLevel, i + 1)
                            N = N + 1
                            If Len(DataString) > 0 Then
                                allGiDevices(MainForm.CurDevInd).FFT_TargetLevel = DataString
                                If myCommandInfo.NumOfArg = 1 Then
                                    If Not AutomaticSampling Then
                                        ' Accepted range is 0..4095 inclusive. Out-of-range values
                                        ' are still stored above, because storing comes before the
                                        ' panel check.
                                        If (Val(DataString) <= 4095 And Val(DataString) >= 0) Then  'It is within Range
                                            FFT_DSP_Panel.GetInstance().numFFT_TL.Value = Val(DataString)
                                        Else
                                            Console.WriteLine("Value of FFT Target Level out of range.")
                                            Return p
                                        End If
                                    End If
                                End If
                                N = N + 1
                            Else
                                Console.WriteLine("Argument#2 is missing")
                                Return p
                            End If
                        Else
                            Console.WriteLine("Argument#1 is missing")
                            Return p
                        End If
                    Else
                        Console.WriteLine("Command is not: FT,A")
                        Return p
                    End If
                Else
                    Console.WriteLine("Delimiter ':' is missing")
                    Return p
                End If
            Case "s"
                NumOfFields = 2
                'Check for the first field
                i = InStr(Reply, myText)
                If i > 0 Then
                    DataString = Microsoft.VisualBasic.Left(Reply, i - 1)
                    If DataString = "FTS" Then
                        TargetLevel = Mid(Reply, i + 1)
                        ' The reply shape depends on the request. With a single argument it is
                        ' "<index>,<text>", e.g. "FTS:3,abc". With more arguments it is just the
                        ' index.
                        If myCommandInfo.NumOfArg = 1 Then           'If we request for just the FFT sample rate
                            myText = ","
                            i = InStr(TargetLevel, myText)
                            If i > 0 Then                              'Check if delimeter is present
                                DataString = Microsoft.VisualBasic.Left(TargetLevel, i - 1) '   If yes, then store the first data value
                                ' The index is validated before it is stored, unlike the
                                ' attenuation fields.
                                If Val(DataString) >= 0 And Val(DataString) <= 5 Then
                                    allGiDevices(MainForm.CurDevInd).FFT_SampleRate = DataString
                                    If myCommandInfo.NumOfArg = 1 Then
                                        If Not AutomaticSampling Then
                                            ' ComboBox1 needs at least six items so that indexes
                                            ' 0..5 are valid.
                                            FFT_DSP_Panel.GetInstance().ComboBox1.SelectedIndex = Val(DataString)
                                        End If
                                    End If
                                    N = N + 1
                                    ' The second field is only shown in lblSR and is never stored
                                    ' in allGiDevices.
                                    DataString = Mid(TargetLevel, i + 1)
                                    If Len(DataString) > 0 Then
                                        If Not AutomaticSampling Then
                                            FFT_DSP_Panel.GetInstance().lblSR.Text = DataString
                                        End If
                                        N = N + 1
                                    Else
                                        Console.WriteLine("Data Field #2 is missing")
                                        Return p
                                    End If
                                Else
                                    Console.WriteLine("Value of FFT Sample Rate is out of range.")
                                    Return p
                                End If
                            Else
                                Console.WriteLine("Argument#1 is missing")
                                Return p
                            End If
                        Else  'If we request for all FFT parameters'  we will get data with no delimeter just the sample rate value
                            NumOfFields = 1
                            ' Val ignores trailing text, so "FTS:3,abc" received in this branch
                            ' passes as 3, and the whole string "3,abc" is stored.
                            If Val(TargetLevel) >= 0 And Val(TargetLevel) <= 5 Then
                                allGiDevices(MainForm.CurDevInd).FFT_SampleRate = TargetLevel
                                N = N + 1
                            Else
                                Console.WriteLine("Value of FFT Sample Rate is out of range.")
                                Return p
                            End If
                        End If
                    Else
                        Console.WriteLine("Command is not: FT,S")
                        Return p
                    End If
                Else
                    Console.WriteLine("Delimiter ':' is missing")
                    Return p
                End If

            Case "t"
                NumOfFields = 1
                'Check for the first field
                i = InStr(Reply, myText)
                If i > 0 Then
                    DataString = Microsoft.VisualBasic.Left(Reply, i - 1)
                    If DataString = "FTT" Then
                        TargetLevel = Mid(Reply, i + 1)
                        If Len(TargetLevel) > 0 Then
                            ' Accepted range is 0..4095 inclusive. The panel gets the value
                            ' rounded by CInt.
                            If Val(TargetLevel) >= 0 And Val(TargetLevel) <= 4095 Then
                                allGiDevices(MainForm.CurDevInd).FFT_TriggerLevel = TargetLevel
                                If myCommandInfo.NumOfArg = 1 Then
                                    If Not AutomaticSampling Then
                                        FFT_DSP_Panel.GetInstance().numFFTtrigLevel.Value = CInt(Val(TargetLevel))
                                    End If
                                End If
                                N = N + 1
                            Else
                                Console.WriteLine("Value of FFT Trigger Level is out of range.")
                                Return p
                            End If
                        Else
                            Console.WriteLine("Argument#1 is missing")
                            Return p
                        End If
                    Else
                        Console.WriteLine("Command is not: FT,T")
                        Return p
                    End If
                Else
                    Console.WriteLine("Delimiter ':' is missing")
                    Return p
                End If

            Case "n"
                NumOfFields = 1
                'Check for the first field
                i = InStr(Reply, myText)
                If i > 0 Then
                    DataString = Microsoft.VisualBasic.Left(Reply, i - 1)
                    If DataString = "FTN" Then
                        TargetLevel = Mid(Reply, i + 1)
                        If Len(TargetLevel) > 0 Then
                            ' Same 0..4095 bounds as the trigger level. The value is stored under
                            ' FFT_NoizeThresh.
                            If Val(TargetLevel) >= 0 And Val(TargetLevel) <= 4095 Then
                                allGiDevices(MainForm.CurDevInd).FFT_NoizeThresh = TargetLevel
                                If myCommandInfo.NumOfArg = 1 Then
                                    If Not AutomaticSampling Then
                                        FFT_DSP_Panel.GetInstance().numFFT_MNT.Value = CInt(Val(TargetLevel))
                                    End If
                                End If
                                N = N + 1
                            Else
                                Console.WriteLine("Value of FFT Minimum Noize Threshold is out of range.")
                                Return p
                            End If
                        Else
                            Console.WriteLine("Argument#1 is missing")
                            Return p
                        End If
                    Else
                        Console.WriteLine("Command is not: FT,N")
                        Return p
                    End If
                Else
                    Console.WriteLine("Delimiter ':' is missing")
                    Return p
                End If


            Case "m"
                NumOfFields = 1
                'Check for the first field
                i = InStr(Reply, myText)
                If i > 0 Then
                    DataString = Microsoft.VisualBasic.Left(Reply, i - 1)
                    If DataString = "FTM" Then
                        TargetLevel = Mid(Reply, i + 1)
                        If Len(TargetLevel) > 0 Then
                            ' Only the exact strings "E" or "D" are accepted. "E" checks
                            ' RadioButton1 and "D" unchecks it.
                            If TargetLevel = "E" Or TargetLevel = "D" Then
                                allGiDevices(MainForm.CurDevInd).FFT_Mode = TargetLevel
                                If myCommandInfo.NumOfArg = 1 Then
                                    If Not AutomaticSampling Then
                                        If TargetLevel = "E" Then
                                            FFT_DSP_Panel.GetInstance().RadioButton1.Checked = True
                                        Else
                                            FFT_DSP_Panel.GetInstance().RadioButton1.Checked = False
                                        End If
                                    End If
                                End If
                                N = N + 1
                            Else
                                Console.WriteLine("Value of FFT Mode is out of range.")
                                Return p
                            End If
                        Else
                            Console.WriteLine("Argument#1 is missing")
                            Return p
                        End If
                    Else
                        Console.WriteLine("Command is not: FT,M")
                        Return p
                    End If
                Else
                    Console.WriteLine("Delimiter ':' is missing")
                    Return p
                End If

            Case "d"
                NumOfFields = 1
                'Check for the first field
                i = InStr(Reply, myText)
                If i > 0 Then
                    DataString = Microsoft.VisualBasic.Left(Reply, i - 1)
                    If DataString = "FTD" Then
                        TargetLevel = Mid(Reply, i + 1)
                        If Len(TargetLevel) > 0 Then
                            ' Same E/D rule as the FFT mode, but it drives RadioButton4 and
                            ' FFT_DampingMode.
                            If TargetLevel = "E" Or TargetLevel = "D" Then
                                allGiDevices(MainForm.CurDevInd).FFT_DampingMode = TargetLevel
                                If myCommandInfo.NumOfArg = 1 Then
                                    If Not AutomaticSampling Then
                                        If TargetLevel = "E" Then
                                            FFT_DSP_Panel.GetInstance().RadioButton4.Checked = True
                                        Else
                                            FFT_DSP_Panel.GetInstance().RadioButton4.Checked = False
                                        End If
                                    End If
                                End If
                                N = N + 1
                            Else
                                Console.WriteLine("Value of FFT Damping Mode is out of range.")
                                Return p
                            End If
                        Else
                            Console.WriteLine("Argument#1 is missing")
                            Return p
                        End If
                    Else
                        Console.WriteLine("Command is not: FT,D")
                        Return p
                    End If
                Else
                    Console.WriteLine("Delimiter ':' is missing")
                    Return p
                End If

        End Select

        If N = NumOfFields Then
            p = True
        End If
        Return p
    End Function

#End Region

End Class
