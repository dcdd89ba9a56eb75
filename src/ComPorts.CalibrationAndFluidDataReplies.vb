' Parses text replies from the current device for several command families (CS, GD, FD, FP and
' AP), stores each parsed field as a string on allGiDevices(MainForm.CurDevInd), and copies it
' into the matching panel or EditConfig text box. Each function splits the reply at ':' into a
' header and a payload, checks the header against the expected command letters, and then splits
' the payload at ','. It counts the fields it accepts in i and returns True only when that count
' equals the expected count n. The shared myCommandInfo must describe the command this reply
' answers: Arguments(0) picks the CS or FP branch, and NumOfArg decides whether the UI is updated.
' With Option Strict Off, assigning these strings to device properties relies on implicit
' conversion to whatever type the properties have.
Option Strict Off
Option Explicit On

Imports System
Imports System.IO.Ports

Imports System.Windows.Forms
Imports System.Windows.Forms.DataVisualization.Charting
Imports System.Windows.Forms.DataVisualization
Imports System.Drawing


Partial Public Class ComPorts


    '*** *********************************************************
    Friend Function Process_CS_Message(ByVal Reply As String) As Boolean
        ' Handles the CS family. Arguments(0) of the pending command picks which header ("CSO",
        ' "CSS", "CSF", "CSC", "CSL" or "CST") the reply must carry and how many fields it must
        ' hold. Any mismatch logs a diagnostic line and returns False. Callers see only the
        ' Boolean; the text written to the console is the only record of why parsing failed.
        Dim str As String, TempStr As String
        Dim rsp As Integer
        Dim i As Integer, n As Integer
        Dim ret As Boolean = False
        Dim delimiter As String
        Dim panelNotLoaded As Boolean

        ' The delimiter starts as ':' to split header from payload and is switched to ',' only in
        ' branches whose payload has more than one field.
        delimiter = ":"
        panelNotLoaded = False


        ' Checked once up front. Panel text boxes are written only when an instance already
        ' exists, so a reply arriving while the panel is closed updates only the device record.
        panelNotLoaded = (CalibrationPanel.panelInstance Is Nothing)

        '--------------------------------------------------------------
        Select Case myCommandInfo.Arguments(0)
            ' Example: Reply "CSO:10,2000" gives rsp = 4, header "CSO" and TempStr "10,2000". The
            ' comma is at 3, so the low cutoff is "10" and the high cutoff is "2000". i reaches 2,
            ' which equals n = 2, so the function returns True.
            Case "o"
                n = 2
                ' InStr is 1-based and returns 0 when the character is absent, so rsp > 0 means
                ' found, and Left(Reply, rsp - 1) is everything before it.
                rsp = InStr(Reply, delimiter)
                If rsp > 0 Then 'we have delimiter character
                    str = Left(Reply, rsp - 1)
                    If str = "CSO" Then 'Low and High cutoffs
                        TempStr = Mid(Reply, rsp + 1)
                        delimiter = ","
                        rsp = InStr(TempStr, delimiter)
                        If rsp > 0 Then
                            str = Left(TempStr, rsp - 1)
                            ' The low cutoff is stored before the second field is checked. A reply
                            ' such as "CSO:10," therefore changes LowFreqCutOff and its text boxes
                            ' even though the function then returns False.
                            allGiDevices(MainForm.CurDevInd).LowFreqCutOff = str
                            ' The text boxes are refreshed only when the command carried exactly
                            ' one argument. With other argument counts, only the device record
                            ' changes.
                            If myCommandInfo.NumOfArg = 1 Then
                                If Not panelNotLoaded Then CalibrationPanel.GetInstance.txtLFcutOff.Text = str
                                ' EditConfig.txtBoxes is addressed by fixed index (9 and 10 here).
                                ' Reordering those boxes means updating every index used in this
                                ' file.
                                If EditConfig.ReadyToReadEE Then EditConfig.txtBoxes(9).Text = str
                            End If
                            ' Everything after the first comma becomes the high cutoff, so
                            ' "CSO:1,2,3" stores "2,3". A field before a comma is accepted even
                            ' when empty; only the trailing field is length-checked.
                            str = Mid(TempStr, rsp + 1)
                            i = i + 1
                            If Len(str) > 0 Then
                                allGiDevices(MainForm.CurDevInd).HighFreqCutOff = str
                                If myCommandInfo.NumOfArg = 1 Then
                                    If Not panelNotLoaded Then CalibrationPanel.GetInstance.txtHFcutOff.Text = str
                                    If EditConfig.ReadyToReadEE Then EditConfig.txtBoxes(10).Text = str
                                End If
                                i = i + 1
                            Else
                                Console.WriteLine("Data Field #2 is missing")
                                Return ret
                            End If
                        Else
                            Console.WriteLine("Data Field #1 is missing")
                            Return ret
                        End If
                    Else
                        Console.WriteLine("Command is not: CS,O")
                        Return ret
                    End If
                Else
                    Console.WriteLine("Delimiter ':' is missing")
                    Return ret
                End If

            ' Single-field branch: the whole payload after ':' is the value, so "CSS:4" stores "4"
            ' and gives i = 1, which equals n = 1.
            Case "s"
                n = 1
                rsp = InStr(Reply, delimiter)
                If rsp > 0 Then 'we have delimiter character
                    str = Left(Reply, rsp - 1)
                    If str = "CSS" Then 'meter size
                        TempStr = Mid(Reply, rsp + 1)
                        If Len(TempStr) > 0 Then
                            ' No comma split is done here, so any commas in the payload remain
                            ' part of MeterSize.
                            allGiDevices(MainForm.CurDevInd).MeterSize = TempStr
                            If myCommandInfo.NumOfArg = 1 Then
                                If Not panelNotLoaded Then CalibrationPanel.GetInstance.txtMSpID.Text = TempStr
                            End If
                            i = i + 1
                        Else
                            Console.WriteLine("Data Field #1 is missing")
                            Return ret
                        End If
                    Else
                        Console.WriteLine("Command is not: CS,S")
                        Return ret
                    End If
                Else
                    Console.WriteLine("Delimiter ':' is missing")
                    Return ret
                End If

            ' Same single-field pattern as "s", writing FullScaleFlow and txtFSrange.
            Case "f"
                n = 1
                rsp = InStr(Reply, delimiter)
                If rsp > 0 Then 'we have delimiter character
                    str = Left(Reply, rsp - 1)
                    If str = "CSF" Then 'full scale flow
                        TempStr = Mid(Reply, rsp + 1)
                        If Len(TempStr) > 0 Then
                            allGiDevices(MainForm.CurDevInd).FullScaleFlow = TempStr
                            If myCommandInfo.NumOfArg = 1 Then
                                If Not panelNotLoaded Then CalibrationPanel.GetInstance.txtFSrange.Text = TempStr
                            End If
                            i = i + 1
                        Else
                            Console.WriteLine("Data Field #1 is missing")
                            Return ret
                        End If
                    Else
                        Console.WriteLine("Command is not: CS,F")
                        Return ret
                    End If
                Else
                    Console.WriteLine("Delimiter ':' is missing")
                    Return ret
                End If

            ' Same single-field pattern, writing CalibrationFactor. With one argument it also
            ' fills EditConfig box 5.
            Case "c"
                n = 1
                rsp = InStr(Reply, delimiter)
                If rsp > 0 Then 'we have delimiter character
                    str = Left(Reply, rsp - 1)
                    If str = "CSC" Then 'Calibration Factor
                        TempStr = Mid(Reply, rsp + 1)
                        If Len(TempStr) > 0 Then
                            allGiDevices(MainForm.CurDevInd).CalibrationFactor = TempStr
                            If myCommandInfo.NumOfArg = 1 Then
                                If Not panelNotLoaded Then CalibrationPanel.GetInstance.txtCalFactor.Text = TempStr
                                ' The value is read back from the device record rather than from
                                ' TempStr. With Option Strict Off, this shows the property's
                                ' stored form of the value.
                                If EditConfig.ReadyToReadEE Then EditConfig.txtBoxes(5).Text = allGiDevices(MainForm.CurDevInd).CalibrationFactor
                            End If
                            i = i + 1
                        Else
                            Console.WriteLine("Data Field #1 is missing")
                            Return ret
                        End If
                    Else
                        Console.WriteLine("Command is not: CS,C")
                        Return ret
                    End If
                Else
                    Console.WriteLine("Delimiter ':' is missing")
                    Return ret
                End If

            ' Same single-field pattern, writing LowFlowCutOff and txtLowFlowCO only.
            Case "l"
                n = 1
                rsp = InStr(Reply, delimiter)
                If rsp > 0 Then 'we have delimiter character
                    str = Left(Reply, rsp - 1)
                    If str = "CSL" Then 'Low Flow Cut-Off
                        TempStr = Mid(Reply, rsp + 1)
                        If Len(TempStr) > 0 Then
                            allGiDevices(MainForm.CurDevInd).LowFlowCutOff = TempStr
                            If myCommandInfo.NumOfArg = 1 Then
                                If Not panelNotLoaded Then CalibrationPanel.GetInstance.txtLowFlowCO.Text = TempStr
                            End If
                            i = i + 1
                        Else
                            Console.WriteLine("Data Field #1 is missing")
                            Return ret
                        End If
                    Else
                        Console.WriteLine("Command is not: CS,L")
                        Return ret
                    End If
                Else
                    Console.WriteLine("Delimiter ':' is missing")
                    Return ret
                End If

            ' Calibration time is not stored on the device record. It only drives the timer label,
            ' so this branch changes no device state.
            Case "t"
                n = 1
                rsp = InStr(Reply, delimiter)
                If rsp > 0 Then 'we have delimiter character
                    str = Left(Reply, rsp - 1)
                    If str = "CST" Then 'Calibration Time
                        TempStr = Mid(Reply, rsp + 1)
                        If Len(TempStr) > 0 Then
                            ' With one argument, the payload is shown as the elapsed time. With
                            ' any other argument count, the reply must echo "Z", and the label is
                            ' reset to "0.0". Any other payload fails the branch.
                            If myCommandInfo.NumOfArg = 1 Then
                                If Not panelNotLoaded Then CalibrationPanel.GetInstance.lblCalTimer.Text = TempStr
                            Else
                                If TempStr = "Z" Then
                                    CalibrationPanel.GetInstance.lblCalTimer.Text = "0.0"
                                Else
                                    Console.WriteLine("Argument is not 'Z'")
                                    Return ret
                                End If
                            End If
                            i = i + 1
                        Else
                            Console.WriteLine("Data Field #1 is missing")
                            Return ret
                        End If
                    Else
                        Console.WriteLine("Command is not: CS,T")
                        Return ret
                    End If
                Else
                    Console.WriteLine("Delimiter ':' is missing")
                    Return ret
                End If

        End Select

        ' i counts accepted fields. Every failure path has already returned False, so this
        ' compares the count with what the selected branch expected.
        If i = n Then ret = True
        Return ret

    End Function


    '*** *********************************************************
    Friend Function Process_GD_Message(ByVal Reply As String) As Boolean
        ' Handles a "GD:" reply with four comma-separated fields: GD_MolWaight, GD_CritTempF,
        ' GD_CritPresPSIA and GD_CritCompZc, in that order. Unlike the CS handler, the panel is
        ' refreshed only when the pending command had no arguments.
        Dim i As Integer, rsp As Integer
        Dim str As String, TempStr As String
        Dim ret As Boolean = False   'it is true if all data are correctly received
        Dim delimiter As String
        Dim panelNotLoaded As Boolean

        delimiter = ":"
        panelNotLoaded = False

        ' The existence check is done before any parsing, so GD_Panel.GetInstance is used only
        ' when a panel instance is already present.
        panelNotLoaded = (GD_Panel.panelInstance Is Nothing)
        '---------------------------------------------------------------------------------
        Dim n As Integer = 4               'Number of expected parametars
        ' Example: "GD:1,2,3,4" fills four fields in order, so i = 4, which equals n, and the
        ' result is True. "GD:1,2,3" fails at the third comma search, after the first two
        ' properties are already stored.
        rsp = InStr(Reply, delimiter)
        If rsp > 0 Then 'dobili lokaciju karaktera za parsovanje
            str = Left(Reply, rsp - 1)
            If str = "GD" Then      'moram da nadjem rute u zavisnosti od typa
                TempStr = Mid(Reply, rsp + 1)
                delimiter = ","
                rsp = InStr(TempStr, delimiter)
                If rsp > 0 Then
                    str = Left(TempStr, rsp - 1)    'delimo GD reply
                    allGiDevices(MainForm.CurDevInd).GD_MolWaight = str
                    ' Each field is written to the device record whether or not the panel is
                    ' shown. The text box is updated only when NumOfArg is 0 and the panel exists.
                    If myCommandInfo.NumOfArg = 0 AndAlso Not panelNotLoaded Then
                        GD_Panel.GetInstance.TextBox1.Text = str
                    End If
                    ' TempStr is cut down after each field, so each InStr call finds the next
                    ' comma in the remaining text rather than in the original reply.
                    TempStr = Mid(TempStr, rsp + 1) 'deo sa informacijama koje citamo u narednom delu
                    i = i + 1
                    rsp = InStr(TempStr, delimiter)
                    If rsp > 0 Then
                        str = Left(TempStr, rsp - 1)
                        allGiDevices(MainForm.CurDevInd).GD_CritTempF = str
                        If myCommandInfo.NumOfArg = 0 AndAlso Not panelNotLoaded Then
                            GD_Panel.GetInstance.TextBox2.Text = str
                        End If
                        i = i + 1
                        TempStr = Mid(TempStr, rsp + 1)
                        rsp = InStr(TempStr, delimiter)
                        If rsp > 0 Then
                            str = Left(TempStr, rsp - 1)
                            allGiDevices(MainForm.CurDevInd).GD_CritPresPSIA = str
                            If myCommandInfo.NumOfArg = 0 AndAlso Not panelNotLoaded Then
                                GD_Panel.GetInstance.TextBox3.Text = str
                            End If
                            i = i + 1
                            ' After the third comma, the rest of the payload, including any
                            ' further commas, becomes the fourth field.
                            str = Mid(TempStr, rsp + 1)
                        Else
                            Console.WriteLine("Data Field #3 is missing")
                            Return ret
                        End If

                        ' Only this last field is length-checked. Earlier fields sit between
                        ' commas and are accepted even if empty.
                        If Len(str) > 0 Then
                            allGiDevices(MainForm.CurDevInd).GD_CritCompZc = str
                            If myCommandInfo.NumOfArg = 0 AndAlso Not panelNotLoaded Then
                                GD_Panel.GetInstance.TextBox4.Text = str
                            End If
                            i = i + 1
                        Else
                            Console.WriteLine("Data Field #4 is missing")
                            Return ret
                        End If
                    Else
                        Console.WriteLine("Data Field #2 is missing")
                        Return ret
                    End If
                Else
                    Console.WriteLine("Data Field #1 is missing")
                    Return ret
                End If
            Else
                Console.WriteLine("Command is not: GD")
                Return ret
            End If
        Else
            Console.WriteLine("Delimiter ':' is missing")
            Return ret
        End If


        If i = n Then ret = True
        Return ret

    End Function

    '*** *********************************************************
    Friend Function Process_FD_Message(ByVal Reply As String) As Boolean
        ' Handles an "FD:" reply carrying one value, FD_at_STD. It mirrors that value to FF_Panel
        ' and EditConfig box 6 only when the pending command had no arguments.
        Dim str As String
        Dim rsp As Integer
        Dim i As Integer, n As Integer
        Dim ret As Boolean = False
        Dim delimiter As String
        Dim panelNotLoaded As Boolean

        delimiter = ":"
        panelNotLoaded = False

        panelNotLoaded = (FF_Panel.panelInstance Is Nothing)

        '--------------------------------------------------------------
        n = 1
        ' One field is expected. The whole text after ':' is taken as the value, so "FD:0.5"
        ' stores "0.5" and returns True.
        rsp = InStr(Reply, delimiter)
        If rsp > 0 Then 'provera da li je komanda dobro primljena
            str = Left(Reply, rsp - 1)
            If str = "FD" Then
                str = Mid(Reply, rsp + 1)
                If Len(str) > 0 Then
                    allGiDevices(MainForm.CurDevInd).FD_at_STD = str
                    ' EditConfig is filled from the device property rather than from str, so it
                    ' shows the value as the property holds it.
                    If myCommandInfo.NumOfArg = 0 Then
                        If Not panelNotLoaded Then FF_Panel.GetInstance.txtFDatSTD.Text = str
                        If EditConfig.ReadyToReadEE Then EditConfig.txtBoxes(6).Text = allGiDevices(MainForm.CurDevInd).FD_at_STD
                    End If
                    i = i + 1
                Else
                    Console.WriteLine("Data Field #3 is missing")
                    Return ret
                End If
            Else
                Console.WriteLine("Command is not: FD")
                Return ret
            End If
        Else
            Console.WriteLine("Delimiter ':' is missing")
            Return ret
        End If


        If i = n Then ret = True
        Return ret

    End Function

    '*** *********************************************************
    Friend Function Process_FP_Message(ByVal Reply As String) As Boolean
        ' Handles the FP family. Arguments(0) chooses "s", "n" or "c", each expecting a header of
        ' "FPS", "FPN" or "FPC" and two comma-separated values. The first value goes to a _T
        ' property and the second to the matching _P property. FUC_Panel boxes are updated only
        ' when the command had exactly one argument.
        Dim str As String, TempStr As String
        Dim rsp As Integer
        Dim i As Integer, n As Integer
        Dim ret As Boolean = False
        Dim delimiter As String
        Dim panelNotLoaded As Boolean

        delimiter = ":"
        panelNotLoaded = False


        panelNotLoaded = (FUC_Panel.panelInstance Is Nothing)

        '--------------------------------------------------------------
        Select Case myCommandInfo.Arguments(0)
            ' Example: "FPS:60.0,14.73" gives STD_T = "60.0" and STD_P = "14.73", so i = 2, which
            ' equals n = 2. Without a comma, the branch returns False before anything is stored.
            Case "s"                    'FP,S:xxxx.x,xxx.xx cr/lf
                n = 2
                rsp = InStr(Reply, delimiter)
                If rsp > 0 Then
                    str = Left(Reply, rsp - 1)
                    If str = "FPS" Then
                        TempStr = Mid(Reply, rsp + 1)
                        delimiter = ","
                        rsp = InStr(TempStr, delimiter)
                        If rsp > 0 Then
                            str = Left(TempStr, rsp - 1)
                            allGiDevices(MainForm.CurDevInd).STD_T = str

                            If myCommandInfo.NumOfArg = 1 Then
                                If Not panelNotLoaded Then FUC_Panel.GetInstance.TextBox1T.Text = str
                            End If
                        Else
                            Console.WriteLine("Data Field #1 is missing")
                            Return ret
                        End If
                        ' This is reached only when the comma was found, because the Else above
                        ' returns. The count therefore reflects a stored STD_T.
                        i = i + 1

                        ' The pressure is everything after the first comma and must be non-empty.
                        ' If it is empty, the function returns False with STD_T already updated.
                        str = Mid(TempStr, rsp + 1)
                        If Len(str) > 0 Then
                            allGiDevices(MainForm.CurDevInd).STD_P = str

                            If myCommandInfo.NumOfArg = 1 Then
                                If Not panelNotLoaded Then FUC_Panel.GetInstance.TextBox1P.Text = str
                            End If
                            i = i + 1
                        Else
                            Console.WriteLine("Data Field #2 is missing")
                            Return ret
                        End If

                    Else
                        Console.WriteLine("Command is not: FP,S")
                        Return ret
                    End If
                Else
                    Console.WriteLine("Delimiter ':' is missing")
                    Return ret
                End If

            ' Same two-field layout as "s", writing Normal_T and Normal_P to the second row of
            ' FUC_Panel boxes.
            Case "n"                    'FP,N:xxxx.x,xxx.xx cr/lf
                n = 2
                rsp = InStr(Reply, delimiter)
                If rsp > 0 Then
                    str = Left(Reply, rsp - 1)
                    If str = "FPN" Then
                        TempStr = Mid(Reply, rsp + 1)
                        delimiter = ","
                        rsp = InStr(TempStr, delimiter)
                        If rsp > 0 Then
                            str = Left(TempStr, rsp - 1)
                            allGiDevices(MainForm.CurDevInd).Normal_T = str

                            If myCommandInfo.NumOfArg = 1 Then
                                If Not panelNotLoaded Then FUC_Panel.GetInstance.TextBox2T.Text = str
                            End If
                            i = i + 1

                            str = Mid(TempStr, rsp + 1)
                            If Len(str) > 0 Then
                                allGiDevices(MainForm.CurDevInd).Normal_P = str

                                If myCommandInfo.NumOfArg = 1 Then
                                    If Not panelNotLoaded Then FUC_Panel.GetInstance.TextBox2P.Text = str
                                End If
                                i = i + 1
                            Else
                                Console.WriteLine("Data Field #2 is missing")
                                Return ret
                            End If

                        Else
                            Console.WriteLine("Data Field #1 is missing")
                            Return ret
                        End If
                    Else
                        Console.WriteLine("Command is not: FP,N")
                        Return ret
                    End If
                Else
                    Console.WriteLine("Delimiter ':' is missing")
                    Return ret
                End If

            ' Same two-field layout, writing Actual_T and Actual_P. This branch alone among the FP
            ' branches also mirrors its values into EditConfig boxes 11 and 12.
            Case "c"                            'FP,C:xxxx.x,xxx.x cr/lf
                n = 2
                rsp = InStr(Reply, delimiter)
                If rsp > 0 Then
                    str = Left(Reply, rsp - 1)
                    If str = "FPC" Then
                        TempStr = Mid(Reply, rsp + 1)
                        delimiter = ","
                        rsp = InStr(TempStr, delimiter)
                        If rsp > 0 Then
                            str = Left(TempStr, rsp - 1)
                            allGiDevices(MainForm.CurDevInd).Actual_T = str

                            If myCommandInfo.NumOfArg = 1 Then
                                If Not panelNotLoaded Then FUC_Panel.GetInstance.TextBox3T.Text = str
                                ' Box 11 holds the temperature and box 12 the pressure. Both are
                                ' read back from the device record after assignment.
                                If EditConfig.ReadyToReadEE Then EditConfig.txtBoxes(11).Text = allGiDevices(MainForm.CurDevInd).Actual_T
                            End If
                            i = i + 1

                            str = Mid(TempStr, rsp + 1)
                            If Len(str) > 0 Then
                                allGiDevices(MainForm.CurDevInd).Actual_P = str

                                If myCommandInfo.NumOfArg = 1 Then
                                    If Not panelNotLoaded Then FUC_Panel.GetInstance.TextBox3P.Text = str
                                    If EditConfig.ReadyToReadEE Then EditConfig.txtBoxes(12).Text = allGiDevices(MainForm.CurDevInd).Actual_P
                                End If
                                i = i + 1
                            Else
                                Console.WriteLine("Data Field #2 is missing")
                                Return ret
                            End If

                        Else
                            Console.WriteLine("Data Field #1 is missing")
                            Return ret
                        End If
                    Else
                        Console.WriteLine("Command is not: FP,C")
                        Return ret
                    End If
                Else
                    Console.WriteLine("Delimiter ':' is missing")
                    Return ret
                End If

        End Select

        ' Both values must have been accepted for i to reach 2.
        If i = n Then ret = True
        Return ret

    End Function


    '****************************************************************
    Friend Function Process_AP_Message(ByVal Reply As String) As Boolean   'Constant for Oil Density and K0,K1 Factors
        ' Handles an "AP:" reply with three comma-separated values: API_Dens, API_K0 and API_K1.
        ' They are copied into Oil_Panel's three text boxes only when the pending command had no
        ' arguments and the panel already exists.
        Dim i As Integer, rsp As Integer
        Dim str As String, TempStr As String
        Dim ret As Boolean = False   'it is true if all data are correctly received
        Dim delimiter As String

        Dim panelNotLoaded As Boolean

        delimiter = ":"
        panelNotLoaded = False
        ' The first assignment of False is immediately replaced by this check, so the flag
        ' reflects only whether Oil_Panel currently has an instance.
        panelNotLoaded = (Oil_Panel.panelInstance Is Nothing)

        '---------------------------------------------------------------------------------
        Dim n As Integer = 3               'Number of expected parametars
        ' Example: "AP:1,2,3" splits at the first comma ("1"), then at the second ("2"), and
        ' leaves "3" as the last field. i reaches 3, which equals n, so the result is True.
        rsp = InStr(Reply, delimiter)

        If rsp > 0 Then     'dobili lokaciju karaktera za parsovanje
            str = Left(Reply, rsp - 1)
            If str = "AP" Then      'moram da nadjem rute u zavisnosti od typa
                TempStr = Mid(Reply, rsp + 1)
                delimiter = ","
                rsp = InStr(TempStr, delimiter)
                If rsp > 0 Then
                    str = Left(TempStr, rsp - 1)    'only the first part
                    allGiDevices(MainForm.CurDevInd).API_Dens = str
                    If myCommandInfo.NumOfArg = 0 Then
                        If Not panelNotLoaded Then
                            Oil_Panel.GetInstance.TextBox1.Text = str
                        End If
                    End If

                    ' The consumed field and its comma are dropped, so the next InStr call
                    ' searches only the unread part.
                    TempStr = Mid(TempStr, rsp + 1) 'deo sa informacijama koje citamo u narednom delu
                    i = i + 1

                    rsp = InStr(TempStr, delimiter)
                    If rsp > 0 Then
                        str = Left(TempStr, rsp - 1)
                        allGiDevices(MainForm.CurDevInd).API_K0 = str
                        If myCommandInfo.NumOfArg = 0 Then
                            If Not panelNotLoaded Then
                                Oil_Panel.GetInstance.TextBox2.Text = str
                            End If
                        End If
                        i = i + 1

                        TempStr = Mid(TempStr, rsp + 1)

                        ' The third value is whatever follows the second comma, including any
                        ' further commas. It must be non-empty, or the function returns False with
                        ' API_Dens and API_K0 already stored.
                        If Len(TempStr) > 0 Then
                            allGiDevices(MainForm.CurDevInd).API_K1 = TempStr
                            If myCommandInfo.NumOfArg = 0 Then
                                If Not panelNotLoaded Then
                                    Oil_Panel.GetInstance.TextBox3.Text = TempStr
                                End If
                            End If
                            i = i + 1
                        Else
                            Console.WriteLine("Data Field #3 is missing")
                            Return ret
                        End If
                    Else
                        Console.WriteLine("Data Field #2 is missing")
                        Return ret
                    End If
                Else
                    Console.WriteLine("Data Field #1 is missing")
                    Return ret
                End If
            Else
                Console.WriteLine("Command is not: AP")
                Return ret
            End If
        Else
            Console.WriteLine("Delimiter ':' is missing")
            Return ret
        End If

        ' Every failure path returns earlier, so reaching this line with i = 3 means all three
        ' values were stored.
        If i = n Then ret = True
        Return ret
    End Function



End Class
