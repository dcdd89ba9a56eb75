' Parses text replies from a metering device and copies their values into the current device
' record and, when its panel is open, into that panel's controls. Each function reads
' myCommandInfo to choose the reply header it expects, cuts the reply at the first ":" into header
' and data, and for two-value replies cuts the data again at the first ",". Values go into
' allGiDevices at MainForm.CurDevInd as raw text, except date, time and bit masks, which only
' reach panels. myCommandInfo must already describe the command that produced the reply, because
' it picks the case and decides whether panels are written. Every failed check logs to the console
' and returns False; otherwise the result depends on counted versus expected fields.
Imports System.Data.SqlClient
Imports System.IO.Ports
Imports Microsoft.Win32

Partial Public Class ComPorts


    ''' <summary>
    ''' Processing Other Gas: OG,M/G/R/C/Z/W - message
    ''' </summary>
    ''' <param name="Reply">Raw reply string to parse</param>
    ''' <returns>parsing result (false - failed)</returns>
    ''' <remarks></remarks>
    Friend Function Process_OG_Message(ByVal Reply As String) As Boolean
        ' fieldText holds the reply header first and then each data value in turn, so after a
        ' header check it no longer holds the header.
        Dim fieldText As String
        Dim Index As Integer
        ' fieldCount goes up once for each value that is accepted. The final check compares it
        ' with Num_of_data to decide the result.
        Dim fieldCount As Integer
        Dim panelNotLoaded As Boolean
        Dim result As Boolean
        Dim delimiter As String
        ' result starts False and is not changed before the final check, so each early Return
        ' below reports failure.
        result = False
        ' The first cut separates the header from the data at ":". The two-value case reassigns
        ' delimiter to "," to split the data part.
        delimiter = ":"
        panelNotLoaded = False
        ' panelNotLoaded is True when no OtherGasPanel is open. Every "If Not panelNotLoaded" below
        ' touches the panel only when it exists, so replies are still parsed and stored with the
        ' panel closed.
        panelNotLoaded = OtherGasPanel.panelInstance Is Nothing

        ' RemainingStr is used only by the two-value case. It keeps the whole data part after ":"
        ' so it can be split at the comma.
        Dim RemainingStr As String
        ' Num_of_data is the number of values the chosen argument expects: 1 for M, G, R, Z and W,
        ' and 2 for C.
        Dim Num_of_data As Integer
        ' An argument not listed here leaves fieldCount and Num_of_data both at zero, so the function
        ' returns True without reading Reply.
        Select Case myCommandInfo.Arguments(0)

            Case "m"
                Num_of_data = 1
                ' InStr is 1-based and returns 0 when ":" is absent. For example, with Reply
                ' "OGM:1", Index is 4, Left gives "OGM" and Mid(Reply, 5) gives "1".
                Index = InStr(Reply, delimiter)
                If Index > 0 Then
                    fieldText = Left(Reply, Index - 1)
                    ' The header must equal "OGM" exactly. A reply that echoes some other command
                    ' fails here even if its data looks valid.
                    If fieldText = "OGM" Then
                        ' looking for the first data
                        fieldText = Mid(Reply, Index + 1)
                        If Len(fieldText) > 0 Then
                            ' The device record is written before the panel check, so it is
                            ' updated whether or not the panel is open.
                            allGiDevices(MainForm.CurDevInd).OG_DensityMode = fieldText
                            ' The panel is written only when the command had exactly one argument,
                            ' the letter itself. With more arguments the record still changes but
                            ' the panel keeps its current state.
                            If myCommandInfo.NumOfArg = 1 Then
                                If Not panelNotLoaded Then
                                    ' Val reads the leading number and gives 0 for text that does
                                    ' not start with one. So "0" or "x" selects RadioButton1, and
                                    ' "1" or "2" selects RadioButton2.
                                    If Val(fieldText) = 0 Then
                                        OtherGasPanel.GetInstance().RadioButton1.Checked = True
                                    Else
                                        OtherGasPanel.GetInstance().RadioButton2.Checked = True
                                    End If
                                End If
                            End If
                            ' This counts the single value as received. With Num_of_data at 1, the
                            ' function returns True.
                            fieldCount = fieldCount + 1
                        Else
                            Console.WriteLine("Data Field #1is missing")
                            Return result
                        End If
                    Else
                        Console.WriteLine("Command is not: OG,M")
                        Return result
                    End If
                Else
                    Console.WriteLine("Delimiter ':' is missing")
                    Return result
                End If
                ' case #2
            Case "g"
                Num_of_data = 1
                ' This case has the same single-value layout as M. For example, "OGG:0.65" stores
                ' "0.65" in OG_G and, when the panel is open, in TextBox1.
                Index = InStr(Reply, delimiter)
                If Index > 0 Then
                    fieldText = Left(Reply, Index - 1)
                    If fieldText = "OGG" Then
                        ' looking for the first data
                        fieldText = Mid(Reply, Index + 1)
                        If Len(fieldText) > 0 Then
                            ' The value is stored as text without any numeric check, so anything
                            ' non-empty after ":" is accepted.
                            allGiDevices(MainForm.CurDevInd).OG_G = fieldText
                            If myCommandInfo.NumOfArg = 1 Then
                                If Not panelNotLoaded Then
                                    OtherGasPanel.GetInstance().TextBox1.Text = fieldText
                                End If
                            End If
                            fieldCount = fieldCount + 1
                        Else
                            Console.WriteLine("Data Field #1is missing")
                            Return result
                        End If
                    Else
                        Console.WriteLine("Command is not: OG,G")
                        Return result
                    End If
                Else
                    Console.WriteLine("Delimiter ':' is missing")
                    Return result
                End If

                'case #3
            Case "r"
                Num_of_data = 1
                ' With header "OGR", the value goes to OG_Gr and TextBox2 under the same rules as
                ' the cases above.
                Index = InStr(Reply, delimiter)
                If Index > 0 Then
                    fieldText = Left(Reply, Index - 1)
                    If fieldText = "OGR" Then
                        ' looking for the first data
                        fieldText = Mid(Reply, Index + 1)
                        If Len(fieldText) > 0 Then
                            allGiDevices(MainForm.CurDevInd).OG_Gr = fieldText
                            If myCommandInfo.NumOfArg = 1 Then
                                If Not panelNotLoaded Then
                                    OtherGasPanel.GetInstance().TextBox2.Text = fieldText
                                End If
                            End If
                            fieldCount = fieldCount + 1
                        Else
                            Console.WriteLine("Data Field #1 is missing")
                            Return result
                        End If
                    Else
                        Console.WriteLine("Command is not: OG,R")
                        Return result
                    End If
                Else
                    Console.WriteLine("Delimiter ':' is missing")
                    Return result
                End If

                ' case #4
            Case "c"
                ' This reply carries two values split by a comma. For example, "OGC:15.0,101.3"
                ' gives RemainingStr "15.0,101.3", a comma at position 5, OG_CT "15.0" and OG_CP
                ' "101.3".
                Num_of_data = 2
                Index = InStr(Reply, delimiter)
                If Index > 0 Then
                    fieldText = Left(Reply, Index - 1)
                    If fieldText = "OGC" Then
                        ' looking for the first data
                        RemainingStr = Mid(Reply, Index + 1)
                        delimiter = ","
                        ' Index now refers to a position in RemainingStr, not in Reply. The Left
                        ' and Mid calls that follow must use RemainingStr for that reason.
                        Index = InStr(RemainingStr, delimiter)
                        ' A data part with no comma fails here as a missing field #1, even when it
                        ' holds text.
                        If Index > 0 Then
                            ' Only the comma is required for the first value, not any length. In
                            ' "OGC:,5" OG_CT is stored as empty text and still counted.
                            fieldText = Left(RemainingStr, Index - 1)
                            ' The first value is stored before the second is checked. A reply like
                            ' "OGC:15.0," returns False but has already changed OG_CT, and
                            ' TextBox3 too when the panel is open.
                            allGiDevices(MainForm.CurDevInd).OG_CT = fieldText
                            If myCommandInfo.NumOfArg = 1 Then
                                If Not panelNotLoaded Then OtherGasPanel.GetInstance().TextBox3.Text = fieldText
                            End If
                            fieldCount = fieldCount + 1
                            ' Everything after the first comma becomes the second value, so
                            ' "OGC:1,2,3" stores "2,3" in OG_CP.
                            fieldText = Mid(RemainingStr, Index + 1)
                            If Len(fieldText) > 0 Then
                                allGiDevices(MainForm.CurDevInd).OG_CP = fieldText
                                If myCommandInfo.NumOfArg = 1 Then
                                    If Not panelNotLoaded Then
                                        OtherGasPanel.GetInstance().TextBox4.Text = fieldText
                                    End If
                                End If
                                fieldCount = fieldCount + 1
                            Else
                                Console.WriteLine("Data Field #2 is missing")
                                Return result
                            End If
                        Else
                            Console.WriteLine("Data Field #1 is missing")
                            Return result
                        End If
                    Else
                        Console.WriteLine("Command is not: OG,C")
                        Return result
                    End If
                Else
                    Console.WriteLine("Delimiter ':' is missing")
                    Return result
                End If

                ' case #5
            Case "z"
                Num_of_data = 1
                ' With header "OGZ", the single value goes to OG_CZ and TextBox5.
                Index = InStr(Reply, delimiter)
                If Index > 0 Then
                    fieldText = Left(Reply, Index - 1)
                    If fieldText = "OGZ" Then
                        ' looking for the first data
                        fieldText = Mid(Reply, Index + 1)
                        If Len(fieldText) > 0 Then
                            allGiDevices(MainForm.CurDevInd).OG_CZ = fieldText
                            If myCommandInfo.NumOfArg = 1 Then
                                If Not panelNotLoaded Then
                                    OtherGasPanel.GetInstance().TextBox5.Text = fieldText
                                End If
                            End If
                            fieldCount = fieldCount + 1
                        Else
                            Console.WriteLine("Data Field #1 is missing")
                            Return result
                        End If
                    Else
                        Console.WriteLine("Command is not: OG,Z")
                        Return result
                    End If
                Else
                    Console.WriteLine("Delimiter ':' is missing")
                    Return result
                End If

                'case #6
            Case "w"
                Num_of_data = 1
                ' With header "OGW", the single value goes to OG_MW and TextBox6, the last
                ' single-value case of this function.
                Index = InStr(Reply, delimiter)
                If Index > 0 Then
                    fieldText = Left(Reply, Index - 1)
                    If fieldText = "OGW" Then
                        ' looking for the first data
                        fieldText = Mid(Reply, Index + 1)
                        If Len(fieldText) > 0 Then
                            allGiDevices(MainForm.CurDevInd).OG_MW = fieldText
                            If myCommandInfo.NumOfArg = 1 Then
                                If Not panelNotLoaded Then
                                    OtherGasPanel.GetInstance().TextBox6.Text = fieldText
                                End If
                            End If
                            fieldCount = fieldCount + 1
                        Else
                            Console.WriteLine("Data Field #1 is missing")
                            Return result
                        End If
                    Else
                        Console.WriteLine("Command is not: OG,W")
                        Return result
                    End If
                Else
                    Console.WriteLine("Delimiter ':' is missing")
                    Return result
                End If


        End Select

        ' Every failed check above has already returned False. result therefore also needs the
        ' number of counted fields to match the number this argument expects.
        If (fieldCount = Num_of_data) Then result = True
        Return result
    End Function

    ''' <summary>
    ''' Process Natural Gas: NG,M/D/G/F/R - message
    ''' </summary>
    ''' <param name="Reply">Raw reply string to parse</param>
    ''' <returns>parsing result (false - failed)</returns>
    ''' <remarks></remarks>
    Friend Function Process_NG_Message(ByVal Reply As String) As Boolean
        ' This function follows the same steps as Process_OG_Message: Arguments(0) picks the
        ' expected header, and values go to NG_ fields of the current device and, when open, to
        ' NG_Panel.
        Dim fieldText As String
        Dim Index As Integer
        Dim fieldCount As Integer
        Dim panelNotLoaded As Boolean
        Dim result As Boolean
        Dim delimiter As String
        result = False
        delimiter = ":"
        panelNotLoaded = False
        ' As in Process_OG_Message, panelNotLoaded is True when no NG_Panel is open, and the panel is
        ' only written when it exists.
        panelNotLoaded = NG_Panel.panelInstance Is Nothing

        Dim RemainingStr As String
        ' Num_of_data is 1 for M, D and G, and 2 for F and R.
        Dim Num_of_data As Integer
        ' An argument not listed here also returns True without reading Reply, because fieldCount and
        ' Num_of_data both stay at zero.
        Select Case myCommandInfo.Arguments(0)
            Case "m"
                Num_of_data = 1
                ' For example, with Reply "NGM:1", Index is 4, the header is "NGM" and the value
                ' "1" is stored in NG_Mode.
                Index = InStr(Reply, delimiter)
                If Index > 0 Then
                    fieldText = Left(Reply, Index - 1)
                    If fieldText = "NGM" Then
                        ' looking for the first data
                        fieldText = Mid(Reply, Index + 1)
                        If Len(fieldText) > 0 Then
                            ' The mode is stored as text. Only the radio button choice below
                            ' interprets it, through Val.
                            allGiDevices(MainForm.CurDevInd).NG_Mode = fieldText
                            If myCommandInfo.NumOfArg = 1 Then
                                If Not panelNotLoaded Then
                                    ' Val gives 0 for "0" and for text with no leading number,
                                    ' which selects RadioButton1. Any other leading number selects
                                    ' RadioButton2.
                                    If Val(fieldText) = 0 Then
                                        NG_Panel.GetInstance().RadioButton1.Checked = True
                                    Else
                                        NG_Panel.GetInstance().RadioButton2.Checked = True
                                    End If
                                End If
                            End If
                            fieldCount = fieldCount + 1
                        Else
                            Console.WriteLine("Data Field #1is missing")
                            Return result
                        End If
                    Else
                        Console.WriteLine("Command is not: NG,M")
                        Return result
                    End If
                Else
                    Console.WriteLine("Delimiter ':' is missing")
                    Return result
                End If
                ' case #2
            Case "d"
                Num_of_data = 1
                ' With header "NGD", the value goes to NG_GasDens and TextBox1, provided the panel
                ' is open and the command had one argument.
                Index = InStr(Reply, delimiter)
                If Index > 0 Then
                    fieldText = Left(Reply, Index - 1)
                    If fieldText = "NGD" Then
                        ' looking for the first data
                        fieldText = Mid(Reply, Index + 1)
                        If Len(fieldText) > 0 Then
                            allGiDevices(MainForm.CurDevInd).NG_GasDens = fieldText
                            If myCommandInfo.NumOfArg = 1 Then
                                If Not panelNotLoaded Then
                                    NG_Panel.GetInstance().TextBox1.Text = fieldText
                                End If
                            End If
                            fieldCount = fieldCount + 1
                        Else
                            Console.WriteLine("Data Field #1is missing")
                            Return result
                        End If
                    Else
                        Console.WriteLine("Command is not: NG,D")
                        Return result
                    End If
                Else
                    Console.WriteLine("Delimiter ':' is missing")
                    Return result
                End If
                'case #3
            Case "g"
                Num_of_data = 1
                ' With header "NGG", the value goes to NG_RSG and TextBox2.
                Index = InStr(Reply, delimiter)
                If Index > 0 Then
                    fieldText = Left(Reply, Index - 1)
                    If fieldText = "NGG" Then
                        ' looking for the first data
                        fieldText = Mid(Reply, Index + 1)
                        If Len(fieldText) > 0 Then
                            allGiDevices(MainForm.CurDevInd).NG_RSG = fieldText
                            If myCommandInfo.NumOfArg = 1 Then
                                If Not panelNotLoaded Then
                                    NG_Panel.GetInstance().TextBox2.Text = fieldText
                                End If
                            End If
                            fieldCount = fieldCount + 1
                        Else
                            Console.WriteLine("Data Field #1 is missing")
                            Return result
                        End If
                    Else
                        Console.WriteLine("Command is not: NG,G")
                        Return result
                    End If
                Else
                    Console.WriteLine("Delimiter ':' is missing")
                    Return result
                End If
                ' case #4
            Case "f"
                ' This case has two comma-separated values. For example, "NGF:0.5,1.2" stores
                ' NG_N2 "0.5" and NG_CO2 "1.2".
                Num_of_data = 2
                Index = InStr(Reply, delimiter)
                If Index > 0 Then
                    fieldText = Left(Reply, Index - 1)
                    If fieldText = "NGF" Then
                        ' looking for the first data
                        RemainingStr = Mid(Reply, Index + 1)
                        delimiter = ","
                        Index = InStr(RemainingStr, delimiter)
                        If Index > 0 Then
                            fieldText = Left(RemainingStr, Index - 1)
                            ' NG_N2, and TextBox3 when allowed, are written before the second
                            ' value is checked. A reply with nothing after the comma returns False
                            ' but leaves this first value stored.
                            allGiDevices(MainForm.CurDevInd).NG_N2 = fieldText
                            If myCommandInfo.NumOfArg = 1 Then
                                If Not panelNotLoaded Then NG_Panel.GetInstance().TextBox3.Text = fieldText
                            End If
                            fieldCount = fieldCount + 1
                            ' The second value is everything after the first comma, including any
                            ' further commas.
                            fieldText = Mid(RemainingStr, Index + 1)
                            If Len(fieldText) > 0 Then
                                allGiDevices(MainForm.CurDevInd).NG_CO2 = fieldText
                                If myCommandInfo.NumOfArg = 1 Then
                                    If Not panelNotLoaded Then
                                        NG_Panel.GetInstance().TextBox4.Text = fieldText
                                    End If
                                End If
                                fieldCount = fieldCount + 1
                            Else
                                Console.WriteLine("Data Field #2 is missing")
                                Return result
                            End If
                        Else
                            Console.WriteLine("Data Field #1 is missing")
                            Return result
                        End If
                    Else
                        Console.WriteLine("Command is not: NG,F")
                        Return result
                    End If
                Else
                    Console.WriteLine("Delimiter ':' is missing")
                    Return result
                End If

                'case #5
            Case "r"
                ' With header "NGR", the two values go to NG_RT and NG_RP, and to TextBox5 and
                ' TextBox6, under the same split rules as F.
                Num_of_data = 2
                Index = InStr(Reply, delimiter)
                If Index > 0 Then
                    fieldText = Left(Reply, Index - 1)
                    If fieldText = "NGR" Then
                        ' looking for the first data
                        RemainingStr = Mid(Reply, Index + 1)
                        delimiter = ","
                        Index = InStr(RemainingStr, delimiter)
                        If Index > 0 Then
                            fieldText = Left(RemainingStr, Index - 1)
                            ' As in the F case, the first value is stored before the second one is
                            ' checked.
                            allGiDevices(MainForm.CurDevInd).NG_RT = fieldText
                            If myCommandInfo.NumOfArg = 1 Then
                                If Not panelNotLoaded Then NG_Panel.GetInstance().TextBox5.Text = fieldText
                            End If
                            fieldCount = fieldCount + 1
                            fieldText = Mid(RemainingStr, Index + 1)
                            If Len(fieldText) > 0 Then
                                allGiDevices(MainForm.CurDevInd).NG_RP = fieldText
                                If myCommandInfo.NumOfArg = 1 Then
                                    If Not panelNotLoaded Then NG_Panel.GetInstance().TextBox6.Text = fieldText
                                End If
                                fieldCount = fieldCount + 1
                            Else
                                Console.WriteLine("Data Field #2 is missing")
                                Return result
                            End If
                        Else
                            Console.WriteLine("Data Field #1 is missing")
                            Return result
                        End If
                    Else
                        Console.WriteLine("Command is not: NG,R")
                        Return result
                    End If
                Else
                    Console.WriteLine("Delimiter ':' is missing")
                    Return result
                End If


        End Select

        ' This gives True only when every expected value was counted. An argument not listed in
        ' the Select leaves both counts at zero and also gives True.
        If (fieldCount = Num_of_data) Then result = True
        Return result
    End Function

    ''' <summary>
    ''' Process the meter clock: C,R - message (date and time for DT_Panel)
    ''' </summary>
    ''' <param name="Reply">Raw reply string to parse</param>
    ''' <returns>parsing result (false - failed)</returns>
    ''' <remarks></remarks>
    Friend Function Process_C_Message(ByVal Reply As String) As Boolean
        ' The meter clock reply has two values, a date and a time, and is written only to
        ' DT_Panel.
        Dim fieldText As String
        Dim Index As Integer
        Dim fieldCount As Integer
        Dim panelNotLoaded As Boolean
        Dim result As Boolean
        Dim delimiter As String
        result = False
        delimiter = ":"
        panelNotLoaded = False
        ' panelNotLoaded is True when no DT_Panel is open. Date and time are only shown, never stored
        ' in allGiDevices, so with the panel closed they are parsed and dropped.
        panelNotLoaded = DT_Panel.panelInstance Is Nothing

        Dim RemainingStr As String
        Dim Num_of_data As Integer
        ' Only argument "r" is handled. Any other argument skips parsing, leaves both counts at
        ' zero and returns True.
        Select Case myCommandInfo.Arguments(0)

            Case "r"
                Num_of_data = 2
                Index = InStr(Reply, delimiter)
                If Index > 0 Then
                    fieldText = Left(Reply, Index - 1)
                    ' The reply header is "CR", with no comma, even though the command is written
                    ' C,R.
                    If fieldText = "CR" Then
                        ' looking for the first data
                        RemainingStr = Mid(Reply, Index + 1)
                        delimiter = ","
                        ' The comma splits date from time. In the example above, the date is
                        ' "01/02/03" and the time is "12:30:00".
                        Index = InStr(RemainingStr, delimiter)
                        If Index > 0 Then
                            fieldText = Left(RemainingStr, Index - 1)
                            ' Unlike the gas replies, there is no NumOfArg check here. An open
                            ' panel is written for any argument count that reaches this case.
                            If Not panelNotLoaded Then
                                DT_Panel.GetInstance().txtDate.Text = fieldText
                            End If
                            ' An empty date, as in "CR:,12:00", is still counted, because only the
                            ' comma is required for the first field.
                            fieldCount = fieldCount + 1
                            fieldText = Mid(RemainingStr, Index + 1)
                            If Len(fieldText) > 0 Then
                                If Not panelNotLoaded Then
                                    DT_Panel.GetInstance().txtTime.Text = fieldText
                                End If
                                ' With both fields counted, the final check returns True even if
                                ' the panel was closed and nothing was shown.
                                fieldCount = fieldCount + 1
                            Else
                                Console.WriteLine("Data Field #2 is missing")
                                Return result
                            End If
                        Else
                            Console.WriteLine("Data Field #1 is missing")
                            Return result
                        End If
                    Else
                        Console.WriteLine("Command is not: C,R")
                        Return result
                    End If
                Else
                    Console.WriteLine("Delimiter ':' is missing")
                    Return result
                End If

        End Select

        If (fieldCount = Num_of_data) Then result = True
        Return result
    End Function


    ''' <summary>
    ''' DE-message for DE and DE,R
    ''' </summary>
    ''' <param name="Reply">Raw reply string to parse</param>
    ''' <returns>parsing result (false - failed)</returns>
    ''' <remarks></remarks>
    Friend Function Process_DE_Message(ByVal Reply As String) As Boolean
        Dim Index As Integer
        Dim fieldCount As Integer
        Dim fieldText As String
        ' a and b are scratch values for the bit test. a is the mask for bit i, and b is that bit
        ' taken from data.
        Dim a As Integer
        Dim b As Integer
        ' data holds the reply's hexadecimal value after conversion.
        Dim data As Integer
        Dim panelNotLoaded As Boolean
        Dim result As Boolean
        Dim delimiter As String

        result = False
        delimiter = ":"
        panelNotLoaded = False
        ' panelNotLoaded is True when no AER_Panel is open. The labels are only updated when the
        ' panel exists.
        panelNotLoaded = AER_Panel.panelInstance Is Nothing


        'DE,R has no parameters
        Dim Num_of_data As Integer = 1
        ' With no arguments the reply is read directly. With any arguments, Arguments(0) must be
        ' "r". Both paths expect the same "DE" header.
        Select Case myCommandInfo.NumOfArg
            ' for case DE
            Case 0 ' no param
                Index = InStr(Reply, delimiter)
                If Index > 0 Then
                    fieldText = Left(Reply, Index - 1)
                    ' The header is "DE" in both paths, so the reply alone does not show whether
                    ' DE or DE,R was sent.
                    If fieldText = "DE" Then
                        ' looking for the first data
                        fieldText = Mid(Reply, Index + 1)
                        If Len(fieldText) > 0 Then
                            ' The "&H" prefix makes CInt read the data as hexadecimal. Text that
                            ' is not hex makes CInt throw instead of returning False, even when
                            ' the panel is closed, because the conversion comes before the
                            ' panelNotLoaded check.
                            fieldText = "&H" & fieldText
                            data = CInt(fieldText)
                            If Not panelNotLoaded Then
                                ' Each of the 16 low bits of data drives one label: a set bit
                                ' shows a red "X" and a clear bit a green "O". Ulabels must hold
                                ' indexes 0 to 15. Bits above 15 are ignored.
                                For i As Byte = 0 To 15
                                    ' For example, data 32773 (hex 8005) has bits 0, 2 and 15 set,
                                    ' so labels 0, 2 and 15 show "X" and the other 13 show "O".
                                    a = 1 << i
                                    b = a And data
                                    ' i never exceeds 15, so a is always positive and b is either
                                    ' 0 or a. A test of b > 0 is therefore the same as checking
                                    ' that the bit is set.
                                    If b > 0 Then
                                        AER_Panel.GetInstance().Ulabels(i).Text = "X"
                                        AER_Panel.GetInstance().Ulabels(i).ForeColor = Color.Red
                                    Else
                                        AER_Panel.GetInstance().Ulabels(i).Text = "O"
                                        AER_Panel.GetInstance().Ulabels(i).ForeColor = Color.Green
                                    End If
                                Next
                            End If
                            ' The value is counted whether or not the labels were updated, so a
                            ' closed panel still gives True.
                            fieldCount = fieldCount + 1
                        Else
                            Console.WriteLine("Data Field #1 is missing")
                            Return result
                        End If
                    Else
                        Console.WriteLine("Command is not: DE")
                        Return result
                    End If
                Else
                    Console.WriteLine("Delimiter ':' is missing")
                    Return result
                End If
                'for case DE,R
            Case Else

                ' Only "r" is handled here. Any other argument leaves fieldCount at zero against
                ' Num_of_data 1, so the function returns False.
                Select Case myCommandInfo.Arguments(0)

                    Case "r"
                        ' This path parses "DE" replies exactly as the no-argument path does,
                        ' including the hex conversion and the label update.
                        Index = InStr(Reply, delimiter)
                        If Index > 0 Then
                            fieldText = Left(Reply, Index - 1)
                            If fieldText = "DE" Then
                                ' looking for the first data
                                fieldText = Mid(Reply, Index + 1)
                                If Len(fieldText) > 0 Then
                                    ' The same "&H" conversion applies here. A non-hex value
                                    ' throws from CInt rather than returning False.
                                    fieldText = "&H" & fieldText
                                    data = CInt(fieldText)
                                    If Not panelNotLoaded Then
                                        For i As Byte = 0 To 15
                                            a = 1 << i
                                            b = a And data
                                            If b > 0 Then
                                                AER_Panel.GetInstance().Ulabels(i).Text = "X"
                                                AER_Panel.GetInstance().Ulabels(i).ForeColor = Color.Red
                                            Else
                                                AER_Panel.GetInstance().Ulabels(i).Text = "O"
                                                AER_Panel.GetInstance().Ulabels(i).ForeColor = Color.Green
                                            End If
                                        Next
                                    End If
                                    ' This single count matches Num_of_data 1 and gives True.
                                    fieldCount = fieldCount + 1
                                Else
                                    Console.WriteLine("Data Field #1 is missing")
                                    Return result
                                End If
                            Else
                                Console.WriteLine("Command is not: DE")
                                Return result
                            End If
                        Else
                            Console.WriteLine("Delimiter ':' is missing")
                            Return result
                        End If
                End Select

        End Select


        If (fieldCount = Num_of_data) Then result = True
        Return result
    End Function

    ''' <summary>
    ''' DM-message
    ''' </summary>
    ''' <param name="Reply">Raw reply string to parse</param>
    ''' <returns>parsing result (false - failed)</returns>
    ''' <remarks></remarks>
    Friend Function Process_DM_Message(ByVal Reply As String) As Boolean
        ' The mask reply has one hexadecimal value that sets the 16 mask check boxes on AER_Panel.
        ' There is no Select on the argument here.
        Dim Index As Integer
        Dim fieldCount As Integer
        Dim fieldText As String
        Dim a As Integer
        Dim b As Integer
        Dim data As Integer
        Dim panelNotLoaded As Boolean
        Dim result As Boolean
        Dim delimiter As String

        result = False
        delimiter = ":"
        panelNotLoaded = False
        ' The same AER_Panel carries both the error labels and the mask check boxes. panelNotLoaded is
        ' True when it is not open.
        panelNotLoaded = AER_Panel.panelInstance Is Nothing


        Dim Num_of_data As Integer = 1

        ' The reply is parsed the same way for every argument count. Only the check box update
        ' below depends on NumOfArg.
        Index = InStr(Reply, delimiter)
        If Index > 0 Then
            fieldText = Left(Reply, Index - 1)
            If fieldText = "DM" Then
                ' looking for the first data
                fieldText = Mid(Reply, Index + 1)
                If Len(fieldText) > 0 Then
                    ' "&H" makes CInt read the value as hexadecimal. For example, "0003" becomes
                    ' 3. As in Process_DE_Message, text that is not hex throws from CInt.
                    fieldText = "&H" & fieldText
                    data = CInt(fieldText)
                    ' The check boxes are written only when the command had no arguments. With any
                    ' argument, the value is still parsed and counted, so the function returns
                    ' True without touching the panel.
                    If myCommandInfo.NumOfArg = 0 Then
                        If Not panelNotLoaded Then
                            ' Each of the 16 low bits sets chkMask(i): set means checked and clear
                            ' means unchecked. With data 3, boxes 0 and 1 are checked and boxes 2
                            ' to 15 are cleared. chkMask must hold indexes 0 to 15.
                            For i As Byte = 0 To 15
                                a = 1 << i
                                b = a And data
                                If b > 0 Then
                                    AER_Panel.GetInstance().chkMask(i).Checked = True
                                Else
                                    AER_Panel.GetInstance().chkMask(i).Checked = False
                                End If
                            Next
                        End If
                    End If
                    ' The count is raised after parsing whether or not the panel was updated.
                    fieldCount = fieldCount + 1
                Else
                    Console.WriteLine("Data Field #1 is missing")
                    Return result
                End If
            Else
                Console.WriteLine("Command is not: DM")
                Return result
            End If
        Else
            Console.WriteLine("Delimiter ':' is missing")
            Return result
        End If


        ' Num_of_data is fixed at 1, so any reply that reaches this point with a non-empty value
        ' gives True.
        If (fieldCount = Num_of_data) Then result = True
        Return result
    End Function


End Class
