' Parses replies to the pulse-output (P), analog-output (AO) and digital option-output (O)
' commands and copies their fields into the current device record,
' allGiDevices(MainForm.CurDevInd). Each Process_ function reads the command that was sent from
' myCommandInfo, so myCommandInfo must still describe the command that produced the reply when the
' function is called. A reply is split at its first colon into a prefix that must match the
' command and a data part, which is then walked comma by comma. When the matching panel window
' exists, the same values are also pushed into its controls; otherwise only the device record
' changes. A function returns True only when the number of fields it accepted equals the count
' that command expects, and PFStoENG converts analog-output limits for the volumetric flow
' variable.
Partial Public Class ComPorts
#Region "Structures and Enums"


#End Region


#Region "Constants"

#End Region

#Region "Variables"

#End Region


#Region "Commands Processing"

    'Return True if reply message processed by Rules.
    'Return False if message not processed by Rules.
    Friend Function Process_P_Message(ByVal Reply As String) As Boolean

        Dim Value As String
        Dim i As Integer
        Dim idx As Integer
        Dim idx2 As Integer
        Dim NoPanel As Boolean
        Dim Delimiter As String = ":"
        Dim tempEncl As String
        Dim idx4 As Integer
        Dim tmpStr As String
        ' NumOfInputs is the number of fields the current sub-command must yield and i counts the
        ' fields actually accepted; the two are compared after the Select Case to decide the
        ' result.
        Dim NumOfInputs As Integer
        NoPanel = False
        ' NoPanel is True when PulseOutput has no live instance; every control update below is
        ' guarded by it, so a reply is still stored in the device record while the panel is
        ' closed.
        NoPanel = PulseOutput.panelInstance Is Nothing
        ' Arguments(0) is the sub-command letter of the P command that was sent. A letter that
        ' matches no case leaves NumOfInputs and i both at zero, so the final comparison returns
        ' True without reading the reply at all.
        Select Case myCommandInfo.Arguments(0)
            Case "s"
                ' The status query must have been sent with only the letter; any other argument
                ' count logs a message and returns the result variable, which still holds its
                ' default False, as do all the early returns below.
                If myCommandInfo.NumOfArg = 1 Then
                    'Inputs for the next command: 1.mode; 2.output; 3.HFU; 4.LFU;
                    'e.g. Command: P,s --> Reply: P,s:e,v,l* or P,s:e,v,s*
                    NumOfInputs = 4
                    ' InStr is 1-based and returns 0 when the colon is absent, so idx - 1 is the
                    ' prefix length: for a reply "PS:E,V,1.0,5" idx is 3, the prefix is "PS" and
                    ' the data part starting at idx + 1 is "E,V,1.0,5".
                    idx = InStr(Reply, Delimiter)
                    If idx > 0 Then
                        Value = Microsoft.VisualBasic.Left(Reply, idx - 1)
                        If Value = "PS" Then
                            'check for the first argument
                            tmpStr = Mid(Reply, idx + 1)
                            ' From here the data part is split at commas; each step takes the text
                            ' before the next comma and then cuts tmpStr just past it, so tmpStr
                            ' always holds the fields not yet read.
                            Delimiter = ","
                            idx2 = InStr(tmpStr, Delimiter)
                            If idx2 > 0 Then
                                Value = Microsoft.VisualBasic.Left(tmpStr, idx2 - 1)
                                ' The raw mode code is stored whatever it is; RadioButton1 is
                                ' checked only for exactly "E", and any other code clears it.
                                allGiDevices(MainForm.CurDevInd).POMode = Value
                                If Not NoPanel Then
                                    If Value = "E" Then
                                        PulseOutput.GetInstance.RadioButton1.Checked = True
                                    Else
                                        PulseOutput.GetInstance.RadioButton1.Checked = False
                                    End If
                                End If
                                'process second argument
                                tmpStr = Mid(tmpStr, idx2 + 1)
                                ' The mode field is counted only after its comma was found, so a
                                ' data part that stops after the mode logs a message and returns
                                ' False before the count check is reached.
                                i += 1
                                idx2 = InStr(tmpStr, Delimiter)
                                If idx2 > 0 Then
                                    Value = Microsoft.VisualBasic.Left(tmpStr, idx2 - 1)
                                    ' POPV keeps the raw code; the combo shows "Volumetric Flow"
                                    ' only for "V" and "Mass Flow" for every other code.
                                    allGiDevices(MainForm.CurDevInd).POPV = Value
                                    If Not NoPanel Then
                                        If Value = "V" Then
                                            tempEncl = "Volumetric Flow"
                                        Else
                                            tempEncl = "Mass Flow"
                                        End If
                                        PulseOutput.GetInstance.cmbFlowAlarmPV.SelectedItem = tempEncl
                                    End If
                                    tmpStr = Mid(tmpStr, idx2 + 1)
                                    i += 1

                                    idx2 = InStr(tmpStr, Delimiter)
                                    If idx2 > 0 Then
                                        Value = Microsoft.VisualBasic.Left(tmpStr, idx2 - 1)
                                        ' The third field is the amount per pulse; it is written
                                        ' to the record first and the text box is then filled back
                                        ' from the record.
                                        allGiDevices(MainForm.CurDevInd).POUnitPerPulse = Value
                                        If Not NoPanel Then
                                            PulseOutput.GetInstance.txtAlarmHFL.Text = allGiDevices(MainForm.CurDevInd).POUnitPerPulse
                                            ' The unit label uses the flow units that match the
                                            ' process variable stored just above: the part before
                                            ' the slash plus "/pulse", so units "L/min" give
                                            ' "L/pulse". Units without a slash fall back to a
                                            ' fixed label, one for volumetric and one for mass.
                                            If allGiDevices(MainForm.CurDevInd).POPV = "V" Then
                                                tempEncl = allGiDevices(MainForm.CurDevInd).VolFlowUnits
                                                idx4 = InStr(tempEncl, "/")
                                                If idx4 > 0 Then
                                                    Value = Microsoft.VisualBasic.Left(tempEncl, idx4 - 1)
                                                    PulseOutput.GetInstance.lblHFU.Text = Value & "/pulse"
                                                Else
                                                    PulseOutput.GetInstance.lblHFU.Text = "%F.S.*s/pulse"
                                                End If
                                            Else
                                                tempEncl = allGiDevices(MainForm.CurDevInd).MassFlowUnits
                                                idx4 = InStr(tempEncl, "/")
                                                If idx4 > 0 Then
                                                    Value = Microsoft.VisualBasic.Left(tempEncl, idx4 - 1)
                                                    PulseOutput.GetInstance.lblHFU.Text = Value & "/pulse"
                                                Else
                                                    PulseOutput.GetInstance.lblHFU.Text = "unit/pulse"
                                                End If
                                            End If

                                        End If
                                        ' After the third comma everything left, including any
                                        ' further commas, is taken whole as the fourth field, the
                                        ' active time, so this field needs no delimiter of its
                                        ' own.
                                        tmpStr = Mid(tmpStr, idx2 + 1)
                                        i += 1

                                        ' An empty remainder means the reply ended right after the
                                        ' third comma; only then is the fourth field treated as
                                        ' missing.
                                        If Len(tmpStr) > 0 Then
                                            Value = tmpStr
                                            allGiDevices(MainForm.CurDevInd).POActiveTime = Value
                                            If Not NoPanel Then
                                                PulseOutput.GetInstance.txtAlarmLFL.Text = Value
                                            End If
                                            i += 1
                                        Else
                                            Console.WriteLine("Fourth argument is missing")
                                            Return Process_P_Message
                                        End If
                                    Else
                                        Console.WriteLine("Third ',' delimiter is missing")
                                        Return Process_P_Message
                                    End If
                                Else
                                    Console.WriteLine("Second ',' delimiter is missing")
                                    Return Process_P_Message
                                End If
                            Else
                                Console.WriteLine("First ',' delimiter is missing")
                                Return Process_P_Message
                            End If
                        Else
                            Console.WriteLine("Command is not: P,S")
                            Return Process_P_Message
                        End If
                    Else
                        Console.WriteLine("Delimiter ':' is missing")
                        Return Process_P_Message
                    End If
                Else
                    Console.WriteLine("Wrong value of arguments #0")
                    Return Process_P_Message
                End If

            Case "q"
                'Inputs for the next command: 1.output
                'e.g. Command: P,q --> Reply: P,q:400*
                NumOfInputs = 1
                ' The queue query is accepted only with the letter alone as its argument.
                If myCommandInfo.NumOfArg = 1 Then
                    idx = InStr(Reply, Delimiter)
                    If idx > 0 Then
                        Value = Microsoft.VisualBasic.Left(Reply, idx - 1)
                        If Value = "PQ" Then
                            'check for the first argument
                            tmpStr = Mid(Reply, idx + 1)
                            ' The single data field after "PQ:" is shown in lblPoutQueue when the
                            ' panel exists and is not stored in the device record; it still counts
                            ' as the one expected field.
                            If Len(tmpStr) > 0 Then
                                If Not NoPanel Then
                                    PulseOutput.GetInstance.lblPoutQueue.Text = tmpStr
                                End If
                                i += 1
                            Else
                                Console.WriteLine("Data Field is missing")
                                Return Process_P_Message
                            End If
                        Else
                            Console.WriteLine("Command is not: P,Q")
                            Return Process_P_Message
                        End If
                    Else
                        Console.WriteLine("Delimiter ':' is missing")
                        Return Process_P_Message
                    End If
                Else
                    Console.WriteLine("Wrong number of arguments")
                    Return Process_P_Message
                End If

            Case "c"
                'Inputs for the next command: 1.output; 2.HFU (mass/volumetric); 3.LFU (volumetric);
                'e.g. use this commands to Test response: P,c:PCV,1.234,0.000*
                'Will send Reply if needed: P,c:PCV,1.000*
                NumOfInputs = 2     'because HFL is already updated
                ' The pulse configuration command is expected with three arguments. The process
                ' variable here travels in the reply prefix itself, so the prefix is "PCV" or
                ' "PCM" rather than a data field.
                If myCommandInfo.NumOfArg = 3 Then
                    idx = InStr(Reply, Delimiter)
                    If idx > 0 Then
                        'check for the first argument
                        Value = Microsoft.VisualBasic.Left(Reply, idx - 1)
                        ' Only the two flow-variable prefixes are accepted; any other prefix is
                        ' logged with its text and returns False.
                        If Value = "PCV" Or Value = "PCM" Then
                            tmpStr = Mid(Reply, idx + 1)

                            ' POPV is set from the prefix letter, "V" for "PCV" and "M" for "PCM",
                            ' and counted as the first accepted field.
                            If Value = "PCV" Then
                                allGiDevices(MainForm.CurDevInd).POPV = "V"
                            Else
                                allGiDevices(MainForm.CurDevInd).POPV = "M"
                            End If
                            i += 1
                            'check for the second argument
                            Delimiter = ","
                            ' Only the text after the first comma of the data part is kept: for a
                            ' data part "a,b" POUnitPerPulse becomes "b" and "a" is not stored. No
                            ' panel control is updated in this case.
                            idx2 = InStr(tmpStr, Delimiter)
                            If idx2 > 0 Then
                                Value = Mid(tmpStr, idx2 + 1)
                                If Len(Value) > 0 Then
                                    allGiDevices(MainForm.CurDevInd).POUnitPerPulse = Value
                                    i += 1
                                Else
                                    Console.WriteLine("Data Field is missing" & Value)
                                    Return Process_P_Message
                                End If
                            Else
                                Console.WriteLine("Coma Delimiter is missing" & tmpStr)
                                Return Process_P_Message
                            End If
                        Else
                            Console.WriteLine("Wrong argument #2:" & Value)
                            Return Process_P_Message
                        End If
                    Else
                        Console.WriteLine("Delimiter ':' is missing")
                        Return Process_P_Message
                    End If
                Else
                    Console.WriteLine("Wrong number of arguments")
                    Return Process_P_Message
                End If

            Case "E", "D"
                'Inputs for the next command: 1.mode;
                'e.g. Command: P,E --> Reply: P,E:*
                'e.g. Command: P,D --> Reply: P,D:*
                If myCommandInfo.NumOfArg = 1 Then
                    ' Enable and disable share one parser; both expect a single field.
                    NumOfInputs = 1
                    idx = InStr(Reply, Delimiter)
                    If idx > 0 Then
                        'check for the first argument
                        Value = Microsoft.VisualBasic.Left(Reply, idx - 1)
                        ' The prefix for these replies is the single letter "P", and whatever
                        ' follows the colon, if non-empty, becomes POMode unchanged.
                        If Value = "P" Then
                            tmpStr = Mid(Reply, idx + 1)
                            If Len(tmpStr) > 0 Then
                                allGiDevices(MainForm.CurDevInd).POMode = tmpStr
                                i += 1
                            Else
                                Console.WriteLine("Data Field is missing: " & tmpStr)
                                Return Process_P_Message
                            End If

                        Else
                            Console.WriteLine("Command is not: P,E or P,D")
                            Return Process_P_Message
                        End If
                    Else
                        Console.WriteLine("Delimiter ':' is missing")
                        Return Process_P_Message
                    End If
                Else
                    Console.WriteLine("Wrong number of arguments")
                    Return Process_P_Message
                End If

            Case "t"
                'Inputs for the next command: 1.LFU;
                'e.g. Command: P,t --> Reply: P,t:5.0*
                NumOfInputs = 1
                ' The active-time setter is expected with two arguments, the letter and the value.
                If myCommandInfo.NumOfArg = 2 Then
                    idx = InStr(Reply, Delimiter)
                    If idx > 0 Then
                        Value = Microsoft.VisualBasic.Left(Reply, idx - 1)
                        If Value = "PT" Then
                            ' The text after "PT:" is stored as POActiveTime without a panel
                            ' update; an empty data part is logged and returns False.
                            tmpStr = Mid(Reply, idx + 1)
                            If Len(tmpStr) > 0 Then
                                allGiDevices(MainForm.CurDevInd).POActiveTime = tmpStr
                                i += 1
                            Else
                                Console.WriteLine("Data Field is missing: " & tmpStr)
                                Return Process_P_Message
                            End If
                        Else
                            Console.WriteLine("Command is not: P,T")
                            Return Process_P_Message
                        End If
                    Else
                        Console.WriteLine("Delimiter ':' is missing")
                        Return Process_P_Message
                    End If
                Else
                    Console.WriteLine("Wrong number of arguments")
                    Return Process_P_Message
                End If

        End Select
        ' Reached only when the chosen case did not return early; i equals NumOfInputs when every
        ' expected field was read, otherwise the result keeps its default False.
        If i = NumOfInputs Then
            Process_P_Message = True
        End If
        Return Process_P_Message
    End Function

    'Return True if reply message processed by Rules.
    'Return False if message not processed by Rules.
    Friend Function Process_AO_Message(ByVal Reply As String) As Boolean

        Dim Value As String
        Dim ValueEng As String
        Dim i As Integer
        Dim idx As Integer
        Dim NoPanel1 As Boolean
        Dim NoPanel2 As Boolean
        Dim CurrentOutput As Integer
        Dim PVIndex As Integer
        Dim Delimiter As String = ":"
        Dim tempEncl As String
        Dim NumOfInputs As Integer
        NoPanel1 = False
        NoPanel2 = False
        ' Each analog output has its own panel, checked separately, so a reply for output 1 can
        ' refresh AOut1Panel even while AOut2Panel is closed.
        NoPanel1 = AOut1Panel.panelInstance Is Nothing
        NoPanel2 = AOut2Panel.panelInstance Is Nothing
        ' Val reads the leading number of the first argument, so a non-numeric output number
        ' becomes 0 and is rejected by the 1-or-2 check below with False.
        CurrentOutput = Val(myCommandInfo.Arguments(0))
        If CurrentOutput = 1 Or CurrentOutput = 2 Then
            ' Arguments(1) separates the status query "s" from every other letter; all other
            ' letters are parsed as setters that carry two limit values.
            Select Case myCommandInfo.Arguments(1)
                Case "s"
                    If myCommandInfo.NumOfArg = 2 Then
                        'Inputs for the next command: 1.output; 2.mode; 3.HFU; 4.LFU;
                        'e.g. Command: AO,1,s --> Reply: AO,1:1,v,5.000,1.000*
                        'e.g. Command: AO,1,s --> Reply: AO,1:0,s,s*
                        NumOfInputs = 3
                        idx = InStr(Reply, Delimiter)
                        If idx > 0 Then
                            Value = Microsoft.VisualBasic.Left(Reply, idx - 1)
                            ' Either AO1 or AO2 is accepted as the prefix; which record fields and
                            ' panel are written is decided by CurrentOutput from the sent command,
                            ' not by this prefix.
                            If Value = "AO1" Or Value = "AO2" Then
                                Dim tmpStr As String = Mid(Reply, idx + 1)

                                Delimiter = ","
                                idx = InStr(tmpStr, Delimiter)
                                If idx > 0 Then
                                    Value = Microsoft.VisualBasic.Left(tmpStr, idx - 1)
                                    ' The first field is a process-variable index; Val turns it
                                    ' into a number so that 0 to 4 choose both the combo text and
                                    ' the units shown on the limit labels, e.g. "2" selects "Mass
                                    ' Flow" with MassFlowUnits. Non-numeric text reads as 0 and so
                                    ' shows Disabled with blank units; indexes outside 0 to 4 end
                                    ' the parse with False.
                                    PVIndex = Val(Value)
                                    If PVIndex >= 0 And PVIndex < 5 Then
                                        Select Case PVIndex
                                            Case 0
                                                tempEncl = "Disabled"
                                                ValueEng = "   "
                                            Case 1
                                                tempEncl = "Volumetric Flow"
                                                ValueEng = allGiDevices(MainForm.CurDevInd).VolFlowUnits
                                            Case 2
                                                tempEncl = "Mass Flow"
                                                ValueEng = allGiDevices(MainForm.CurDevInd).MassFlowUnits
                                            Case 3
                                                tempEncl = "Temperature"
                                                ValueEng = allGiDevices(MainForm.CurDevInd).TempUnits
                                            Case 4
                                                tempEncl = "Pressure"
                                                ValueEng = allGiDevices(MainForm.CurDevInd).PressUnits
                                            Case Else
                                                tempEncl = "Disabled"
                                                ValueEng = "   "
                                        End Select

                                        ' The raw index text, not its label, is stored in AO1PV or
                                        ' AO2PV, and both limit labels get the same units.
                                        If CurrentOutput = 1 Then
                                            allGiDevices(MainForm.CurDevInd).AO1PV = Value
                                            If Not NoPanel1 Then
                                                AOut1Panel.GetInstance.cmbFlowAlarmPV.SelectedItem = tempEncl
                                                AOut1Panel.GetInstance.lblHFU.Text = ValueEng
                                                AOut1Panel.GetInstance.lblLFU.Text = ValueEng
                                            End If
                                        Else
                                            allGiDevices(MainForm.CurDevInd).AO2PV = Value
                                            If Not NoPanel2 Then
                                                AOut2Panel.GetInstance.cmbFlowAlarmPV.SelectedItem = tempEncl
                                                AOut2Panel.GetInstance.lblHFU.Text = ValueEng
                                                AOut2Panel.GetInstance.lblLFU.Text = ValueEng
                                            End If
                                        End If

                                        ' idx is reused for the comma search in the shortened
                                        ' string, so it now refers to positions in tmpStr rather
                                        ' than in Reply.
                                        tmpStr = Mid(tmpStr, idx + 1)
                                        i += 1
                                        'give 0.12345 for HFL
                                        idx = InStr(tmpStr, Delimiter)
                                        If idx > 0 Then
                                            ' The second field is the 4 mA value; it is stored in
                                            ' the record for the selected output and then copied
                                            ' from the record into that output's HFL text box.
                                            Value = Microsoft.VisualBasic.Left(tmpStr, idx - 1)
                                            If CurrentOutput = 1 Then
                                                allGiDevices(MainForm.CurDevInd).AO1Value4mA = Value
                                                If Not NoPanel1 Then AOut1Panel.GetInstance.txtAlarmHFL.Text = allGiDevices(MainForm.CurDevInd).AO1Value4mA
                                            Else
                                                allGiDevices(MainForm.CurDevInd).AO2Value4mA = Value
                                                If Not NoPanel2 Then AOut2Panel.GetInstance.txtAlarmHFL.Text = allGiDevices(MainForm.CurDevInd).AO2Value4mA
                                            End If
                                            ' Everything after the second comma is the 20 mA
                                            ' value. i is counted for the 4 mA field before the
                                            ' length check, but an empty remainder still ends with
                                            ' False through the early return.
                                            Value = Mid(tmpStr, idx + 1)
                                            i += 1
                                            If Len(Value) > 0 Then
                                                If CurrentOutput = 1 Then
                                                    allGiDevices(MainForm.CurDevInd).AO1Value20mA = Value
                                                    If Not NoPanel1 Then AOut1Panel.GetInstance.txtAlarmLFL.Text = allGiDevices(MainForm.CurDevInd).AO1Value20mA

                                                Else
                                                    allGiDevices(MainForm.CurDevInd).AO2Value20mA = Value
                                                    If Not NoPanel2 Then AOut2Panel.GetInstance.txtAlarmLFL.Text = allGiDevices(MainForm.CurDevInd).AO2Value20mA
                                                End If
                                                i += 1

                                            Else
                                                Console.WriteLine("Last Data Field is missing")
                                                Return Process_AO_Message
                                            End If
                                        Else
                                            Console.WriteLine("Second ',' delimiter is missing")
                                            Return Process_AO_Message
                                        End If
                                    Else
                                        Console.WriteLine("Wrong Value for Data Field #1")
                                        Return Process_AO_Message
                                    End If
                                Else
                                    Console.WriteLine("First ',' delimiter is missing")
                                    Return Process_AO_Message
                                End If
                            Else
                                Console.WriteLine("Command is not: AO,1,S or AO,2,S")
                                Return Process_AO_Message
                            End If
                        Else
                            Console.WriteLine("Delimiter ':' is missing")
                            Return Process_AO_Message
                        End If
                    Else
                        Console.WriteLine("Wrong number of arguments")
                        Return Process_AO_Message
                    End If
                ' Setter replies carry the same three fields as the status reply, but no panel is
                ' updated here and the two limit values may be converted before they are stored.
                Case Else
                    'Inputs for the next command: 1.output; 2.mode; 3.HFU; 4.LFU;
                    'e.g. Command: AO,1,A,23.456,6.543
                    If myCommandInfo.NumOfArg = 4 Then
                        ' The setter is sent as the output number, the letter and two limits,
                        ' hence four arguments, while its reply yields three fields.
                        NumOfInputs = 3
                        idx = InStr(Reply, Delimiter)
                        If idx > 0 Then
                            Value = Microsoft.VisualBasic.Left(Reply, idx - 1)
                            If Value = "AO1" Or Value = "AO2" Then
                                Dim tmpStr As String = Mid(Reply, idx + 1)

                                Delimiter = ","
                                idx = InStr(tmpStr, Delimiter)
                                If idx > 0 Then
                                    Value = Microsoft.VisualBasic.Left(tmpStr, idx - 1)
                                    If CurrentOutput = 1 Then
                                        ' The PV code must be stored before the limits are read,
                                        ' because the volumetric check below reads it back from
                                        ' the record for this same output.
                                        allGiDevices(MainForm.CurDevInd).AO1PV = Value
                                    Else
                                        allGiDevices(MainForm.CurDevInd).AO2PV = Value
                                    End If
                                    tmpStr = Mid(tmpStr, idx + 1)
                                    i += 1
                                    'give 0.12345 for HFL
                                    idx = InStr(tmpStr, Delimiter)
                                    If idx > 0 Then
                                        Value = Microsoft.VisualBasic.Left(tmpStr, idx - 1)

                                        ' ValueEng is computed for every reply but used only when
                                        ' the stored PV reads as 1, the volumetric index; the
                                        ' format keeps at least one digit on each side of the
                                        ' point and at most four decimals, so 25 becomes "25.0"
                                        ' and 12.345678 becomes "12.3457".
                                        ValueEng = Format(PFStoENG(Value), "#0.0###")

                                        If CurrentOutput = 1 Then
                                            ' For any other PV code the limit text from the reply
                                            ' is stored unchanged.
                                            If Val(allGiDevices(MainForm.CurDevInd).AO1PV) = 1 Then
                                                allGiDevices(MainForm.CurDevInd).AO1Value4mA = ValueEng
                                            Else
                                                allGiDevices(MainForm.CurDevInd).AO1Value4mA = Value
                                            End If

                                        Else
                                            If Val(allGiDevices(MainForm.CurDevInd).AO2PV) = 1 Then
                                                allGiDevices(MainForm.CurDevInd).AO2Value4mA = ValueEng
                                            Else
                                                allGiDevices(MainForm.CurDevInd).AO2Value4mA = Value
                                            End If
                                        End If
                                        ' The rest of the data part after the second comma is the
                                        ' 20 mA limit, converted by the same volumetric rule as
                                        ' the 4 mA limit.
                                        Value = Mid(tmpStr, idx + 1)
                                        i += 1
                                        If Len(Value) > 0 Then
                                            ValueEng = Format(PFStoENG(Value), "#0.0###")

                                            If CurrentOutput = 1 Then
                                                If Val(allGiDevices(MainForm.CurDevInd).AO1PV) = 1 Then
                                                    allGiDevices(MainForm.CurDevInd).AO1Value20mA = ValueEng
                                                Else
                                                    allGiDevices(MainForm.CurDevInd).AO1Value20mA = Value
                                                End If
                                            Else
                                                If Val(allGiDevices(MainForm.CurDevInd).AO2PV) = 1 Then
                                                    allGiDevices(MainForm.CurDevInd).AO2Value20mA = ValueEng
                                                Else
                                                    allGiDevices(MainForm.CurDevInd).AO2Value20mA = Value
                                                End If
                                            End If
                                            i += 1
                                        Else
                                            Console.WriteLine("Last Data Field is missing")
                                            Return Process_AO_Message
                                        End If
                                    Else
                                        Console.WriteLine("Second ',' delimiter is missing")
                                        Return Process_AO_Message
                                    End If
                                Else
                                    Console.WriteLine("First ',' delimiter is missing")
                                    Return Process_AO_Message
                                End If
                            Else
                                Console.WriteLine("Command is not: AO,1 or AO,2")
                                Return Process_AO_Message
                            End If
                        Else
                            Console.WriteLine("Delimiter ':' is missing")
                            Return Process_AO_Message
                        End If
                    Else
                        Console.WriteLine("Wrong number of arguments")
                        Return Process_AO_Message
                    End If
            End Select
        Else
            Console.WriteLine("Wrong value of argument #0: " & CurrentOutput)
            Return Process_AO_Message
        End If
        ' Three accepted fields in either branch make the result True.
        If i = NumOfInputs Then
            Process_AO_Message = True
        End If
        Return Process_AO_Message
    End Function

    ''' <summary>
    ''' Converts a limit value into engineering units of volumetric flow using the unit index in
    ''' VolFlowEUindex. Index 0 only scales by 100, so "0.25" gives 25; any other index multiplies
    ''' by FullScaleFlow and by the myDblArray entry at that index, so with FullScaleFlow "200" the
    ''' value "0.5" gives 100 times that entry. Val makes non-numeric text read as 0.
    ''' </summary>
    Private Function PFStoENG(ByVal PFS_Value As String) As Double

        If Val(allGiDevices(MainForm.CurDevInd).VolFlowEUindex) = 0 Then
            Return Val(PFS_Value) * 100
        Else
            Return Val(PFS_Value) * Val(allGiDevices(MainForm.CurDevInd).FullScaleFlow) * myDblArray(CInt(Val(allGiDevices(MainForm.CurDevInd).VolFlowEUindex)))
        End If
    End Function

    'Return True if reply message processed by Rules.
    'Return False if message not processed by Rules.
    Friend Function Process_O_Message(ByVal Reply As String) As Boolean

        Dim Value As String
        Dim ValueEng As String
        Dim i As Integer
        Dim idx As Integer
        Dim NoPanel As Boolean
        Dim CurrentOutput As Integer
        Dim Delimiter As String = ":"
        Dim NumOfInputs As Integer
        NoPanel = False
        ' One panel, OptOutPanel, holds the combos for both outputs, so a single presence check
        ' covers either output.
        NoPanel = OptOutPanel.panelInstance Is Nothing
        ' As in the analog parser, Val gives 0 for a non-numeric output number, which the check
        ' below rejects with False.
        CurrentOutput = Val(myCommandInfo.Arguments(0))
        If CurrentOutput = 1 Or CurrentOutput = 2 Then
            Select Case myCommandInfo.Arguments(1)
                Case "s"
                    If myCommandInfo.NumOfArg = 2 Then
                        'Inputs for the next command: 1.output; 2.mode;
                        'e.g. Command: O,1,s --> Reply: O,1:D*
                        NumOfInputs = 1
                        idx = InStr(Reply, Delimiter)
                        If idx > 0 Then
                            Value = Microsoft.VisualBasic.Left(Reply, idx - 1)
                            ' Either O1 or O2 is accepted as the prefix; CurrentOutput from the
                            ' sent command decides which record field and which combo are written.
                            If Value = "O1" Or Value = "O2" Then
                                Value = Mid(Reply, idx + 1)
                                ' The code after the colon is translated into the combo's display
                                ' text; ValueEng starts as "Disabled", and unknown codes or an
                                ' empty data part also show Disabled.
                                ValueEng = "Disabled"
                                Select Case Value
                                    Case "D"
                                        ValueEng = "Disabled"
                                    Case "FH"
                                        ValueEng = "High Flow Alarm"
                                    Case "FL"
                                        ValueEng = "Low Flow Alarm"
                                    Case "FR"
                                        ValueEng = "Range Between H & L Flow"
                                    Case "T1"
                                        ValueEng = "Tot#1 reading > limit"
                                    Case "T2"
                                        ValueEng = "Tot#2 reading > limit"
                                    Case "TL"
                                        ValueEng = "Low Temp. Alarm"
                                    Case "TH"
                                        ValueEng = "High Temp. Alarm"
                                    Case "TR"
                                        ValueEng = "Range between H & L Temp"
                                    Case "PL"
                                        ValueEng = "Low Pres. Alarm"
                                    Case "PH"
                                        ValueEng = "High Pres. Alarm"
                                    Case "PR"
                                        ValueEng = "Range between H & L Pres"
                                    Case "DE"
                                        ValueEng = "Diagnostic Events"
                                    Case "M"
                                        ValueEng = "Manual On"
                                    Case Else
                                        ValueEng = "Disabled"
                                End Select

                                ' The raw code, not the display text, is stored in DigOptOut1 or
                                ' DigOptOut2; only the panel combo sees the translated text. This
                                ' branch counts its one field even when the code is empty.
                                If CurrentOutput = 1 Then
                                    allGiDevices(MainForm.CurDevInd).DigOptOut1 = Value
                                    If Not NoPanel Then OptOutPanel.GetInstance.cmbOptOut1.SelectedItem = ValueEng
                                Else
                                    allGiDevices(MainForm.CurDevInd).DigOptOut2 = Value
                                    If Not NoPanel Then OptOutPanel.GetInstance.cmbOptOut2.SelectedItem = ValueEng
                                End If
                                i += 1
                            Else
                                Console.WriteLine("Command is not O,1 or O,2")
                                Return Process_O_Message
                            End If
                        Else
                            Console.WriteLine("Delimiter ':' is missing")
                            Return Process_O_Message
                        End If
                    Else
                        Console.WriteLine("Wrong number of arguments")
                        Return Process_O_Message
                    End If
                Case Else
                    'Inputs for the next command: 1.output; 2.mode;
                    'e.g. Command: O,1,2 (every time - to get hex we must enable LocalOperator);
                    'e.g. Command: O,1,D (first time - to disable hex reply);
                    'This is LocalOperatorPanel.SendTheCommand check box dependent command;
                    If myCommandInfo.NumOfArg = 2 Then
                        ' For setter replies the data part must be non-empty; it is stored raw in
                        ' the record for the selected output and no panel control is updated.
                        NumOfInputs = 1
                        idx = InStr(Reply, Delimiter)
                        If idx > 0 Then
                            Value = Microsoft.VisualBasic.Left(Reply, idx - 1)
                            If Value = "O1" Or Value = "O2" Then
                                Value = Mid(Reply, idx + 1)
                                If Len(Value) > 0 Then
                                    If CurrentOutput = 1 Then
                                        allGiDevices(MainForm.CurDevInd).DigOptOut1 = Value
                                    Else
                                        allGiDevices(MainForm.CurDevInd).DigOptOut2 = Value
                                    End If
                                    i += 1
                                Else
                                    Console.WriteLine("Data Field is missing")
                                    Return Process_O_Message
                                End If
                            Else
                                Console.WriteLine("Command is not O,1 or O,2")
                                Return Process_O_Message
                            End If
                        Else
                            Console.WriteLine("Delimiter ':' is missing")
                            Return Process_O_Message
                        End If
                    Else
                        Console.WriteLine("Wrong number of arguments")
                        Return Process_O_Message
                    End If
            End Select
        Else
            Console.WriteLine("Wrong value of argument #0: " & CurrentOutput)
            Return Process_O_Message
        End If
        ' Each branch expects one field, so a single accepted code makes the result True.
        If i = NumOfInputs Then
            Process_O_Message = True
        End If
        Return Process_O_Message
    End Function
#End Region
End Class
