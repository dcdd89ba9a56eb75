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
        Dim t1 As String
        Dim Index As Integer
        Dim p1 As Integer
        Dim ok As Boolean
        Dim Success As Boolean
        Dim Str1 As String
        Success = False
        Str1 = ":"
        ok = False
        ' ok is True when no OtherGasPanel is open. Every "If Not ok" below touches the panel only
        ' when it exists, so replies are still parsed and stored with the panel closed.
        ok = OtherGasPanel.panelInstance Is Nothing

        Dim RemainingStr As String
        Dim Num_of_data As Integer
        ' An argument not listed here leaves p1 and Num_of_data both at zero, so the function
        ' returns True without reading Reply.
        Select Case myCommandInfo.Arguments(0)

            Case "m"
                Num_of_data = 1
                ' InStr is 1-based, so Index - 1 is the length of the header. For "OGM:1", Index
                ' is 4, the header is "OGM" and the data is "1".
                Index = InStr(Reply, Str1)
                If Index > 0 Then
                    t1 = Left(Reply, Index - 1)
                    If t1 = "OGM" Then
                        ' looking for the first data
                        t1 = Mid(Reply, Index + 1)
                        ' The data is everything after the first colon, including any further
                        ' colons.
                        If Len(t1) > 0 Then
                            ' The device record is updated whatever the argument count. The panel
                            ' below changes only when the command had exactly one argument.
                            allGiDevices(MainForm.CurDevInd).OG_DensityMode = t1
                            If myCommandInfo.NumOfArg = 1 Then
                                If Not ok Then
                                    ' Val returns 0 for text that does not start with a number, so
                                    ' such data selects RadioButton1 just as "0" does.
                                    If Val(t1) = 0 Then
                                        OtherGasPanel.GetInstance().RadioButton1.Checked = True
                                    Else
                                        OtherGasPanel.GetInstance().RadioButton2.Checked = True
                                    End If
                                End If
                            End If
                            p1 = p1 + 1
                        Else
                            Console.WriteLine("Data Field #1is missing")
                            Return Success
                        End If
                    Else
                        Console.WriteLine("Command is not: OG,M")
                        Return Success
                    End If
                Else
                    Console.WriteLine("Delimiter ':' is missing")
                    Return Success
                End If
                ' case #2
            Case "g"
                Num_of_data = 1
                Index = InStr(Reply, Str1)
                If Index > 0 Then
                    t1 = Left(Reply, Index - 1)
                    If t1 = "OGG" Then
                        ' looking for the first data
                        t1 = Mid(Reply, Index + 1)
                        If Len(t1) > 0 Then
                            allGiDevices(MainForm.CurDevInd).OG_G = t1
                            If myCommandInfo.NumOfArg = 1 Then
                                If Not ok Then
                                    OtherGasPanel.GetInstance().TextBox1.Text = t1
                                End If
                            End If
                            p1 = p1 + 1
                        Else
                            Console.WriteLine("Data Field #1is missing")
                            Return Success
                        End If
                    Else
                        Console.WriteLine("Command is not: OG,G")
                        Return Success
                    End If
                Else
                    Console.WriteLine("Delimiter ':' is missing")
                    Return Success
                End If

                'case #3
            Case "r"
                Num_of_data = 1
                Index = InStr(Reply, Str1)
                If Index > 0 Then
                    t1 = Left(Reply, Index - 1)
                    If t1 = "OGR" Then
                        ' looking for the first data
                        t1 = Mid(Reply, Index + 1)
                        If Len(t1) > 0 Then
                            allGiDevices(MainForm.CurDevInd).OG_Gr = t1
                            If myCommandInfo.NumOfArg = 1 Then
                                If Not ok Then
                                    OtherGasPanel.GetInstance().TextBox2.Text = t1
                                End If
                            End If
                            p1 = p1 + 1
                        Else
                            Console.WriteLine("Data Field #1 is missing")
                            Return Success
                        End If
                    Else
                        Console.WriteLine("Command is not: OG,R")
                        Return Success
                    End If
                Else
                    Console.WriteLine("Delimiter ':' is missing")
                    Return Success
                End If

                ' case #4
            Case "c"
                Num_of_data = 2
                Index = InStr(Reply, Str1)
                If Index > 0 Then
                    t1 = Left(Reply, Index - 1)
                    If t1 = "OGC" Then
                        ' looking for the first data
                        RemainingStr = Mid(Reply, Index + 1)
                        ' From here the separator is a comma. For "OGC:20.5,14.7", OG_CT becomes
                        ' "20.5" and OG_CP becomes "14.7".
                        Str1 = ","
                        Index = InStr(RemainingStr, Str1)
                        ' Only the presence of the comma is checked. An empty first field, as in
                        ' "OGC:,14.7", is still stored and counted.
                        If Index > 0 Then
                            t1 = Left(RemainingStr, Index - 1)
                            allGiDevices(MainForm.CurDevInd).OG_CT = t1
                            If myCommandInfo.NumOfArg = 1 Then
                                If Not ok Then OtherGasPanel.GetInstance().TextBox3.Text = t1
                            End If
                            p1 = p1 + 1
                            ' The second field is everything after the first comma, so any extra
                            ' commas stay in OG_CP.
                            t1 = Mid(RemainingStr, Index + 1)
                            If Len(t1) > 0 Then
                                allGiDevices(MainForm.CurDevInd).OG_CP = t1
                                If myCommandInfo.NumOfArg = 1 Then
                                    If Not ok Then
                                        OtherGasPanel.GetInstance().TextBox4.Text = t1
                                    End If
                                End If
                                p1 = p1 + 1
                            Else
                                Console.WriteLine("Data Field #2 is missing")
                                Return Success
                            End If
                        Else
                            Console.WriteLine("Data Field #1 is missing")
                            Return Success
                        End If
                    Else
                        Console.WriteLine("Command is not: OG,C")
                        Return Success
                    End If
                Else
                    Console.WriteLine("Delimiter ':' is missing")
                    Return Success
                End If

                ' case #5
            Case "z"
                Num_of_data = 1
                Index = InStr(Reply, Str1)
                If Index > 0 Then
                    t1 = Left(Reply, Index - 1)
                    If t1 = "OGZ" Then
                        ' looking for the first data
                        t1 = Mid(Reply, Index + 1)
                        If Len(t1) > 0 Then
                            allGiDevices(MainForm.CurDevInd).OG_CZ = t1
                            If myCommandInfo.NumOfArg = 1 Then
                                If Not ok Then
                                    OtherGasPanel.GetInstance().TextBox5.Text = t1
                                End If
                            End If
                            p1 = p1 + 1
                        Else
                            Console.WriteLine("Data Field #1 is missing")
                            Return Success
                        End If
                    Else
                        Console.WriteLine("Command is not: OG,Z")
                        Return Success
                    End If
                Else
                    Console.WriteLine("Delimiter ':' is missing")
                    Return Success
                End If

                'case #6
            Case "w"
                Num_of_data = 1
                Index = InStr(Reply, Str1)
                If Index > 0 Then
                    t1 = Left(Reply, Index - 1)
                    If t1 = "OGW" Then
                        ' looking for the first data
                        t1 = Mid(Reply, Index + 1)
                        If Len(t1) > 0 Then
                            allGiDevices(MainForm.CurDevInd).OG_MW = t1
                            If myCommandInfo.NumOfArg = 1 Then
                                If Not ok Then
                                    OtherGasPanel.GetInstance().TextBox6.Text = t1
                                End If
                            End If
                            p1 = p1 + 1
                        Else
                            Console.WriteLine("Data Field #1 is missing")
                            Return Success
                        End If
                    Else
                        Console.WriteLine("Command is not: OG,W")
                        Return Success
                    End If
                Else
                    Console.WriteLine("Delimiter ':' is missing")
                    Return Success
                End If


        End Select

        ' Every failed check above has already returned False. Success therefore also needs the
        ' number of counted fields to match the number this argument expects.
        If (p1 = Num_of_data) Then Success = True
        Return Success
    End Function

    ''' <summary>
    ''' Process New Gas: NG,M/D/G/F/R - message
    ''' </summary>
    ''' <param name="Reply">Raw reply string to parse</param>
    ''' <returns>parsing result (false - failed)</returns>
    ''' <remarks></remarks>
    Friend Function Process_NG_Message(ByVal Reply As String) As Boolean
        Dim t1 As String
        Dim Index As Integer
        Dim p1 As Integer
        Dim ok As Boolean
        Dim Success As Boolean
        Dim Str1 As String
        Success = False
        Str1 = ":"
        ok = False
        ' As in Process_OG_Message, ok is True when no NG_Panel is open, and the panel is only
        ' written when it exists.
        ok = NG_Panel.panelInstance Is Nothing

        Dim RemainingStr As String
        Dim Num_of_data As Integer
        ' An argument not listed here also returns True without reading Reply, because p1 and
        ' Num_of_data both stay at zero.
        Select Case myCommandInfo.Arguments(0)
            Case "m"
                Num_of_data = 1
                Index = InStr(Reply, Str1)
                If Index > 0 Then
                    t1 = Left(Reply, Index - 1)
                    If t1 = "NGM" Then
                        ' looking for the first data
                        t1 = Mid(Reply, Index + 1)
                        If Len(t1) > 0 Then
                            ' NG_Mode is stored even when the panel is skipped. Data that Val
                            ' reads as 0, including non-numeric text, selects RadioButton1.
                            allGiDevices(MainForm.CurDevInd).NG_Mode = t1
                            If myCommandInfo.NumOfArg = 1 Then
                                If Not ok Then
                                    If Val(t1) = 0 Then
                                        NG_Panel.GetInstance().RadioButton1.Checked = True
                                    Else
                                        NG_Panel.GetInstance().RadioButton2.Checked = True
                                    End If
                                End If
                            End If
                            p1 = p1 + 1
                        Else
                            Console.WriteLine("Data Field #1is missing")
                            Return Success
                        End If
                    Else
                        Console.WriteLine("Command is not: NG,M")
                        Return Success
                    End If
                Else
                    Console.WriteLine("Delimiter ':' is missing")
                    Return Success
                End If
                ' case #2
            Case "d"
                Num_of_data = 1
                Index = InStr(Reply, Str1)
                If Index > 0 Then
                    t1 = Left(Reply, Index - 1)
                    If t1 = "NGD" Then
                        ' looking for the first data
                        t1 = Mid(Reply, Index + 1)
                        If Len(t1) > 0 Then
                            allGiDevices(MainForm.CurDevInd).NG_GasDens = t1
                            If myCommandInfo.NumOfArg = 1 Then
                                If Not ok Then
                                    NG_Panel.GetInstance().TextBox1.Text = t1
                                End If
                            End If
                            p1 = p1 + 1
                        Else
                            Console.WriteLine("Data Field #1is missing")
                            Return Success
                        End If
                    Else
                        Console.WriteLine("Command is not: NG,D")
                        Return Success
                    End If
                Else
                    Console.WriteLine("Delimiter ':' is missing")
                    Return Success
                End If
                'case #3
            Case "g"
                Num_of_data = 1
                Index = InStr(Reply, Str1)
                If Index > 0 Then
                    t1 = Left(Reply, Index - 1)
                    If t1 = "NGG" Then
                        ' looking for the first data
                        t1 = Mid(Reply, Index + 1)
                        If Len(t1) > 0 Then
                            allGiDevices(MainForm.CurDevInd).NG_RSG = t1
                            If myCommandInfo.NumOfArg = 1 Then
                                If Not ok Then
                                    NG_Panel.GetInstance().TextBox2.Text = t1
                                End If
                            End If
                            p1 = p1 + 1
                        Else
                            Console.WriteLine("Data Field #1 is missing")
                            Return Success
                        End If
                    Else
                        Console.WriteLine("Command is not: NG,G")
                        Return Success
                    End If
                Else
                    Console.WriteLine("Delimiter ':' is missing")
                    Return Success
                End If
                ' case #4
            Case "f"
                Num_of_data = 2
                Index = InStr(Reply, Str1)
                If Index > 0 Then
                    t1 = Left(Reply, Index - 1)
                    If t1 = "NGF" Then
                        ' looking for the first data
                        RemainingStr = Mid(Reply, Index + 1)
                        ' This is the same two-field split as OG,C. NG_N2 comes before the first
                        ' comma and NG_CO2 after it. Only the second field is checked for being
                        ' non-empty.
                        Str1 = ","
                        Index = InStr(RemainingStr, Str1)
                        If Index > 0 Then
                            t1 = Left(RemainingStr, Index - 1)
                            allGiDevices(MainForm.CurDevInd).NG_N2 = t1
                            If myCommandInfo.NumOfArg = 1 Then
                                If Not ok Then NG_Panel.GetInstance().TextBox3.Text = t1
                            End If
                            p1 = p1 + 1
                            t1 = Mid(RemainingStr, Index + 1)
                            If Len(t1) > 0 Then
                                allGiDevices(MainForm.CurDevInd).NG_CO2 = t1
                                If myCommandInfo.NumOfArg = 1 Then
                                    If Not ok Then
                                        NG_Panel.GetInstance().TextBox4.Text = t1
                                    End If
                                End If
                                p1 = p1 + 1
                            Else
                                Console.WriteLine("Data Field #2 is missing")
                                Return Success
                            End If
                        Else
                            Console.WriteLine("Data Field #1 is missing")
                            Return Success
                        End If
                    Else
                        Console.WriteLine("Command is not: NG,F")
                        Return Success
                    End If
                Else
                    Console.WriteLine("Delimiter ':' is missing")
                    Return Success
                End If

                'case #5
            Case "r"
                Num_of_data = 2
                Index = InStr(Reply, Str1)
                If Index > 0 Then
                    t1 = Left(Reply, Index - 1)
                    If t1 = "NGR" Then
                        ' looking for the first data
                        RemainingStr = Mid(Reply, Index + 1)
                        ' NG_RT is the text before the first comma and NG_RP is the rest. For
                        ' "NGR:15,101.3", they are "15" and "101.3".
                        Str1 = ","
                        Index = InStr(RemainingStr, Str1)
                        If Index > 0 Then
                            t1 = Left(RemainingStr, Index - 1)
                            allGiDevices(MainForm.CurDevInd).NG_RT = t1
                            If myCommandInfo.NumOfArg = 1 Then
                                If Not ok Then NG_Panel.GetInstance().TextBox5.Text = t1
                            End If
                            p1 = p1 + 1
                            t1 = Mid(RemainingStr, Index + 1)
                            If Len(t1) > 0 Then
                                allGiDevices(MainForm.CurDevInd).NG_RP = t1
                                If myCommandInfo.NumOfArg = 1 Then
                                    If Not ok Then NG_Panel.GetInstance().TextBox6.Text = t1
                                End If
                                p1 = p1 + 1
                            Else
                                Console.WriteLine("Data Field #2 is missing")
                                Return Success
                            End If
                        Else
                            Console.WriteLine("Data Field #1 is missing")
                            Return Success
                        End If
                    Else
                        Console.WriteLine("Command is not: NG,R")
                        Return Success
                    End If
                Else
                    Console.WriteLine("Delimiter ':' is missing")
                    Return Success
                End If


        End Select

        ' Reaching here with a listed argument means both counts agree, so a matched reply always
        ' returns True.
        If (p1 = Num_of_data) Then Success = True
        Return Success
    End Function

    ''' <summary>
    ''' COEFFS.IO-REPLY
    ''' </summary>
    ''' <param name="Reply">Raw reply string to parse</param>
    ''' <returns>parsing result (false - failed)</returns>
    ''' <remarks></remarks>
    Friend Function Process_C_Message(ByVal Reply As String) As Boolean
        Dim t1 As String
        Dim Index As Integer
        Dim p1 As Integer
        Dim ok As Boolean
        Dim Success As Boolean
        Dim Str1 As String
        Success = False
        Str1 = ":"
        ok = False
        ' ok is True when no DT_Panel is open. Date and time are only shown, never stored in
        ' allGiDevices, so with the panel closed they are parsed and dropped.
        ok = DT_Panel.panelInstance Is Nothing

        Dim RemainingStr As String
        Dim Num_of_data As Integer
        ' Only "r" is handled. Any other argument leaves both counts at zero and returns True.
        Select Case myCommandInfo.Arguments(0)

            Case "r"
                Num_of_data = 2
                Index = InStr(Reply, Str1)
                If Index > 0 Then
                    t1 = Left(Reply, Index - 1)
                    If t1 = "CR" Then
                        ' looking for the first data
                        RemainingStr = Mid(Reply, Index + 1)
                        Str1 = ","
                        ' For "CR:01/02/03,12:00:00", the date is the text before the first comma
                        ' and the time is the rest. The colon inside the time is kept because only
                        ' the first colon was used as the delimiter.
                        Index = InStr(RemainingStr, Str1)
                        If Index > 0 Then
                            ' An empty date field is accepted and counted. Only the time is
                            ' checked for length.
                            t1 = Left(RemainingStr, Index - 1)
                            If Not ok Then
                                DT_Panel.GetInstance().txtDate.Text = t1
                            End If
                            p1 = p1 + 1
                            t1 = Mid(RemainingStr, Index + 1)
                            If Len(t1) > 0 Then
                                If Not ok Then
                                    DT_Panel.GetInstance().txtTime.Text = t1
                                End If
                                p1 = p1 + 1
                            Else
                                Console.WriteLine("Data Field #2 is missing")
                                Return Success
                            End If
                        Else
                            Console.WriteLine("Data Field #1 is missing")
                            Return Success
                        End If
                    Else
                        Console.WriteLine("Command is not: C,R")
                        Return Success
                    End If
                Else
                    Console.WriteLine("Delimiter ':' is missing")
                    Return Success
                End If

        End Select

        If (p1 = Num_of_data) Then Success = True
        Return Success
    End Function


    ''' <summary>
    ''' DE-message for DE and DE,R
    ''' </summary>
    ''' <param name="Reply">Raw reply string to parse</param>
    ''' <returns>parsing result (false - failed)</returns>
    ''' <remarks></remarks>
    Friend Function Process_DE_Message(ByVal Reply As String) As Boolean
        Dim Index As Integer
        Dim p1 As Integer
        Dim t1 As String
        Dim a As Integer
        Dim b As Integer
        Dim data As Integer
        Dim ok As Boolean
        Dim Success As Boolean
        Dim Str1 As String

        Success = False
        Str1 = ":"
        ok = False
        ' ok is True when no AER_Panel is open. The labels are only updated when the panel exists.
        ok = AER_Panel.panelInstance Is Nothing


        'DE,R has no parameters
        Dim Num_of_data As Integer = 1
        ' A DE with no arguments is handled here. Any argument count above zero goes to Case Else.
        Select Case myCommandInfo.NumOfArg
            ' for case DE
            Case 0 ' no param
                Index = InStr(Reply, Str1)
                If Index > 0 Then
                    t1 = Left(Reply, Index - 1)
                    If t1 = "DE" Then
                        ' looking for the first data
                        t1 = Mid(Reply, Index + 1)
                        If Len(t1) > 0 Then
                            ' The "&H" prefix makes CInt read the data as hexadecimal. Text that
                            ' is not hex makes CInt throw instead of returning False, even when
                            ' the panel is closed, because the conversion comes before the ok
                            ' check.
                            t1 = "&H" & t1
                            data = CInt(t1)
                            If Not ok Then
                                ' Only bits 0 to 15 are shown, so Ulabels needs at least 16
                                ' entries and higher bits are ignored. For "DE:0005", data is 5,
                                ' so labels 0 and 2 show a red "X" and the rest show a green "O".
                                For i As Byte = 0 To 15
                                    a = 1 << i
                                    b = a And data
                                    ' For i up to 15, a is a positive single-bit mask, so b > 0
                                    ' exactly when that bit is set.
                                    If b > 0 Then
                                        AER_Panel.GetInstance().Ulabels(i).Text = "X"
                                        AER_Panel.GetInstance().Ulabels(i).ForeColor = Color.Red
                                    Else
                                        AER_Panel.GetInstance().Ulabels(i).Text = "O"
                                        AER_Panel.GetInstance().Ulabels(i).ForeColor = Color.Green
                                    End If
                                Next
                            End If
                            p1 = p1 + 1
                        Else
                            Console.WriteLine("Data Field #1 is missing")
                            Return Success
                        End If
                    Else
                        Console.WriteLine("Command is not: DE")
                        Return Success
                    End If
                Else
                    Console.WriteLine("Delimiter ':' is missing")
                    Return Success
                End If
                'for case DE,R
            Case Else

                ' Only "r" is handled here. Any other argument leaves p1 at zero against
                ' Num_of_data 1, so the function returns False.
                Select Case myCommandInfo.Arguments(0)

                    Case "r"
                        Index = InStr(Reply, Str1)
                        If Index > 0 Then
                            t1 = Left(Reply, Index - 1)
                            ' DE,R expects the same "DE" header as a plain DE reply, not "DER".
                            If t1 = "DE" Then
                                ' looking for the first data
                                t1 = Mid(Reply, Index + 1)
                                If Len(t1) > 0 Then
                                    t1 = "&H" & t1
                                    data = CInt(t1)
                                    If Not ok Then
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
                                    p1 = p1 + 1
                                Else
                                    Console.WriteLine("Data Field #1 is missing")
                                    Return Success
                                End If
                            Else
                                Console.WriteLine("Command is not: DE")
                                Return Success
                            End If
                        Else
                            Console.WriteLine("Delimiter ':' is missing")
                            Return Success
                        End If
                End Select

        End Select


        If (p1 = Num_of_data) Then Success = True
        Return Success
    End Function

    ''' <summary>
    ''' DM-message
    ''' </summary>
    ''' <param name="Reply">Raw reply string to parse</param>
    ''' <returns>parsing result (false - failed)</returns>
    ''' <remarks></remarks>
    Friend Function Process_DM_Message(ByVal Reply As String) As Boolean
        Dim Index As Integer
        Dim p1 As Integer
        Dim t1 As String
        Dim a As Integer
        Dim b As Integer
        Dim data As Integer
        Dim ok As Boolean
        Dim Success As Boolean
        Dim Str1 As String

        Success = False
        Str1 = ":"
        ok = False
        ' The same AER_Panel carries both the error labels and the mask check boxes. ok is True
        ' when it is not open.
        ok = AER_Panel.panelInstance Is Nothing


        Dim Num_of_data As Integer = 1

        Index = InStr(Reply, Str1)
        If Index > 0 Then
            t1 = Left(Reply, Index - 1)
            If t1 = "DM" Then
                ' looking for the first data
                t1 = Mid(Reply, Index + 1)
                If Len(t1) > 0 Then
                    t1 = "&H" & t1
                    ' The data is read as hexadecimal, as in Process_DE_Message. Text that is not
                    ' hex makes CInt throw, whatever the argument count.
                    data = CInt(t1)
                    ' Check boxes are set only when DM was sent with no arguments. The value is
                    ' still parsed and counted for any argument count.
                    If myCommandInfo.NumOfArg = 0 Then
                        If Not ok Then
                            ' Bit i sets chkMask(i), so at least 16 boxes are needed. For
                            ' "DM:8001", boxes 0 and 15 are checked and the rest are cleared.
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
                    p1 = p1 + 1
                Else
                    Console.WriteLine("Data Field #1 is missing")
                    Return Success
                End If
            Else
                Console.WriteLine("Command is not: DM")
                Return Success
            End If
        Else
            Console.WriteLine("Delimiter ':' is missing")
            Return Success
        End If


        If (p1 = Num_of_data) Then Success = True
        Return Success
    End Function


End Class
