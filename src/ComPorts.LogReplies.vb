' Parses one text reply from the device for the SL and DL command families and copies its fields
' into the current device's entry in allGiDevices, into the SEL, SEM or DataLog panels when they
' are already open, and into the EL_FromEE and DL_FromEE download windows. Both functions choose a
' parser from the first argument in myCommandInfo, so that object must describe the command that
' produced Reply before the reply is handed in. Most parsers check a fixed prefix such as "SLS"
' before the ':' and then cut the rest on ',', ' ' or ':' using InStr, Left and Mid, counting each
' field they store. A malformed reply logs a line to the console and returns False at once,
' sometimes after earlier fields were already written. Otherwise True means the number of stored
' fields matched the number the sub-command expects.
Imports System.IO.Ports
Partial Public Class ComPorts

    ''' <summary>
    ''' Handles replies to SL commands. "s" carries two comma-separated values, "m" a hexadecimal
    ''' mask, "r" one stored record chosen by the second argument, and "l" a single E or D mode
    ''' letter. Returns True only when the count of stored fields equals the count the sub-command
    ''' expects.
    ''' </summary>
    Friend Function Process_SL_Message(ByVal Reply As String) As Boolean
        Dim temp, MySeparator As String
        Dim Cnt, ExpectedCnt, ind, SEL_Cond, MaskedSEL_Cond, Mask, Index, RecIndex As Integer
        Dim PanelNotExist, PanelNotExist4Masks As Boolean
        Dim i As Byte
        Dim Value As String
        Dim Result As Boolean

        ' Every early Return below hands back this False.
        Result = False

        ' The separator changes from step to step: ',' between SLS fields, a space and then ':' in
        ' record replies, and "EMPTY" as a marker to search for.
        MySeparator = ":"
        PanelNotExist = False
        PanelNotExist4Masks = False

        ' Panel existence is sampled once here. GetInstance is reached only when panelInstance is
        ' already set, so replies are still stored in allGiDevices while a panel is closed.
        ' SEM_Panel holds the mask check boxes and SEL_Panel holds the rest.
        PanelNotExist = SEL_Panel.panelInstance Is Nothing
        PanelNotExist4Masks = SEM_Panel.panelInstance Is Nothing

        ' An unknown sub-command such as "z", or "r" without a record number, leaves ExpectedCnt
        ' at 0. Cnt is then compared against 0 at the end, so such a reply returns True without
        ' any field being parsed.
        Select Case myCommandInfo.Arguments(0)
            Case "s"
                ExpectedCnt = 2
                ' InStr is 1-based and returns 0 when ':' is absent. For "SLS:5,3", Index is 4,
                ' Left gives "SLS" and Mid from position 5 gives "5,3".
                Index = InStr(Reply, MySeparator)
                If Index > 0 Then
                    temp = Left(Reply, Index - 1)
                    If temp = "SLS" Then
                        Value = Mid(Reply, Index + 1)
                        MySeparator = ","
                        ' Only the first comma splits, so everything after it, including further
                        ' commas, becomes the second field. With "5,3", Index is 2, so field 1 is
                        ' "5" and field 2 is "3".
                        Index = InStr(Value, MySeparator)
                        If Index > 0 Then
                            temp = Left(Value, Index - 1)
                            allGiDevices(MainForm.CurDevInd).SEL_CI = temp
                            ' The first field is stored as text but shown one lower, so "5" sets
                            ' this control to 4. Val reads leading digits, so "5x" also gives 5.
                            EL_FromEE.NumericUpDown2.Value = CInt(Val(temp)) - 1

                            If Not PanelNotExist Then
                                SEL_Panel.GetInstance().lblSEL_CI.Text = temp

                                ' ind is reused as a scratch number. A value above zero is shown
                                ' minus one ("5" shows 4), while "0" stays 0 here instead of
                                ' becoming -1.
                                ind = Val(temp)
                                If ind > 0 Then
                                    SEL_Panel.GetInstance().NumericUpDown1.Value = CInt(Val(temp)) - 1
                                Else
                                    SEL_Panel.GetInstance().NumericUpDown1.Value = CInt(Val(temp))
                                End If
                            End If
                            ' Field 1 is fully written before it is counted. A missing field 2
                            ' below therefore returns False with field 1 already stored.
                            Cnt = Cnt + 1       'successfully got the 1st datafield

                            temp = Mid(Value, Index + 1)
                            ' An empty tail, as in "SLS:5,", fails here.
                            If Len(temp) > 0 Then ' Data Field #2: SEL_RC
                                allGiDevices(MainForm.CurDevInd).SEL_RC = temp

                                If Not PanelNotExist Then
                                    SEL_Panel.GetInstance().lblSEL_RC.Text = temp
                                End If

                                Cnt = Cnt + 1       'successfully got the 2nd datafield
                            Else
                                Console.WriteLine("Data Field #2 is missing")
                                Return Result
                            End If

                        Else        'There is no 2nd delimiter 
                            ' These messages number fields by the comma. A reply with no comma
                            ' reports field 1 missing even when text follows the ':'.
                            Console.WriteLine("Data Field #1 is missing")
                            Return Result
                        End If
                    Else        'temp is not SL,S
                        Console.WriteLine("Command is not: SL,S")
                        Return Result
                    End If
                Else        'string doesn't include ":"
                    Console.WriteLine("Delimiter ':' is missing")
                    Return Result
                End If

            Case "m"
                ExpectedCnt = 1
                ' The reply has the same shape for every argument count. Only the single-argument
                ' form updates the mask check boxes.
                If myCommandInfo.NumOfArg = 1 Then
                    Index = InStr(Reply, MySeparator)
                    If Index > 0 Then
                        temp = Left(Reply, Index - 1)
                        If temp = "SLM" Then
                            Value = Mid(Reply, Index + 1)
                            If Len(Value) > 0 Then ' Data Field #1: SEL_Cond Mask
                                ' Prefixing "&H" makes CInt read the field as hexadecimal, so
                                ' "00A5" becomes 165. A field that is not valid hex makes CInt
                                ' throw instead of returning False.
                                temp = "&H" + Value
                                SEL_Cond = CInt(temp)

                                If Not PanelNotExist4Masks Then
                                    ' Bits 0 to 15 each drive one check box, with bit i going to
                                    ' chkMask(i), and higher bits are ignored. For 165 (binary
                                    ' 10100101), boxes 0, 2, 5 and 7 are checked and the other
                                    ' twelve are cleared.
                                    For i = 0 To 15
                                        Mask = 1 << i
                                        MaskedSEL_Cond = (Mask And SEL_Cond)

                                        If MaskedSEL_Cond > 0 Then
                                            SEM_Panel.GetInstance().chkMask(i).Checked = True
                                        Else
                                            SEM_Panel.GetInstance().chkMask(i).Checked = False
                                        End If
                                    Next
                                End If

                                Cnt = Cnt + 1       'successfully got the 1st datafield

                            Else
                                Console.WriteLine("Data Field #1 is missing")
                                Return Result
                            End If

                        Else        'temp is not SL,M
                            Console.WriteLine("Command is not: SL,M")
                            Return Result
                        End If
                    Else        'string doesn't include ":"
                        Console.WriteLine("Delimiter ':' is missing")
                        Return Result
                    End If
                Else        'numofarg <> 1
                    ' This branch applies the same prefix and field checks as the single-argument
                    ' branch, so a well-formed reply still counts one field and returns True.
                    Index = InStr(Reply, MySeparator)
                    If Index > 0 Then
                        temp = Left(Reply, Index - 1)
                        If temp = "SLM" Then
                            Value = Mid(Reply, Index + 1)
                            If Len(Value) > 0 Then ' Data Field #1: SEL_Cond Mask
                                temp = "&H" + Value
                                SEL_Cond = CInt(temp)

                                If Not PanelNotExist Then
                                    For i = 0 To 15
                                        Mask = 1 << i
                                        MaskedSEL_Cond = (Mask And SEL_Cond)
                                    Next
                                End If

                                Cnt = Cnt + 1       'successfully got the 1st datafield

                            Else
                                Console.WriteLine("Data Field #1 is missing")
                                Return Result
                            End If

                        Else        'temp is not SL,M
                            Console.WriteLine("Command is not: SL,M")
                            Return Result
                        End If
                    Else        'string doesn't include ":"
                        Console.WriteLine("Delimiter ':' is missing")
                        Return Result
                    End If

                End If

            ' Record replies carry no command prefix. A reply containing "EMPTY" anywhere clears
            ' the slot. Any other reply is split on spaces into a date, a time and a code segment.
            Case "r"
                If myCommandInfo.NumOfArg = 2 Then

                    ExpectedCnt = 3
                    ' Val turns the second argument into the index used for allELRecords, and that
                    ' index must fall inside the array.
                    RecIndex = Val(myCommandInfo.Arguments(1))
                    MySeparator = "EMPTY"
                    ind = InStr(Reply, MySeparator)
                    ' Cnt is not advanced on this path, so against an ExpectedCnt of 3 the call
                    ' returns False even though the slot was cleared.
                    If ind > 0 Then
                        ' The device entry and panel labels are blanked, and "EMPTY" appears only
                        ' as the description.
                        allGiDevices(MainForm.CurDevInd).SEL_Date = ""
                        allGiDevices(MainForm.CurDevInd).SEL_Time = ""
                        allGiDevices(MainForm.CurDevInd).SEL_Code = ""

                        If Not PanelNotExist Then
                            SEL_Panel.GetInstance().lblDate.Text = ""
                            SEL_Panel.GetInstance().lblTime.Text = ""
                            SEL_Panel.GetInstance().lblEventCode.Text = ""
                            SEL_Panel.GetInstance().lblEventDesc.Text = "EMPTY"
                        End If

                        If EL_FromEE.EL_Active Then
                            ' Empty slots are added to the download text only while RadioButton1
                            ' is unchecked. Filled records are always added while the
                            ' window is active.
                            If EL_FromEE.RadioButton1.Checked = False Then
                                EL_FromEE.allELRecords(RecIndex).EventIndex = RecIndex.ToString
                                EL_FromEE.allELRecords(RecIndex).EL_Date = ""
                                EL_FromEE.allELRecords(RecIndex).EL_Time = ""
                                EL_FromEE.allELRecords(RecIndex).EventCode = ""
                                EL_FromEE.allELRecords(RecIndex).EventDescription = "EMPTY"
                                ' Each download line has five tab-separated columns and ends with
                                ' a newline. An empty slot 7 gives "7", three empty columns, then
                                ' "EMPTY".
                                Value = EL_FromEE.allELRecords(RecIndex).EventIndex + vbTab + EL_FromEE.allELRecords(RecIndex).EL_Date + vbTab + EL_FromEE.allELRecords(RecIndex).EL_Time + vbTab + EL_FromEE.allELRecords(RecIndex).EventCode + vbTab + EL_FromEE.allELRecords(RecIndex).EventDescription + vbNewLine
                                EL_FromEE.TextBox1.AppendText(Value)
                                EL_FromEE.TextBox1.ScrollToCaret()

                            End If

                        End If


                    Else
                        ' The index column is set before any parsing, so a record that fails later
                        ' keeps the new index and whatever fields were parsed, beside older values
                        ' in the untouched fields.
                        EL_FromEE.allELRecords(RecIndex).EventIndex = RecIndex.ToString

                        ' The date runs to the first space and the time to the second. For Reply
                        ' "D T a:b:12", the date is "D", the time is "T", and "a:b:12" goes on to
                        ' the code step.
                        MySeparator = " "
                        Index = InStr(Reply, MySeparator)
                        If Index > 0 Then
                            temp = Left(Reply, Index - 1)         'temp =Date
                            allGiDevices(MainForm.CurDevInd).SEL_Date = temp
                            ' The date, the time and the code are each written to three places:
                            ' the device entry, the record slot and, when the panel is open, its
                            ' label.
                            EL_FromEE.allELRecords(RecIndex).EL_Date = temp

                            If Not PanelNotExist Then
                                SEL_Panel.GetInstance().lblDate.Text = temp
                            End If

                            Cnt = Cnt + 1
                            Value = Mid(Reply, Index + 1)         'temp = Time:ET:EC
                            ind = InStr(Value, MySeparator)
                            If ind > 0 Then
                                temp = Left(Value, ind - 1)        ' temp = Time
                                allGiDevices(MainForm.CurDevInd).SEL_Time = temp
                                EL_FromEE.allELRecords(RecIndex).EL_Time = temp

                                If Not PanelNotExist Then
                                    SEL_Panel.GetInstance().lblTime.Text = temp
                                End If

                                Cnt = Cnt + 1

                                temp = Mid(Value, ind + 1)        'temp = ET:EC
                                If Len(temp) > 0 Then
                                    ' The code is the text after the second ':' of the remaining
                                    ' segment, so "a:b:12" gives "b:12" and then "12". With
                                    ' exactly one ':', the else branch below reports field 3
                                    ' missing. With no ':' at all, or nothing after the second
                                    ' one, the function falls through with Cnt at 2 and returns
                                    ' False without a message.
                                    MySeparator = ":"
                                    ind = InStr(temp, MySeparator)
                                    If ind > 0 Then
                                        Value = Mid(temp, ind + 1)          ' temp =EC

                                        ind = InStr(Value, MySeparator)
                                        If ind > 0 Then
                                            temp = Mid(Value, ind + 1)
                                            If Len(temp) > 0 Then
                                                allGiDevices(MainForm.CurDevInd).SEL_Code = temp
                                                EL_FromEE.allELRecords(RecIndex).EventCode = temp
                                                ' The description is EventCodeDesc applied to Val of
                                                ' the code, and it is computed again for the panel
                                                ' label.
                                                EL_FromEE.allELRecords(RecIndex).EventDescription = EventCodeDesc(Val(temp))

                                                If Not PanelNotExist Then
                                                    SEL_Panel.GetInstance().lblEventCode.Text = temp
                                                    SEL_Panel.GetInstance().lblEventDesc.Text = EventCodeDesc(Val(temp))
                                                End If

                                                If EL_FromEE.EL_Active Then
                                                    ' This line has the same layout as the empty-slot
                                                    ' line: index, date, time and code separated by
                                                    ' tabs, then the description.
                                                    Value = EL_FromEE.allELRecords(RecIndex).EventIndex + vbTab + EL_FromEE.allELRecords(RecIndex).EL_Date + vbTab + EL_FromEE.allELRecords(RecIndex).EL_Time + vbTab + EL_FromEE.allELRecords(RecIndex).EventCode + vbTab + EL_FromEE.allELRecords(RecIndex).EventDescription + vbNewLine
                                                    EL_FromEE.TextBox1.AppendText(Value)
                                                    EL_FromEE.TextBox1.ScrollToCaret()
                                                End If
                                                ' Cnt reaches 3 only here, because the date and the
                                                ' time were counted as the first two fields.
                                                Cnt = Cnt + 1
                                            End If
                                        Else                            ' ind<0. The 3rd delimiter is missing.
                                            Console.WriteLine("Data Field #3 is missing")
                                            Return Result
                                        End If

                                    End If

                                Else            ' Len(temp)<=0  Data Field #2 is missing
                                    Console.WriteLine("Data Field #2 is missing")
                                    Return Result
                                End If

                            Else                ' ind<0.  The 2nd delimiter is missing.
                                Console.WriteLine("Data Field #1 is missing")
                                Return Result
                            End If

                        Else            ' Index<0. The first delimiter is missing.
                            Console.WriteLine("Delimiter ':' is missing")
                            Return Result
                        End If
                    End If

                End If



            ' Loop mode is accepted only as "E" or "D". Any other text returns False before
            ' anything is stored.
            Case "l"

                ExpectedCnt = 1
                Index = InStr(Reply, MySeparator)
                If Index > 0 Then
                    temp = Left(Reply, Index - 1)
                    If temp = "SLL" Then
                        Value = Mid(Reply, Index + 1)
                        If Len(Value) > 0 Then ' Data Field #1 is SEL_LM
                            If Value = "E" Or Value = "D" Then
                                ' The letter is stored for every argument count, but the radio
                                ' buttons follow it only in the single-argument form. "E" checks
                                ' RadioButton1 and "D" checks RadioButton2, and both buttons are
                                ' set explicitly.
                                allGiDevices(MainForm.CurDevInd).SEL_LM = Value

                                If myCommandInfo.NumOfArg = 1 Then
                                    If Not PanelNotExist Then
                                        If Value = "E" Then
                                            SEL_Panel.GetInstance().RadioButton1.Checked = True
                                            SEL_Panel.GetInstance().RadioButton2.Checked = False
                                        Else
                                            SEL_Panel.GetInstance().RadioButton1.Checked = False
                                            SEL_Panel.GetInstance().RadioButton2.Checked = True
                                        End If
                                    End If
                                End If


                                Cnt = Cnt + 1       'successfully got the 1st datafield
                            Else
                                Console.WriteLine("Value of Loop Mode is out of range.")
                                Return Result
                            End If
                        Else
                            Console.WriteLine("Argument#1 is missing")
                            Return Result
                        End If

                    Else        'temp is not SL,L
                        Console.WriteLine("Command is not: SL,L")
                        Return Result
                    End If
                Else        'string doesn't include ":"
                    Console.WriteLine("Delimiter ':' is missing")
                    Return Result
                End If

        End Select

        ' The mismatches that reach this point come from the record sub-command: an "EMPTY" slot
        ' (0 of 3), or a code segment with no ':' or with nothing after its second ':' (2 of 3).
        If Cnt = ExpectedCnt Then
            Result = True
        End If

        Return Result

    End Function

    ''' <summary>
    ''' Handles replies to DL commands: a mode ("m"), two configuration values ("c"), single values
    ''' for "v" and "i", a pair of conditions ("t"), the current index and rate ("s"), a bare "DLZ"
    ''' that zeroes DL_CI ("z"), and one stored sample ("r"). DataLog_Panel controls are mostly
    ''' updated only in the single-argument form.
    ''' </summary>
    Friend Function Process_DL_Message(ByVal Reply As String) As Boolean
        Dim temp As String
        Dim Value As String
        Dim Cnt, ExpectedCnt, Index As Integer
        Dim Result, PanelNotExist As Boolean

        Result = False

        Dim MySeparator As String
        MySeparator = ":"

        PanelNotExist = False
        ' Panel existence is sampled once here. DataLog_Panel is reached through GetInstance only
        ' when its instance already exists.
        PanelNotExist = DataLog_Panel.panelInstance Is Nothing

        Select Case myCommandInfo.Arguments(0)
            Case "m"
                ExpectedCnt = 1

                Index = InStr(Reply, MySeparator)
                If Index > 0 Then
                    temp = Left(Reply, Index - 1)
                    If temp = "DLM" Then
                        temp = Mid(Reply, Index + 1)
                        If Len(temp) > 0 Then
                            ' Any non-empty text is stored as the mode. On the panel, "E" checks
                            ' RadioButton1 and every other value checks RadioButton2, and only one
                            ' of the two buttons is set.
                            allGiDevices(MainForm.CurDevInd).DL_Mode = temp         'Ok, we got whatever we want
                            If myCommandInfo.NumOfArg = 1 Then
                                If Not PanelNotExist Then
                                    If temp = "E" Then
                                        DataLog_Panel.GetInstance().RadioButton1.Checked = True
                                    Else
                                        DataLog_Panel.GetInstance().RadioButton2.Checked = True
                                    End If
                                End If
                            End If
                            Cnt = Cnt + 1
                        Else
                            Console.WriteLine("Data Field #1is missing")
                            Return Result
                        End If

                    Else    '       temp is not DL,M
                        Console.WriteLine("Command is not: DL,M")
                        Return Result

                    End If
                Else        'Index=0
                    Console.WriteLine("Delimiter ':' is missing")
                    Return Result
                End If


            Case "c"
                ExpectedCnt = 2
                Index = InStr(Reply, MySeparator)
                If Index > 0 Then
                    temp = Left(Reply, Index - 1)
                    If temp = "DLC" Then
                        ' Only the first comma splits. "DLC:2,100" stores "2" as DL_Configuratin
                        ' and "100" as DL_NumOfSamples.
                        Value = Mid(Reply, Index + 1)        'Value= DL_Configuratin , DL_NumOfSamples,
                        MySeparator = ","
                        Index = InStr(Value, MySeparator)
                        If Index > 0 Then
                            temp = Left(Value, Index - 1)    'temp=DL_Configuration
                            allGiDevices(MainForm.CurDevInd).DL_Configuratin = temp
                            If myCommandInfo.NumOfArg = 1 Then
                                If Not PanelNotExist Then
                                    ' The number is used directly as the combo box position, so
                                    ' "2" selects the third item.
                                    DataLog_Panel.GetInstance().ComboBox1.SelectedIndex = Val(temp)
                                End If

                            End If

                            Cnt = Cnt + 1       'successfully got the 1st datafield

                            temp = Mid(Value, Index + 1)    'temp = DL_NumOfsamples,
                            If Len(temp) > 0 Then ' Data Field #2: DL_NumOfSamples
                                allGiDevices(MainForm.CurDevInd).DL_NumOfSamples = temp
                                If myCommandInfo.NumOfArg = 1 Then
                                    If Not PanelNotExist Then
                                        ' CInt(Val("100")) sets the control to 100, while the copy
                                        ' in allGiDevices stays as text.
                                        DataLog_Panel.GetInstance().NumericUpDown1.Value = CInt(Val(temp))
                                    End If


                                End If


                                Cnt = Cnt + 1       'successfully got the 2nd datafield
                            Else
                                Console.WriteLine("Data Field #2 is missing")
                                Return Result
                            End If

                        Else        'there is no 2nd delimiter in the string.
                            Console.WriteLine("Data Field #1 is missing")
                            Return Result
                        End If
                    Else    '       temp is not DL,C
                        Console.WriteLine("Command is not: DL,C")
                        Return Result
                    End If
                Else        'Index=0
                    Console.WriteLine("Delimiter ':' is missing")
                    Return Result
                End If

            Case "v"
                ExpectedCnt = 1
                Index = InStr(Reply, MySeparator)
                If Index > 0 Then
                    temp = Left(Reply, Index - 1)
                    If temp = "DLV" Then
                        temp = Mid(Reply, Index + 1)

                        If Len(temp) > 0 Then
                            ' DL_PV is kept as text. In the single-argument form, its number
                            ' selects the ComboBox2 item at that position.
                            allGiDevices(MainForm.CurDevInd).DL_PV = temp
                            If myCommandInfo.NumOfArg = 1 Then
                                If Not PanelNotExist Then
                                    DataLog_Panel.GetInstance().ComboBox2.SelectedIndex = Val(temp)
                                End If


                            End If


                            Cnt = Cnt + 1
                        Else
                            Console.WriteLine("Data Field #1is missing")
                            Return Result
                        End If
                    Else

                        Console.WriteLine("Command is not: DL,V")
                        Return Result

                    End If
                Else
                    Console.WriteLine("Delimiter ':' is missing")
                    Return Result

                End If

            Case "i"
                ExpectedCnt = 1
                Index = InStr(Reply, MySeparator)
                If Index > 0 Then
                    temp = Left(Reply, Index - 1)
                    If temp = "DLI" Then
                        temp = Mid(Reply, Index + 1)
                        If Len(temp) > 0 Then
                            ' The value is stored as text, and the panel shows the same number, so
                            ' "60" sets NumericUpDown2 to 60.
                            allGiDevices(MainForm.CurDevInd).DL_SampleInterval = temp
                            If myCommandInfo.NumOfArg = 1 Then
                                If Not PanelNotExist Then
                                    DataLog_Panel.GetInstance().NumericUpDown2.Value = CInt(Val(temp))
                                End If


                            End If


                            Cnt = Cnt + 1
                        Else
                            Console.WriteLine("Data Field #1 is missing")
                            Return Result
                        End If
                    Else        'temp is not DL,I
                        Console.WriteLine("Command is not: DL,I")
                        Return Result

                    End If
                Else            ' string doesn't include ":"
                    Console.WriteLine("Delimiter ':' is missing")
                    Return Result

                End If

            Case "t"
                ExpectedCnt = 2
                Index = InStr(Reply, MySeparator)
                If Index > 0 Then
                    temp = Left(Reply, Index - 1)
                    If temp = "DLT" Then
                        ' The split is the same as in "c". "DLT:1,3" stores DL_StartCond "1" and
                        ' DL_StopCond "3", and each one selects the combo item at that position
                        ' when the panel is updated.
                        Value = Mid(Reply, Index + 1)                'Value= DL_StartCondition , DL_StopCondition,
                        MySeparator = ","
                        Index = InStr(Value, MySeparator)
                        If Index > 0 Then
                            temp = Left(Value, Index - 1)
                            allGiDevices(MainForm.CurDevInd).DL_StartCond = temp
                            If myCommandInfo.NumOfArg = 1 Then
                                If Not PanelNotExist Then
                                    DataLog_Panel.GetInstance().ComboBox3.SelectedIndex = Val(temp)
                                End If


                            End If


                            Cnt = Cnt + 1       'successfully got the 1st datafield
                            temp = Mid(Value, Index + 1)
                            If Len(temp) > 0 Then ' Data Field #2: DL_StopCond
                                allGiDevices(MainForm.CurDevInd).DL_StopCond = temp
                                If myCommandInfo.NumOfArg = 1 Then
                                    If Not PanelNotExist Then
                                        DataLog_Panel.GetInstance().ComboBox4.SelectedIndex = Val(temp)
                                    End If


                                End If


                                Cnt = Cnt + 1       'successfully got the 2nd datafield
                            Else
                                Console.WriteLine("Data Field #2 is missing")
                                Return Result
                            End If

                        Else        'there is no 2nd delimiter in the string.
                            Console.WriteLine("Data Field #1 is missing")
                            Return Result
                        End If
                    Else    '       temp is not DL,T
                        Console.WriteLine("Command is not: DL,T")
                        Return Result
                    End If
                Else        'Index=0
                    Console.WriteLine("Delimiter ':' is missing")
                    Return Result
                End If
            Case "s"
                ExpectedCnt = 2
                Index = InStr(Reply, MySeparator)
                If Index > 0 Then
                    temp = Left(Reply, Index - 1)
                    If temp = "DLS" Then
                        Value = Mid(Reply, Index + 1)        'Value= current sample index, rate of change 
                        MySeparator = ","
                        Index = InStr(Value, MySeparator)
                        If Index > 0 Then
                            temp = Left(Value, Index - 1)    'temp=current sample index 
                            ' For "DLS:10,2.5", DL_CI becomes "10". In the single-argument form,
                            ' the ROC label below shows "2.5".
                            allGiDevices(MainForm.CurDevInd).DL_CI = temp
                            If myCommandInfo.NumOfArg = 1 Then
                                If Not PanelNotExist Then
                                    DataLog_Panel.GetInstance().lblDL_CI.Text = temp
                                End If


                            End If


                            Cnt = Cnt + 1       'successfully got the 1st datafield
                            temp = Mid(Value, Index + 1)    'temp = DL_ROC

                            ' The second field is only shown on the panel and is not kept in
                            ' allGiDevices.
                            If Len(temp) > 0 Then
                                If myCommandInfo.NumOfArg = 1 Then
                                    If Not PanelNotExist Then
                                        DataLog_Panel.GetInstance().lblDL_ROC.Text = temp
                                    End If


                                End If
                                ' This runs for any argument count. When the download window is
                                ' active, its NumericUpDown2 is set from the stored DL_CI, one
                                ' lower when above zero, so "10" gives 9 and "0" stays 0.
                                If DL_FromEE.DL_Active Then
                                    Index = Val(allGiDevices(MainForm.CurDevInd).DL_CI)

                                    If Index > 0 Then
                                        DL_FromEE.NumericUpDown2.Value = Index - 1
                                    Else
                                        DL_FromEE.NumericUpDown2.Value = Index
                                    End If

                                End If

                                Cnt = Cnt + 1       'successfully got the 2nd datafield
                            Else
                                Console.WriteLine("Data Field #2 is missing")
                                Return Result
                            End If

                        Else        'there is no 2nd delimiter in the string.
                            Console.WriteLine("Data Field #1 is missing")
                            Return Result
                        End If
                    Else    '       temp is not DL,S
                        Console.WriteLine("Command is not: DL,S")
                        Return Result
                    End If
                Else        'Index=0
                    Console.WriteLine("Delimiter ':' is missing")
                    Return Result
                End If


            ' The whole reply must be exactly "DLZ", with no ':' part. ExpectedCnt is 0 and
            ' nothing is counted, so a match returns True after DL_CI is reset to "0". The panel
            ' label follows for any argument count.
            Case "z"
                ExpectedCnt = 0
                If Len(Reply) > 0 Then
                    If Reply = "DLZ" Then
                        allGiDevices(MainForm.CurDevInd).DL_CI = "0"
                        If Not PanelNotExist Then
                            DataLog_Panel.GetInstance().lblDL_CI.Text = "0"
                        End If

                    Else
                        Console.WriteLine("Command is not: DL,Z")
                        Return Result
                    End If
                Else
                    Console.WriteLine("Field is missing")
                    Return Result
                End If

            ' The record number is the second argument, converted by CInt at every access, so a
            ' non-numeric argument throws. With any other argument count, ExpectedCnt stays 0 and
            ' the call returns True without touching a record.
            Case "r"
                If (myCommandInfo.NumOfArg = 2) Then
                    ExpectedCnt = 3
                    MySeparator = "EMPTY"

                    Index = InStr(Reply, MySeparator)
                    ' An "EMPTY" reply marks the slot by putting "EMPTY" in the date and clearing
                    ' the time and value. Cnt stays 0 against 3, so the call returns False and
                    ' nothing is appended.
                    If Index > 0 Then
                        DL_FromEE.allDLRecords(CInt(myCommandInfo.Arguments(1))).DL_Date = "EMPTY"
                        DL_FromEE.allDLRecords(CInt(myCommandInfo.Arguments(1))).DL_Time = ""
                        DL_FromEE.allDLRecords(CInt(myCommandInfo.Arguments(1))).PV_Value = ""
                    Else
                        ' The date runs to the first space, the time to the second, and all
                        ' remaining text is the value. "D T 23.4" stores those three fields and
                        ' appends "D", "T" and "23.4" separated by tabs.
                        MySeparator = " "
                        Index = InStr(Reply, MySeparator)
                        If Index > 0 Then
                            temp = Left(Reply, Index - 1)
                            DL_FromEE.allDLRecords(CInt(myCommandInfo.Arguments(1))).DL_Date = temp
                            Cnt = Cnt + 1

                            Value = Mid(Reply, Index + 1)
                            Index = InStr(Value, MySeparator)
                            If Index > 0 Then
                                temp = Left(Value, Index - 1)
                                DL_FromEE.allDLRecords(CInt(myCommandInfo.Arguments(1))).DL_Time = temp
                                Cnt = Cnt + 1

                                temp = Mid(Value, Index + 1)
                                If Len(temp) > 0 Then
                                    DL_FromEE.allDLRecords(CInt(myCommandInfo.Arguments(1))).PV_Value = temp
                                    ' The line is appended whenever a record parses, with no check
                                    ' of DL_Active.
                                    Value = DL_FromEE.allDLRecords(CInt(myCommandInfo.Arguments(1))).DL_Date + vbTab + DL_FromEE.allDLRecords(CInt(myCommandInfo.Arguments(1))).DL_Time + vbTab + DL_FromEE.allDLRecords(CInt(myCommandInfo.Arguments(1))).PV_Value + vbNewLine
                                    DL_FromEE.TextBox1.AppendText(Value)
                                    DL_FromEE.TextBox1.ScrollToCaret()
                                    Cnt = Cnt + 1
                                Else
                                    Console.WriteLine("Data Field #2 is missing")
                                    Return Result
                                End If

                            Else
                                Console.WriteLine("Data Field #1 is missing")
                                Return Result
                            End If


                        Else
                            Console.WriteLine("Delimiter ':' is missing")
                            Return Result
                        End If


                    End If

                End If

        End Select

        ' Only an "EMPTY" record reaches this point with a mismatch. Unknown sub-commands and "r"
        ' without exactly two arguments leave both counts at 0 and return True.
        If Cnt = ExpectedCnt Then
            Result = True
        End If

        Return Result

    End Function

End Class
