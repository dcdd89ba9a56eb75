' Process_TA_Message and Process_PA_Message read a device's reply to a temperature-alarm or
' pressure-alarm command. Each function picks a branch from the first argument and the argument
' count of the pending command in myCommandInfo. It then checks that the header before ':' in the
' reply matches, and copies the values after it into the device record chosen by
' MainForm.CurDevInd. In the "s" status branch, when the matching alarm panel already has an
' instance, the parsed values are also shown in that panel's controls. The two functions have the
' same shape, except that the pressure one divides its limit values by 6894.757 and formats them
' before storing. The Boolean result is True only when the "s" branch stores all five fields;
' every other path returns False.
Imports System
Imports System.IO.Ports
Imports System.Timers
Imports System.Windows.Forms

Partial Public Class ComPorts

    '-----------************************************

    Friend Function Process_TA_Message(ByVal Reply As String) As Boolean
        ' Reads the reply to a "ta" command. myCommandInfo must already hold the command that
        ' produced Reply, because its first argument and argument count choose the branch, not the
        ' reply text. Values are stored as the reply's text, except the latch, which becomes a
        ' Boolean.
        Dim tmp_Str As String
        Dim tmpLen As Integer
        Dim tmpData As String
        ' Starts False and is set True in one place only, the "s" branch, so every other branch
        ' returns False even after it has stored its value.
        Dim passed As Boolean = False
        ' Counts the fields stored by the "s" branch. Integer locals start at 0, so after all five
        ' fields it reaches 5 and matches NumOfObjects.
        Dim NumGoodArg As Integer
        Dim NumOfObjects As Integer
        Dim delimPos As Integer
        Dim Delimiter As String
        Dim TAbNoPanel As Boolean

        Delimiter = ":"
        TAbNoPanel = False
        ' Checked once, before any parsing. When no panel instance exists, the device record is
        ' still updated but no control is touched.
        TAbNoPanel = (TempAlarmPanel.panelInstance Is Nothing)

        ' A letter not listed here, or a listed letter with another argument count, falls through
        ' to return False; only "h" and "l" log a message for the wrong count.
        Select Case myCommandInfo.Arguments(0)
            ' Status reply: header "TAS", then five comma-separated fields in this order: mode,
            ' low limit, high limit, delay and latch. For example, "TAS:E,0010,0050,005,1" stores
            ' mode "E", limits "0010" and "0050", delay "005" and latch True, and returns True.
            Case "s"
                If myCommandInfo.NumOfArg = 1 Then  '"ta,s"
                    NumOfObjects = 5
                    ' InStr is 1-based and returns 0 when the delimiter is absent, so delimPos - 1
                    ' is the length of the header. For "TAS:E,..." delimPos is 4 and the header is
                    ' "TAS".
                    delimPos = InStr(Reply, Delimiter)
                    If delimPos > 0 Then
                        tmp_Str = Left(Reply, delimPos - 1)  'tmp_Str = "TAS"
                        If tmp_Str = "TAS" Then
                            tmpData = Mid(Reply, delimPos + 1) 'tmpData = "ALWAYS,0000,0000,005,0"
                            ' The header ends at ':' but the fields are separated by ',', so the
                            ' delimiter is switched once the header is cut off. Every later InStr
                            ' in this branch searches for commas.
                            Delimiter = ","
                            delimPos = InStr(tmpData, Delimiter)
                            '----------------
                            If delimPos > 0 Then
                                tmp_Str = Left(tmpData, delimPos - 1)  'temp_Str="ALWAYS"
                                ' Each field is written to the device record as soon as it is cut
                                ' out. If a later field fails, the earlier ones stay stored while
                                ' the function returns False.
                                allGiDevices(MainForm.CurDevInd).TempAlarmMode = tmp_Str
                                If TAbNoPanel = False Then
                                    ' RadioButton1 is checked only for the exact mode text "E";
                                    ' any other text, such as "D", clears it.
                                    If tmp_Str = "E" Then
                                        TempAlarmPanel.GetInstance.RadioButton1.Checked = True
                                    Else
                                        TempAlarmPanel.GetInstance.RadioButton1.Checked = False
                                    End If
                                End If
                                ' Mid from delimPos + 1 drops the field and its comma, so each later
                                ' step looks only at what remains.
                                tmpData = Mid(tmpData, delimPos + 1)  '"0000,0000,005,0"
                                '-----------
                                NumGoodArg = NumGoodArg + 1
                                delimPos = InStr(tmpData, Delimiter)
                                If delimPos > 0 Then
                                    tmp_Str = Left(tmpData, delimPos - 1) '"0000"
                                    ' The limit is kept as the raw text, leading zeros included
                                    ' (e.g. "0010"), with no numeric check.
                                    allGiDevices(MainForm.CurDevInd).LowTempAlarmLimit = tmp_Str
                                    If TAbNoPanel = False Then
                                        TempAlarmPanel.GetInstance.txtAlarmLTL.Text = tmp_Str
                                    End If
                                    tmpData = Mid(tmpData, delimPos + 1)  '"0000,005,0"

                                    NumGoodArg = NumGoodArg + 1
                                    delimPos = InStr(tmpData, Delimiter)
                                    If delimPos > 0 Then
                                        tmp_Str = Left(tmpData, delimPos - 1)  '"0000"
                                        allGiDevices(MainForm.CurDevInd).HighTempAlarmLimit = tmp_Str
                                        If TAbNoPanel = False Then
                                            TempAlarmPanel.GetInstance.txtAlarmHTL.Text = tmp_Str
                                        End If
                                        tmpData = Mid(tmpData, delimPos + 1) '005,0"

                                        NumGoodArg = NumGoodArg + 1
                                        delimPos = InStr(tmpData, Delimiter)    '005,0"
                                        ' The delay must be followed by a comma because the latch
                                        ' is a fifth field. For "TAS:E,0010,0050,005" there is
                                        ' none, and the branch fails here after three fields are
                                        ' stored.
                                        If delimPos > 0 Then
                                            tmpLen = Len(tmpData)
                                            If tmpLen > 0 Then
                                                tmp_Str = Left(tmpData, delimPos - 1) '"005"
                                                allGiDevices(MainForm.CurDevInd).TempAlarmDelay = tmp_Str
                                                If TAbNoPanel = False Then
                                                    ' Val turns "005" into 5. NumericUpDown raises an
                                                    ' exception when the assigned value lies outside its
                                                    ' Minimum to Maximum range.
                                                    TempAlarmPanel.GetInstance.NumericUpDown1.Value = Val(tmp_Str)
                                                End If
                                                NumGoodArg = NumGoodArg + 1
                                                ' Everything after the fourth comma becomes the
                                                ' latch text, including any further commas, since no
                                                ' more splitting is done.
                                                tmpData = Mid(tmpData, delimPos + 1)  '0"
                                                tmpLen = Len(tmpData)
                                                ' An empty tail, as in "TAS:E,0010,0050,005,", ends
                                                ' the branch here with four fields already stored.
                                                If tmpLen > 0 Then
                                                    tmp_Str = tmpData
                                                    ' Only text that Val reads as 1 sets the latch. "0",
                                                    ' "2" or text with no leading number (which Val
                                                    ' reads as 0) all clear it.
                                                    If Val(tmp_Str) = 1 Then
                                                        allGiDevices(MainForm.CurDevInd).TempAlarmLatch = True
                                                        If TAbNoPanel = False Then TempAlarmPanel.GetInstance.CheckBox3.Checked = True
                                                    Else
                                                        allGiDevices(MainForm.CurDevInd).TempAlarmLatch = False
                                                        If TAbNoPanel = False Then TempAlarmPanel.GetInstance.CheckBox3.Checked = False
                                                    End If
                                                    NumGoodArg = NumGoodArg + 1
                                                Else
                                                    Console.WriteLine("Argument#6 is missing")
                                                    Return passed
                                                End If
                                            Else
                                                Console.WriteLine("Argument#5 is missing")
                                                Return passed
                                            End If          '"0000,005,0"
                                        Else
                                            Console.WriteLine("Argument#5 is missing")
                                            Return passed
                                        End If
                                    Else
                                        Console.WriteLine("Argument#4 is missing")
                                        Return passed
                                    End If
                                Else
                                    Console.WriteLine("Argument#3 is missing")
                                    Return passed
                                End If
                            Else
                                Console.WriteLine("Argument#1 is missing")
                                Return passed
                            End If
                        Else
                            Console.WriteLine("Command is not: ta")
                            Return passed
                        End If
                    Else
                        Console.WriteLine("Delimiter ':' is missing")
                        Return passed
                    End If
                    ' Reached only when every nested step succeeded, so NumGoodArg is 5 here and
                    ' the result becomes True.
                    If NumGoodArg = NumOfObjects Then
                        passed = True
                    End If
                End If
            Case "b"
                ' Latch-set reply with header "TAB". With any other argument count this branch
                ' does nothing and the function returns False without a message.
                If myCommandInfo.NumOfArg = 2 Then  '"ta,b,x"
                    NumOfObjects = 1
                    delimPos = InStr(Reply, Delimiter)
                    If delimPos > 0 Then
                        tmp_Str = Left(Reply, delimPos - 1)  'tmp_Str = "TAB"
                        If tmp_Str = "TAB" Then
                            tmpData = Mid(Reply, delimPos + 1)   '0 or 1
                            tmpLen = Len(tmpData)
                            If tmpLen > 0 Then
                                ' "1" sets the latch; "0", any other number, or unreadable text
                                ' clears it.
                                If Val(tmpData) = 1 Then
                                    allGiDevices(MainForm.CurDevInd).TempAlarmLatch = True
                                Else
                                    allGiDevices(MainForm.CurDevInd).TempAlarmLatch = False
                                End If
                            Else
                                Console.WriteLine("Argument#1 is missing")
                                Return passed
                            End If
                        Else
                            Console.WriteLine("Command is not: TA,B")
                            Return passed
                        End If
                    Else
                        Console.WriteLine("Delimiter ':' is missing")
                        Return passed
                    End If
                End If
            Case "a"
                ' Delay-set reply with header "TAA". The delay is stored as raw text, like in the
                ' "s" branch.
                If myCommandInfo.NumOfArg = 2 Then  '"ta,a,x"
                    NumOfObjects = 1
                    delimPos = InStr(Reply, Delimiter)
                    If delimPos > 0 Then
                        tmp_Str = Left(Reply, delimPos - 1) 'tmp_Str = "TAA"
                        If tmp_Str = "TAA" Then
                            tmpData = Mid(Reply, delimPos + 1)     'set value
                            tmpLen = Len(tmpData)
                            If tmpLen > 0 Then
                                ' A negative value such as "-3" is ignored and the old delay is
                                ' kept. Text Val cannot read counts as 0, so it passes this test
                                ' and is stored as it is.
                                If Val(tmpData) >= 0 Then
                                    allGiDevices(MainForm.CurDevInd).TempAlarmDelay = tmpData
                                End If
                            Else
                                Console.WriteLine("Argument#1 is missing")
                                Return passed
                            End If
                        Else
                            Console.WriteLine("Command is not: TA,A")
                            Return passed
                        End If
                    Else
                        Console.WriteLine("Delimiter ':' is missing")
                        Return passed
                    End If
                End If
            Case "E", "D"
                ' Enable/disable reply. The header is only "TA", and the whole text after ':'
                ' becomes the mode, whether "E" or "D" was sent.
                If myCommandInfo.NumOfArg = 1 Then   '"ta,E" or "ta,D"
                    NumOfObjects = 1
                    delimPos = InStr(Reply, Delimiter)
                    If delimPos > 0 Then
                        tmp_Str = Left(Reply, delimPos - 1) 'tmp_Str = "TA"
                        If tmp_Str = "TA" Then
                            tmpData = Mid(Reply, delimPos + 1) 'set value
                            tmpLen = Len(tmpData)
                            If tmpLen > 0 Then
                                allGiDevices(MainForm.CurDevInd).TempAlarmMode = tmpData
                            Else
                                Console.WriteLine("Argument#1 is missing")
                                Return passed
                            End If
                        Else
                            Console.WriteLine("Command is not: TA,E or TA,D")
                            Return passed
                        End If
                    Else
                        Console.WriteLine("Delimiter ':' is missing")
                        Return passed
                    End If
                End If

            ' High/low limit reply. The reply header, not the command letter, decides which limit
            ' is written, so a "TAL" reply to an "h" command sets the low limit.
            Case "h", "l"
                If myCommandInfo.NumOfArg = 2 Then   '"ta,H,x" or "ta,L,x"
                    NumOfObjects = 1
                    delimPos = InStr(Reply, Delimiter)
                    If delimPos > 0 Then
                        tmp_Str = Left(Reply, delimPos - 1) 'tmp_Str = "TAH" or "TAL"
                        ' There is no length check here, so a reply of "TAH:" stores an empty
                        ' limit.
                        tmpData = Mid(Reply, delimPos + 1)
                        If tmp_Str = "TAH" Then
                            allGiDevices(MainForm.CurDevInd).HighTempAlarmLimit = tmpData
                        Else
                            If tmp_Str = "TAL" Then
                                allGiDevices(MainForm.CurDevInd).LowTempAlarmLimit = tmpData
                            Else
                                Console.WriteLine("Command is not: TA,H or TA,L")
                                Return passed
                            End If
                        End If
                    Else
                        Console.WriteLine("Delimiter ':' is missing")
                        Return passed
                    End If
                Else
                    Console.WriteLine("Wrong number of arguments")
                    Return passed
                End If
            Case "r"
                ' Alarm-reading reply with header "TAR"; the text after ':' is the reading itself.
                If myCommandInfo.NumOfArg = 1 Then   '"ta,r"
                    NumOfObjects = 1
                    delimPos = InStr(Reply, Delimiter)   'delimPos = 4
                    If delimPos > 0 Then
                        tmp_Str = Left(Reply, delimPos - 1) 'tmp_str="TAR"
                        If tmp_Str = "TAR" Then
                            tmpData = Mid(Reply, delimPos + 1) 'tmpData = "N"
                            tmpLen = Len(tmpData)
                            If tmpLen > 0 Then
                                ' Only the single letters N, L, H and D are stored; any other
                                ' non-empty text is dropped without a message. The reading goes to
                                ' allPiDevices, not allGiDevices, using the same index
                                ' MainForm.CurDevInd.
                                If tmpData = "N" Or tmpData = "L" Or tmpData = "H" Or tmpData = "D" Then
                                    allPiDevices(MainForm.CurDevInd).TempAlarmReading = tmpData
                                End If
                            Else
                                Console.WriteLine("Argument#1 is missing")
                                Return passed
                            End If
                        Else
                            Console.WriteLine("Command is not: TA,R")
                            Return passed
                        End If
                    Else
                        Console.WriteLine("Delimiter ':' is missing")
                        Return passed
                    End If
                End If
        End Select
        ' Every branch except a completed "s" reaches here with passed still False, whether or not
        ' it stored a value.
        Return passed
    End Function
    '---------------------------------------
    Friend Function Process_PA_Message(ByVal Reply As String) As Boolean
        ' Reads the reply to a "pa" command, using the same branch choice and nesting as
        ' Process_TA_Message with headers PAS, PAB, PAA, PA, PAH, PAL and PAR. The difference is
        ' that limit fields are scaled and formatted before they are stored.
        Dim tmp_Str As String
        Dim tmpLen As Integer
        Dim tmpData As String
        Dim passed As Boolean = False
        Dim NumGoodArg As Integer
        Dim NumOfObjects As Integer
        Dim delimPos As Integer
        ' Holds a limit after division by 6894.757, before it is formatted as text.
        Dim doubleHolder As Double
        Dim Delimiter As String
        Dim PAbNoPanel As Boolean
        Dim oneStr As String

        Delimiter = ":"
        PAbNoPanel = False
        ' Checked once; when no pressure panel instance exists, only the device record is updated.
        PAbNoPanel = (PresAlarmPanel.panelInstance Is Nothing)

        Select Case myCommandInfo.Arguments(0)
            Case "s"
                If myCommandInfo.NumOfArg = 1 Then  '"pa,s"
                    ' Status reply "PAS:" with the fields mode, low limit, high limit, delay and
                    ' latch. As in the temperature version, True is returned only after all five
                    ' are stored.
                    NumOfObjects = 5
                    delimPos = InStr(Reply, Delimiter)
                    If delimPos > 0 Then
                        tmp_Str = Left(Reply, delimPos - 1)  'tmp_Str = "PAS"
                        If tmp_Str = "PAS" Then
                            tmpData = Mid(Reply, delimPos + 1) 'tmpData = "ALWAYS,0000,0000,005,0"
                            ' The fields after the header are comma-separated, so every later
                            ' search in this branch looks for ','.
                            Delimiter = ","
                            delimPos = InStr(tmpData, Delimiter)
                            '----------------
                            If delimPos > 0 Then
                                tmp_Str = Left(tmpData, delimPos - 1)  'temp_Str="ALWAYS"
                                ' Stored before the later fields are checked, so a reply that
                                ' fails further on still changes the mode.
                                allGiDevices(MainForm.CurDevInd).PresAlarmMode = tmp_Str
                                If PAbNoPanel = False Then
                                    ' RadioButton1 is checked only for the exact mode "E"; any
                                    ' other mode clears it.
                                    If tmp_Str = "E" Then
                                        PresAlarmPanel.GetInstance.RadioButton1.Checked = True
                                    Else
                                        PresAlarmPanel.GetInstance.RadioButton1.Checked = False
                                    End If
                                End If
                                tmpData = Mid(tmpData, delimPos + 1)  '"0000,0000,005,0"
                                '-----------
                                NumGoodArg = NumGoodArg + 1
                                delimPos = InStr(tmpData, Delimiter)
                                If delimPos > 0 Then
                                    tmp_Str = Left(tmpData, delimPos - 1) '"0000"
                                    ' The raw field is read with Val, divided by 6894.757, and
                                    ' formatted with at most three decimals, so "10000" becomes
                                    ' about 1.45. Unreadable text reads as 0. The record and the
                                    ' panel both get the formatted text, not the raw field.
                                    doubleHolder = (Val(tmp_Str)) / 6894.757
                                    oneStr = Format(doubleHolder, "####.###")
                                    allGiDevices(MainForm.CurDevInd).LowPresAlarmLimit = oneStr
                                    If PAbNoPanel = False Then
                                        PresAlarmPanel.GetInstance.txtAlarmLPL.Text = oneStr
                                    End If
                                    tmpData = Mid(tmpData, delimPos + 1)  '"0000,005,0"

                                    NumGoodArg = NumGoodArg + 1
                                    delimPos = InStr(tmpData, Delimiter)
                                    If delimPos > 0 Then
                                        tmp_Str = Left(tmpData, delimPos - 1)  '"0000"
                                        ' Uses the same scaling and format as the low limit.
                                        doubleHolder = (Val(tmp_Str)) / 6894.757
                                        oneStr = Format(doubleHolder, "####.###")
                                        allGiDevices(MainForm.CurDevInd).HighPresAlarmLimit = oneStr
                                        If PAbNoPanel = False Then
                                            PresAlarmPanel.GetInstance.txtAlarmHPL.Text = oneStr
                                        End If
                                        tmpData = Mid(tmpData, delimPos + 1) '005,0"

                                        NumGoodArg = NumGoodArg + 1
                                        ' The delay needs a comma after it because the latch
                                        ' follows; without one this branch fails after three
                                        ' fields are stored.
                                        delimPos = InStr(tmpData, Delimiter)    '005,0"
                                        If delimPos > 0 Then
                                            tmpLen = Len(tmpData)
                                            If tmpLen > 0 Then
                                                tmp_Str = Left(tmpData, delimPos - 1) '"005"
                                                ' Unlike the limits, the delay is stored unscaled,
                                                ' as raw text.
                                                allGiDevices(MainForm.CurDevInd).PresAlarmDelay = tmp_Str
                                                If PAbNoPanel = False Then
                                                    ' Val of the delay text sets the control; a value
                                                    ' outside the control's Minimum to Maximum range
                                                    ' raises an exception.
                                                    PresAlarmPanel.GetInstance.NumericUpDown1.Value = Val(tmp_Str)
                                                End If
                                                NumGoodArg = NumGoodArg + 1
                                                tmpData = Mid(tmpData, delimPos + 1)  '0"
                                                tmpLen = Len(tmpData)
                                                If tmpLen > 0 Then
                                                    tmp_Str = tmpData
                                                    ' Only a value that Val reads as 1 sets the latch;
                                                    ' anything else clears it.
                                                    If Val(tmp_Str) = 1 Then
                                                        allGiDevices(MainForm.CurDevInd).PresAlarmLatch = True
                                                        If PAbNoPanel = False Then PresAlarmPanel.GetInstance.CheckBox3.Checked = True
                                                    Else
                                                        allGiDevices(MainForm.CurDevInd).PresAlarmLatch = False
                                                        If PAbNoPanel = False Then PresAlarmPanel.GetInstance.CheckBox3.Checked = False
                                                    End If
                                                    NumGoodArg = NumGoodArg + 1
                                                Else
                                                    Console.WriteLine("Argument#6 is missing")
                                                    Return passed
                                                End If
                                            Else
                                                Console.WriteLine("Argument#5 is missing")
                                                Return passed
                                            End If          '"0000,005,0"
                                        Else
                                            Console.WriteLine("Argument#5 is missing")
                                            Return passed
                                        End If
                                    Else
                                        Console.WriteLine("Argument#4 is missing")
                                        Return passed
                                    End If
                                Else
                                    Console.WriteLine("Argument#3 is missing")
                                    Return passed
                                End If
                            Else
                                Console.WriteLine("Argument#1 is missing")
                                Return passed
                            End If
                        Else
                            Console.WriteLine("Command is not: ta")
                            Return passed
                        End If
                    Else
                        Console.WriteLine("Delimiter ':' is missing")
                        Return passed
                    End If
                    ' All five fields were stored when execution gets here, so the result becomes
                    ' True.
                    If NumGoodArg = NumOfObjects Then
                        passed = True
                    End If
                End If
            Case "b"
                ' Latch-set reply "PAB"; "1" sets the latch and any other value clears it. A
                ' different argument count leaves the record unchanged.
                If myCommandInfo.NumOfArg = 2 Then  '"pa,b,x"
                    NumOfObjects = 1
                    delimPos = InStr(Reply, Delimiter)
                    If delimPos > 0 Then
                        tmp_Str = Left(Reply, delimPos - 1)  'tmp_Str = "PAB"
                        If tmp_Str = "PAB" Then
                            tmpData = Mid(Reply, delimPos + 1)   '0 or 1
                            tmpLen = Len(tmpData)
                            If tmpLen > 0 Then
                                If Val(tmpData) = 1 Then
                                    allGiDevices(MainForm.CurDevInd).PresAlarmLatch = True
                                Else
                                    allGiDevices(MainForm.CurDevInd).PresAlarmLatch = False
                                End If
                            Else
                                Console.WriteLine("Argument#1 is missing")
                                Return passed
                            End If
                        Else
                            Console.WriteLine("Command is not: PA,B")
                            Return passed
                        End If
                    Else
                        Console.WriteLine("Delimiter ':' is missing")
                        Return passed
                    End If
                End If
            Case "a"
                If myCommandInfo.NumOfArg = 2 Then  '"pa,a,x"
                    NumOfObjects = 1
                    delimPos = InStr(Reply, Delimiter)
                    If delimPos > 0 Then
                        tmp_Str = Left(Reply, delimPos - 1) 'tmp_Str = "PAA"
                        If tmp_Str = "PAA" Then
                            tmpData = Mid(Reply, delimPos + 1)     'set value
                            tmpLen = Len(tmpData)
                            If tmpLen > 0 Then
                                ' A negative delay is ignored and the old one kept; text that Val
                                ' cannot read counts as 0 and is stored unchanged.
                                If Val(tmpData) >= 0 Then
                                    allGiDevices(MainForm.CurDevInd).PresAlarmDelay = tmpData
                                End If
                            Else
                                Console.WriteLine("Argument#1 is missing")
                                Return passed
                            End If
                        Else
                            Console.WriteLine("Command is not: PA,A")
                            Return passed
                        End If
                    Else
                        Console.WriteLine("Delimiter ':' is missing")
                        Return passed
                    End If
                End If
            Case "E", "D"
                ' Enable/disable reply with header "PA"; the whole tail after ':' is stored as the
                ' mode.
                If myCommandInfo.NumOfArg = 1 Then   '"pa,E" or "pa,D"
                    NumOfObjects = 1
                    delimPos = InStr(Reply, Delimiter)
                    If delimPos > 0 Then
                        tmp_Str = Left(Reply, delimPos - 1) 'tmp_Str = "PA"
                        If tmp_Str = "PA" Then
                            tmpData = Mid(Reply, delimPos + 1) 'set value
                            tmpLen = Len(tmpData)
                            If tmpLen > 0 Then
                                allGiDevices(MainForm.CurDevInd).PresAlarmMode = tmpData
                            Else
                                Console.WriteLine("Argument#1 is missing")
                                Return passed
                            End If
                        Else
                            Console.WriteLine("Command is not: PA,E or PA,D")
                            Return passed
                        End If
                    Else
                        Console.WriteLine("Delimiter ':' is missing")
                        Return passed
                    End If
                End If

            Case "h", "l"
                If myCommandInfo.NumOfArg = 2 Then   '"pa,H,x" or "pa,L,x"
                    NumOfObjects = 1
                    delimPos = InStr(Reply, Delimiter)
                    If delimPos > 0 Then
                        tmp_Str = Left(Reply, delimPos - 1) 'tmp_Str = "PAH" or "PAL"
                        tmpData = Mid(Reply, delimPos + 1)
                        ' The header picks the limit as in Process_TA_Message, but the value is
                        ' scaled by 6894.757 and formatted like the "s" branch. An empty tail
                        ' reads as 0 through Val and so is stored as the formatted zero.
                        If tmp_Str = "PAH" Then
                            doubleHolder = (Val(tmpData)) / 6894.757
                            allGiDevices(MainForm.CurDevInd).HighPresAlarmLimit = Format(doubleHolder, "####.###")
                        Else
                            If tmp_Str = "PAL" Then
                                doubleHolder = (Val(tmpData)) / 6894.757
                                allGiDevices(MainForm.CurDevInd).LowPresAlarmLimit = Format(doubleHolder, "####.###")
                            Else
                                Console.WriteLine("Command is not: PA,H or PA,L")
                                Return passed
                            End If
                        End If
                    Else
                        Console.WriteLine("Delimiter ':' is missing")
                        Return passed
                    End If
                Else
                    Console.WriteLine("Wrong number of arguments")
                    Return passed
                End If
            Case "r"
                ' Alarm-reading reply with header "PAR"; the text after ':' is the reading.
                If myCommandInfo.NumOfArg = 1 Then   '"pa,r"
                    NumOfObjects = 1
                    delimPos = InStr(Reply, Delimiter)   'delimPos = 4
                    If delimPos > 0 Then
                        tmp_Str = Left(Reply, delimPos - 1) 'tmp_str="PAR"
                        If tmp_Str = "PAR" Then
                            tmpData = Mid(Reply, delimPos + 1) 'tmpData = "N"
                            tmpLen = Len(tmpData)
                            If tmpLen > 0 Then
                                ' Only N, L, H or D is stored, and it goes to allPiDevices rather
                                ' than allGiDevices; any other non-empty reading is dropped
                                ' silently.
                                If tmpData = "N" Or tmpData = "L" Or tmpData = "H" Or tmpData = "D" Then
                                    allPiDevices(MainForm.CurDevInd).PresAlarmReading = tmpData
                                End If
                            Else
                                Console.WriteLine("Argument#1 is missing")
                                Return passed
                            End If
                        Else
                            Console.WriteLine("Command is not: PA,R")
                            Return passed
                        End If
                    Else
                        Console.WriteLine("Delimiter ':' is missing")
                        Return passed
                    End If
                End If
        End Select
        ' Only a completed "s" branch returns True; every other path reaches here or returns early
        ' with False.
        Return passed
    End Function
    '---------------------------------------
End Class
