' Parses text replies from the device to PW and FT requests and records the values for the current
' device. Each function reads the sub-command letter from myCommandInfo.Arguments(0), so
' myCommandInfo must describe the request that produced Reply before the call. Each function then
' checks that Reply starts with the matching echoed prefix and a colon, and splits the data fields
' after it. Every accepted field is stored as raw text in allGiDevices(MainForm.CurDevInd). When
' exactly one argument was sent and the matching DSP panel instance exists, the value is also
' copied into that panel's controls. A counter of accepted fields must equal the expected field
' count for True; any malformed or rejected field logs a console message and returns False.
Partial Public Class ComPorts
#Region "Calibration Interface Related"

    ''' <summary>
    ''' Handles PW replies in the forms "PWF:a,b,c" for f and "PWx:value" for the single-value
    ''' letters. Values go into allGiDevices as the received strings, not as numbers.
    ''' </summary>
    Friend Function Process_PW_Message(ByVal Reply As String) As Boolean
        Dim DataString As String
        Dim i, N As Integer
        Dim Result As Boolean = False
        Dim Delimiter As String
        Dim panelNotLoaded As Boolean
        Dim Remainder As String
        Dim NumOfFields As Integer
        ' The colon separates the echoed command prefix from the data. The f branch later switches
        ' Delimiter to a comma to split its three values.
        Delimiter = ":"
        panelNotLoaded = False
        ' Evaluated once per call. When no panel instance exists, only allGiDevices is updated,
        ' and the range checks guarded by this flag in the f branch are skipped.
        panelNotLoaded = (PWM_DSP_Panel.panelInstance Is Nothing)

        ' Arguments(0) selects which reply shape to expect and how many fields must be accepted.
        ' An argument matching none of these cases leaves N and NumOfFields both at zero, so the
        ' final comparison returns True without reading Reply.
        Select Case myCommandInfo.Arguments(0) '(0) - Flow(F) NRF Sampling Parameters; (1) - Flow Velocity (V); (2) - Flow Interval (I) (3) - Flow Damping (D)
            Case "f"
                ' The f reply carries three comma-separated values after "PWF:", and all three
                ' must be accepted.
                NumOfFields = 3
                'Check for the first field
                i = InStr(Reply, Delimiter)
                If i > 0 Then
                    DataString = Microsoft.VisualBasic.Left(Reply, i - 1)
                    If DataString = "PWF" Then
                        Remainder = Mid(Reply, i + 1)
                        Delimiter = ","
                        i = InStr(Remainder, Delimiter)
                        If i > 0 Then                              'Check if delimeter is present
                            DataString = Microsoft.VisualBasic.Left(Remainder, i - 1) '   If yes, then store the first data value    
                            ' The value is stored before any range test. The tests below run only
                            ' for a one-argument request with the panel open, so otherwise any
                            ' text, even non-numeric text, is kept and counted.
                            allGiDevices(MainForm.CurDevInd).PWM_NRF_NumSampl = DataString
                            If myCommandInfo.NumOfArg = 1 Then
                                If Not panelNotLoaded Then
                                    ' Val returns 0 for non-numeric text, which fails the lower
                                    ' bound of 1 and rejects the reply.
                                    If (Val(DataString) <= 32 And Val(DataString) >= 1) Then  'It is within Range
                                        PWM_DSP_Panel.GetInstance().numNRF_SN.Value = Val(DataString)
                                    Else
                                        Console.WriteLine("Value of NRF_NumSamples out of range.")
                                        ' Result is still False at every early return, so a rejection
                                        ' returns False. Fields parsed before this point stay
                                        ' stored in allGiDevices; later fields are not read.
                                        Return Result
                                    End If
                                End If
                            End If
                            ' Drops the first value and its comma, so "16,8,5" becomes "8,5" for
                            ' the next split.
                            Remainder = Mid(Remainder, i + 1)
                            ' N counts accepted fields; only when it reaches NumOfFields does the
                            ' function return True.
                            N = N + 1
                            i = InStr(Remainder, Delimiter)
                            If i > 0 Then                              'Check if delimeter is present
                                DataString = Microsoft.VisualBasic.Left(Remainder, i - 1) '   If yes, then store the first data value    
                                ' As with the first value, this is stored unconditionally; the 0
                                ' to 32 inclusive check below applies only with one argument and a
                                ' loaded panel.
                                allGiDevices(MainForm.CurDevInd).PWM_NRF_TimeLimit = DataString
                                If myCommandInfo.NumOfArg = 1 Then
                                    If Not panelNotLoaded Then
                                        If (Val(DataString) <= 32 And Val(DataString) >= 0) Then  'It is within Range
                                            PWM_DSP_Panel.GetInstance().numNRF_TL.Value = Val(DataString)
                                        Else
                                            Console.WriteLine("Value of NRF_TimeLimit out of range.")
                                            Return Result
                                        End If
                                    End If
                                End If
                                ' The third value is everything after the second comma. "8,5"
                                ' yields "5", but a reply with extra commas puts all trailing
                                ' text, such as "5,9", into this one field.
                                DataString = Mid(Remainder, i + 1)

                                N = N + 1
                                i = InStr(Remainder, Delimiter)
                                ' A trailing comma with nothing after it, as in "PWF:16,8,",
                                ' leaves an empty third field and the reply is rejected.
                                If Len(DataString) > 0 Then
                                    allGiDevices(MainForm.CurDevInd).PWM_NRF_ErrorLimit = DataString
                                    If myCommandInfo.NumOfArg = 1 Then
                                        If Not panelNotLoaded Then
                                            ' The upper bound is exclusive here, so 99 passes and
                                            ' 100 fails, unlike the inclusive bounds of the other
                                            ' two values.
                                            If (Val(DataString) < 100 And Val(DataString) >= 0) Then  'It is within Range
                                                ' The text box receives the raw received string
                                                ' rather than the Val result, so "05" is shown as
                                                ' "05".
                                                PWM_DSP_Panel.GetInstance().txtNRF_EL.Text = DataString
                                            Else
                                                Console.WriteLine("Value of NRF_ErrorLimit out of range.")
                                                Return Result
                                            End If
                                        End If
                                    End If
                                    N = N + 1
                                Else
                                    Console.WriteLine("Argument#3 is missing")
                                    Return Result
                                End If
                            Else
                                Console.WriteLine("Argument#2 is missing")
                                Return Result
                            End If
                        Else
                            Console.WriteLine("Argument#1 is missing")
                            Return Result
                        End If
                    Else
                        Console.WriteLine("Command is not: PW,F")
                        Return Result
                    End If
                Else
                    Console.WriteLine("Delimiter ':' is missing")
                    Return Result
                End If
            Case "v"
                ' Single-value replies take everything after the colon as the one value, with no
                ' comma split.
                NumOfFields = 1
                'Check for the first field
                i = InStr(Reply, Delimiter)
                If i > 0 Then
                    DataString = Microsoft.VisualBasic.Left(Reply, i - 1)
                    If DataString = "PWV" Then
                        Remainder = Mid(Reply, i + 1)
                        If Len(Remainder) > 0 Then
                            ' Unlike the f branch, this range is checked before storing and
                            ' regardless of panel state, so an out-of-range value is never stored.
                            ' The accepted value 0 to 4 is then used directly as the combo box
                            ' index.
                            If Val(Remainder) >= 0 And Val(Remainder) <= 4 Then
                                allGiDevices(MainForm.CurDevInd).PWM_VortexFreqSource = Remainder
                                If myCommandInfo.NumOfArg = 1 Then
                                    If Not panelNotLoaded Then
                                        PWM_DSP_Panel.GetInstance().ComboBox1.SelectedIndex = Val(Remainder)

                                    End If
                                End If
                                N = N + 1
                            Else
                                Console.WriteLine("Value of PWE Frequency Source is out of range.")
                                Return Result
                            End If
                        Else
                            Console.WriteLine("Argument#1 is missing")
                            Return Result
                        End If
                    Else
                        Console.WriteLine("Command is not: PW,V")
                        Return Result
                    End If
                Else
                    Console.WriteLine("Delimiter ':' is missing")
                    Return Result
                End If
            Case "i"
                NumOfFields = 1
                'Check for the first field
                i = InStr(Reply, Delimiter)
                If i > 0 Then
                    DataString = Microsoft.VisualBasic.Left(Reply, i - 1)
                    If DataString = "PWI" Then
                        Remainder = Mid(Reply, i + 1)
                        If Len(Remainder) > 0 Then
                            ' The accepted range is 500 to 60000 inclusive. For "PWI:1000", "1000"
                            ' is stored as text and CInt(Val) gives 1000 for the numeric control.
                            If Val(Remainder) >= 500 And Val(Remainder) <= 60000 Then
                                allGiDevices(MainForm.CurDevInd).PWM_PulseMeasureInt = Remainder
                                If myCommandInfo.NumOfArg = 1 Then
                                    If Not panelNotLoaded Then
                                        PWM_DSP_Panel.GetInstance().numPMInterval.Value = CInt(Val(Remainder))
                                    End If
                                End If
                                N = N + 1
                            Else
                                Console.WriteLine("Value of Pulse Interval is out of range.")
                                Return Result
                            End If
                        Else
                            Console.WriteLine("Argument#1 is missing")
                            Return Result
                        End If
                    Else
                        Console.WriteLine("Command is not: PW,I")
                        Return Result
                    End If
                Else
                    Console.WriteLine("Delimiter ':' is missing")
                    Return Result
                End If
            Case "d"
                NumOfFields = 1
                'Check for the first field
                i = InStr(Reply, Delimiter)
                If i > 0 Then
                    DataString = Microsoft.VisualBasic.Left(Reply, i - 1)
                    If DataString = "PWD" Then
                        Remainder = Mid(Reply, i + 1)
                        If Len(Remainder) > 0 Then
                            ' The accepted range is 0 to 99 inclusive, checked before storing, so
                            ' an out-of-range reply changes nothing.
                            If Val(Remainder) >= 0 And Val(Remainder) <= 99 Then
                                allGiDevices(MainForm.CurDevInd).PWM_FlowDamping = Remainder
                                If myCommandInfo.NumOfArg = 1 Then
                                    If Not panelNotLoaded Then
                                        PWM_DSP_Panel.GetInstance().numFlowDamp.Value = CInt(Val(Remainder))
                                    End If
                                End If
                                N = N + 1
                            Else
                                Console.WriteLine("Value of Flow Damping is out of range.")
                                Return Result
                            End If
                        Else
                            Console.WriteLine("Argument#1 is missing")
                            Return Result
                        End If
                    Else
                        Console.WriteLine("Command is not: PW,D")
                        Return Result
                    End If
                Else
                    Console.WriteLine("Delimiter ':' is missing")
                    Return Result
                End If
            Case "w"
                NumOfFields = 1
                'Check for the first field
                i = InStr(Reply, Delimiter)
                If i > 0 Then
                    DataString = Microsoft.VisualBasic.Left(Reply, i - 1)
                    If DataString = "PWW" Then
                        Remainder = Mid(Reply, i + 1)
                        If Len(Remainder) > 0 Then
                            ' Same 0 to 99 inclusive gate as the d branch, applied before the
                            ' value is stored.
                            If Val(Remainder) >= 0 And Val(Remainder) <= 99 Then
                                allGiDevices(MainForm.CurDevInd).PWM_TurbWindow = Remainder
                                If myCommandInfo.NumOfArg = 1 Then
                                    If Not panelNotLoaded Then
                                        PWM_DSP_Panel.GetInstance().numTurbWin.Value = CInt(Val(Remainder))
                                    End If
                                End If
                                N = N + 1
                            Else
                                Console.WriteLine("Value of Flow Turbulence Window is out of range.")
                                Return Result
                            End If
                        Else
                            Console.WriteLine("Argument#1 is missing")
                            Return Result
                        End If
                    Else
                        Console.WriteLine("Command is not: PW,W")
                        Return Result
                    End If
                Else
                    Console.WriteLine("Delimiter ':' is missing")
                    Return Result
                End If

            Case "l"
                NumOfFields = 1
                'Check for the first field
                i = InStr(Reply, Delimiter)
                If i > 0 Then
                    DataString = Microsoft.VisualBasic.Left(Reply, i - 1)
                    If DataString = "PWL" Then
                        Remainder = Mid(Reply, i + 1)
                        If Len(Remainder) > 0 Then
                            ' Only the single letters E or D are accepted; any longer text, such
                            ' as "E " with a trailing space, is rejected and nothing is stored.
                            If Remainder = "E" Or Remainder = "D" Then
                                allGiDevices(MainForm.CurDevInd).PWM_FlowLinearizer = Remainder
                                If myCommandInfo.NumOfArg = 1 Then
                                    ' The LTCalibration radio button is set for every one-argument
                                    ' request, whether or not the DSP panel is loaded; E checks it
                                    ' and D clears it.
                                    If Remainder = "E" Then
                                        LTCalibration.RadioButton1.Checked = True
                                    Else
                                        LTCalibration.RadioButton1.Checked = False
                                    End If
                                    If Not panelNotLoaded Then
                                        If Remainder = "E" Then
                                            PWM_DSP_Panel.GetInstance().RadioButton1.Checked = True
                                        Else
                                            PWM_DSP_Panel.GetInstance().RadioButton1.Checked = False
                                        End If
                                    End If
                                End If

                                N = N + 1
                            Else
                                Console.WriteLine("Value of Flow Linearizer is out of range.")
                                Return Result
                            End If
                        Else
                            Console.WriteLine("Argument#1 is missing")
                            Return Result
                        End If
                    Else
                        Console.WriteLine("Command is not: PW,L")
                        Return Result
                    End If
                Else
                    Console.WriteLine("Delimiter ':' is missing")
                    Return Result
                End If
        End Select

        ' Every branch that completes increments N once per accepted field, so equality means the
        ' whole reply was consumed as expected. Early returns never reach this point.
        If N = NumOfFields Then
            Result = True
        End If
        Return Result
    End Function

    ''' <summary>
    ''' Handles FT replies with the same prefix-colon-fields pattern. It updates FFT_DSP_Panel and
    ''' the FFT fields of allGiDevices. Here the d letter selects a different field than in the PW
    ''' handler.
    ''' </summary>
    Friend Function Process_FT_Message(ByVal Reply As String) As Boolean
        Dim DataString As String
        Dim i, N As Integer
        Dim Result As Boolean = False
        Dim Delimiter As String
        Dim panelNotLoaded As Boolean
        Dim Remainder As String
        Dim NumOfFields As Integer
        Delimiter = ":"
        panelNotLoaded = False
        ' Evaluated once. A missing panel instance means only allGiDevices is updated and the
        ' panel-guarded range check in the a branch is skipped.
        panelNotLoaded = (FFT_DSP_Panel.panelInstance Is Nothing)
        ' As in the PW handler, a letter matching no case leaves N and NumOfFields at zero and the
        ' function returns True.
        Select Case myCommandInfo.Arguments(0) '(0) - FFT Attenuation(A); (1) - FFT Sample Rate (S); (2) - FFT Trigger Level (T) (3) - FFT Minimum Noize Threshold (N) (4) - Mode (M) (5) - Damping Mode (D)
            Case "a"
                ' Expects "FTA:mode,level". For example, "FTA:A,2000" gives mode "A" and level
                ' "2000", and both must be present.
                NumOfFields = 2
                'Check for the first field
                i = InStr(Reply, Delimiter)
                If i > 0 Then
                    DataString = Microsoft.VisualBasic.Left(Reply, i - 1)
                    If DataString = "FTA" Then
                        Remainder = Mid(Reply, i + 1)
                        Delimiter = ","
                        i = InStr(Remainder, Delimiter)
                        If i > 0 Then                              'Check if delimeter is present
                            DataString = Microsoft.VisualBasic.Left(Remainder, i - 1) '   If yes, then store the first data value    
                            ' The mode is stored without validation. On the panel, "A" selects
                            ' "Automatic" and any other text selects "Manual".
                            allGiDevices(MainForm.CurDevInd).FFT_AttMode = DataString
                            If myCommandInfo.NumOfArg = 1 Then
                                If Not panelNotLoaded Then
                                    If DataString = "A" Then
                                        FFT_DSP_Panel.GetInstance().ComboBox2.SelectedItem = "Automatic"
                                    Else
                                        FFT_DSP_Panel.GetInstance().ComboBox2.SelectedItem = "Manual"
                                    End If
                                End If
                            End If
                            ' The second value is all text after the first comma, with no further
                            ' splitting.
                            DataString = Mid(Remainder, i + 1)
                            N = N + 1
                            If Len(DataString) > 0 Then
                                allGiDevices(MainForm.CurDevInd).FFT_TargetLevel = DataString
                                If myCommandInfo.NumOfArg = 1 Then
                                    If Not panelNotLoaded Then
                                        ' The 0 to 4095 inclusive check applies only for a
                                        ' one-argument request with the panel loaded; otherwise
                                        ' any text is stored and counted.
                                        If (Val(DataString) <= 4095 And Val(DataString) >= 0) Then  'It is within Range
                                            FFT_DSP_Panel.GetInstance().numFFT_TL.Value = Val(DataString)
                                        Else
                                            Console.WriteLine("Value of FFT Target Level out of range.")
                                            Return Result
                                        End If
                                    End If
                                End If
                                N = N + 1
                            Else
                                Console.WriteLine("Argument#2 is missing")
                                Return Result
                            End If
                        Else
                            Console.WriteLine("Argument#1 is missing")
                            Return Result
                        End If
                    Else
                        Console.WriteLine("Command is not: FT,A")
                        Return Result
                    End If
                Else
                    Console.WriteLine("Delimiter ':' is missing")
                    Return Result
                End If
            Case "s"
                NumOfFields = 2
                'Check for the first field
                i = InStr(Reply, Delimiter)
                If i > 0 Then
                    DataString = Microsoft.VisualBasic.Left(Reply, i - 1)
                    If DataString = "FTS" Then
                        Remainder = Mid(Reply, i + 1)
                        ' The reply shape depends on the request. One argument gives
                        ' "FTS:index,text" with two fields, while any other count gives only the
                        ' index after the colon.
                        If myCommandInfo.NumOfArg = 1 Then           'If we request for just the FFT sample rate
                            Delimiter = ","
                            i = InStr(Remainder, Delimiter)
                            If i > 0 Then                              'Check if delimeter is present
                                DataString = Microsoft.VisualBasic.Left(Remainder, i - 1) '   If yes, then store the first data value
                                ' The index must be 0 to 5 inclusive before it is stored, and it
                                ' is then used directly as the ComboBox1 index.
                                If Val(DataString) >= 0 And Val(DataString) <= 5 Then
                                    allGiDevices(MainForm.CurDevInd).FFT_SampleRate = DataString
                                    ' This condition is always true here, because the enclosing
                                    ' branch already requires NumOfArg = 1.
                                    If myCommandInfo.NumOfArg = 1 Then
                                        If Not panelNotLoaded Then
                                            FFT_DSP_Panel.GetInstance().ComboBox1.SelectedIndex = Val(DataString)
                                        End If
                                    End If
                                    N = N + 1
                                    ' The second field is shown on lblSR but not stored in
                                    ' allGiDevices. For "FTS:2,abc", the index is "2" and the
                                    ' label shows "abc".
                                    DataString = Mid(Remainder, i + 1)
                                    If Len(DataString) > 0 Then
                                        If Not panelNotLoaded Then
                                            FFT_DSP_Panel.GetInstance().lblSR.Text = DataString
                                        End If
                                        N = N + 1
                                    Else
                                        Console.WriteLine("Data Field #2 is missing")
                                        Return Result
                                    End If
                                Else
                                    Console.WriteLine("Value of FFT Sample Rate is out of range.")
                                    Return Result
                                End If
                            Else
                                Console.WriteLine("Argument#1 is missing")
                                Return Result
                            End If
                        Else  'If we request for all FFT parameters'  we will get data with no delimeter just the sample rate value
                            ' The expected count drops to 1 because this reply shape carries only
                            ' the index.
                            NumOfFields = 1
                            ' There is no empty-value test here. Val("") is 0, which is in range,
                            ' so a reply of "FTS:" stores an empty string and returns True.
                            If Val(Remainder) >= 0 And Val(Remainder) <= 5 Then
                                allGiDevices(MainForm.CurDevInd).FFT_SampleRate = Remainder
                                N = N + 1
                            Else
                                Console.WriteLine("Value of FFT Sample Rate is out of range.")
                                Return Result
                            End If
                        End If
                    Else
                        Console.WriteLine("Command is not: FT,S")
                        Return Result
                    End If
                Else
                    Console.WriteLine("Delimiter ':' is missing")
                    Return Result
                End If

            Case "t"
                NumOfFields = 1
                'Check for the first field
                i = InStr(Reply, Delimiter)
                If i > 0 Then
                    DataString = Microsoft.VisualBasic.Left(Reply, i - 1)
                    If DataString = "FTT" Then
                        Remainder = Mid(Reply, i + 1)
                        If Len(Remainder) > 0 Then
                            ' The accepted range is 0 to 4095 inclusive, checked before storing
                            ' and independent of panel state.
                            If Val(Remainder) >= 0 And Val(Remainder) <= 4095 Then
                                allGiDevices(MainForm.CurDevInd).FFT_TriggerLevel = Remainder
                                If myCommandInfo.NumOfArg = 1 Then
                                    If Not panelNotLoaded Then
                                        FFT_DSP_Panel.GetInstance().numFFTtrigLevel.Value = CInt(Val(Remainder))
                                    End If
                                End If
                                N = N + 1
                            Else
                                Console.WriteLine("Value of FFT Trigger Level is out of range.")
                                Return Result
                            End If
                        Else
                            Console.WriteLine("Argument#1 is missing")
                            Return Result
                        End If
                    Else
                        Console.WriteLine("Command is not: FT,T")
                        Return Result
                    End If
                Else
                    Console.WriteLine("Delimiter ':' is missing")
                    Return Result
                End If

            Case "n"
                NumOfFields = 1
                'Check for the first field
                i = InStr(Reply, Delimiter)
                If i > 0 Then
                    DataString = Microsoft.VisualBasic.Left(Reply, i - 1)
                    If DataString = "FTN" Then
                        Remainder = Mid(Reply, i + 1)
                        If Len(Remainder) > 0 Then
                            ' Same 0 to 4095 inclusive gate as the t branch; a rejected value
                            ' leaves the stored setting unchanged.
                            If Val(Remainder) >= 0 And Val(Remainder) <= 4095 Then
                                allGiDevices(MainForm.CurDevInd).FFT_NoizeThresh = Remainder
                                If myCommandInfo.NumOfArg = 1 Then
                                    If Not panelNotLoaded Then
                                        FFT_DSP_Panel.GetInstance().numFFT_MNT.Value = CInt(Val(Remainder))
                                    End If
                                End If
                                N = N + 1
                            Else
                                Console.WriteLine("Value of FFT Minimum Noize Threshold is out of range.")
                                Return Result
                            End If
                        Else
                            Console.WriteLine("Argument#1 is missing")
                            Return Result
                        End If
                    Else
                        Console.WriteLine("Command is not: FT,N")
                        Return Result
                    End If
                Else
                    Console.WriteLine("Delimiter ':' is missing")
                    Return Result
                End If


            Case "m"
                NumOfFields = 1
                'Check for the first field
                i = InStr(Reply, Delimiter)
                If i > 0 Then
                    DataString = Microsoft.VisualBasic.Left(Reply, i - 1)
                    If DataString = "FTM" Then
                        Remainder = Mid(Reply, i + 1)
                        If Len(Remainder) > 0 Then
                            ' Only "E" or "D" is accepted. E checks RadioButton1 and D clears it.
                            If Remainder = "E" Or Remainder = "D" Then
                                allGiDevices(MainForm.CurDevInd).FFT_Mode = Remainder
                                If myCommandInfo.NumOfArg = 1 Then
                                    If Not panelNotLoaded Then
                                        If Remainder = "E" Then
                                            FFT_DSP_Panel.GetInstance().RadioButton1.Checked = True
                                        Else
                                            FFT_DSP_Panel.GetInstance().RadioButton1.Checked = False
                                        End If
                                    End If
                                End If
                                N = N + 1
                            Else
                                Console.WriteLine("Value of FFT Mode is out of range.")
                                Return Result
                            End If
                        Else
                            Console.WriteLine("Argument#1 is missing")
                            Return Result
                        End If
                    Else
                        Console.WriteLine("Command is not: FT,M")
                        Return Result
                    End If
                Else
                    Console.WriteLine("Delimiter ':' is missing")
                    Return Result
                End If

            Case "d"
                NumOfFields = 1
                'Check for the first field
                i = InStr(Reply, Delimiter)
                If i > 0 Then
                    DataString = Microsoft.VisualBasic.Left(Reply, i - 1)
                    If DataString = "FTD" Then
                        Remainder = Mid(Reply, i + 1)
                        If Len(Remainder) > 0 Then
                            ' Same E/D rule, but it drives FFT_DampingMode and RadioButton4, not
                            ' the mode button.
                            If Remainder = "E" Or Remainder = "D" Then
                                allGiDevices(MainForm.CurDevInd).FFT_DampingMode = Remainder
                                If myCommandInfo.NumOfArg = 1 Then
                                    If Not panelNotLoaded Then
                                        If Remainder = "E" Then
                                            FFT_DSP_Panel.GetInstance().RadioButton4.Checked = True
                                        Else
                                            FFT_DSP_Panel.GetInstance().RadioButton4.Checked = False
                                        End If
                                    End If
                                End If
                                N = N + 1
                            Else
                                Console.WriteLine("Value of FFT Damping Mode is out of range.")
                                Return Result
                            End If
                        Else
                            Console.WriteLine("Argument#1 is missing")
                            Return Result
                        End If
                    Else
                        Console.WriteLine("Command is not: FT,D")
                        Return Result
                    End If
                Else
                    Console.WriteLine("Delimiter ':' is missing")
                    Return Result
                End If

        End Select

        ' Reaching the expected count means every field of the selected reply shape was accepted,
        ' including the reduced count of 1 set by the s branch.
        If N = NumOfFields Then
            Result = True
        End If
        Return Result
    End Function

#End Region

End Class
