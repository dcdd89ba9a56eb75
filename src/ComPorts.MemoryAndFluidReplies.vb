' Parses device replies to memory reads (MR), flowing-fluid queries (FF) and flow-condition
' queries (FC), storing the values in the current device record allGiDevices(MainForm.CurDevInd)
' and copying them to whichever forms and panels are open. Each function reads myCommandInfo for
' the index or argument count of the pending command, then picks a parsing path from it. Before
' touching a panel, each function checks whether its panelInstance is Nothing, so a panel that is
' not loaded is not updated. Each returns True only when the fields it expects were all found.
' Values stored before a parse fails are kept.
Imports System.IO.Ports

Partial Public Class ComPorts

    ''' <summary>
    ''' Routes a reply three ways. When an export is active, the reply is stored for CF_Export. When
    ''' a calibration load is active, it goes to LTCalibration. Otherwise it is dispatched on the
    ''' index in myCommandInfo.Arguments(0).
    ''' </summary>
    Friend Function Process_MR_Message(ByVal Reply As String) As Boolean
        Dim ThisIndex As Integer, mask As Integer
        Dim result As Integer, k As Integer
        Dim ind As Integer
        ' Only cases "1", "2" and "146" set this to True, and only for valid data. Every other
        ' index returns False, even when its value was stored.
        Dim Complete As Boolean = False
        Dim copyFilePanelNotLoaded, lcdPanelNotLoaded As Boolean

        copyFilePanelNotLoaded = False
        lcdPanelNotLoaded = False

        ' In export mode the reply is stored under its own index, so CF_Export.myIndex and myValue
        ' must be large enough for every index requested.
        If (CF_Export.EE_Export_Active) Then
            ThisIndex = myCommandInfo.Arguments(0)
            CF_Export.myIndex(ThisIndex) = myCommandInfo.Arguments(0)
            CF_Export.myValue(ThisIndex) = Reply
            ' The reply for index 218 enables and starts Timer2. Other indices are only stored.
            If (CInt(myCommandInfo.Arguments(0)) = 218) Then
                CF_Export.Timer2.Enabled = True
                CF_Export.Timer2.Start()
            End If
        ElseIf (LTCalibration.EELoadActive) Then
            ThisIndex = myCommandInfo.Arguments(0)
            ' Indices 88 to 109 interleave two tables. Odd indices fill the frequency values and
            ' even indices fill the PFS values, and anything outside the range is ignored.
            If ThisIndex >= 88 And ThisIndex <= 109 Then
                Select Case ThisIndex
                    Case 89, 91, 93, 95, 97, 99, 101, 103, 105, 107, 109
                        ' Maps odd indices downward onto slots 0 to 10. For example, 109 gives
                        ' (109-109)/2 = 0 and 89 gives (109-89)/2 = 10. The difference is always
                        ' even, so the division is exact.
                        ind = (109 - ThisIndex) / 2

                        If ind >= 0 Then
                            If (LTCalibration.txtFreqVal(ind) IsNot Nothing) Then
                                LTCalibration.FValue(ind) = Reply
                                LTCalibration.txtFreqVal(ind).Text = Reply
                            End If
                        End If

                        LTCalibration.ProgressBar1.PerformStep()

                        ' The reply for index 89 clears EELoadActive and hides the progress bar.
                        ' Later replies then fall through to the general Select below.
                        If (ThisIndex = 89) Then
                            LTCalibration.EELoadActive = False
                            LTCalibration.ProgressBar1.Visible = False
                        End If
                    Case 88, 90, 92, 94, 96, 98, 100, 102, 104, 106, 108

                        ' Same mapping for even indices: 108 goes to slot 0 and 88 goes to slot
                        ' 10.
                        ind = (108 - ThisIndex) / 2
                        If ind >= 0 Then
                            If (LTCalibration.txtPFS(ind) IsNot Nothing) Then
                                LTCalibration.PFS(ind) = Reply
                                ' The raw PFS string is stored, but the box shows it times 100.
                                ' For example, "0.125" is displayed as "12.5".
                                LTCalibration.txtPFS(ind).Text = Format((Val(Reply) * 100), "##0.0#")
                            End If
                        End If

                        LTCalibration.ProgressBar1.PerformStep()
                End Select
            End If
        Else
            ' Loaded states are sampled once, so every case below sees the same answer for this
            ' reply.
            copyFilePanelNotLoaded = CopyFilePanel.panelInstance Is Nothing
            lcdPanelNotLoaded = LCD_Panel.panelInstance Is Nothing

            Select Case myCommandInfo.Arguments(0)
                Case "1"  'serial number
                    ' A serial number of five characters or fewer is treated as invalid. It is
                    ' only logged, and Complete stays False.
                    If (Len(Reply) > 5) Then
                        MainForm.ToolStripStatusLabel6.Text = "S/N: " & Reply
                        allGiDevices(MainForm.CurDevInd).SerialNumber = Reply
                        If (copyFilePanelNotLoaded = False) Then CopyFilePanel.GetInstance.lblSerialNumber.Text = allGiDevices(MainForm.CurDevInd).SerialNumber

                        If (EditConfig.ReadyToReadEE) Then EditConfig.txtBoxes(0).Text = Reply
                        Complete = True
                    Else
                        Console.WriteLine("Data not valid: " & Reply)
                    End If
                Case "2"  'model number
                    If (Len(Reply) > 5) Then
                        allGiDevices(MainForm.CurDevInd).ModelNumber = Reply
                        If (copyFilePanelNotLoaded = False) Then CopyFilePanel.GetInstance.lblModelNumber.Text = allGiDevices(MainForm.CurDevInd).ModelNumber
                        If (EditConfig.ReadyToReadEE) Then EditConfig.txtBoxes(1).Text = allGiDevices(MainForm.CurDevInd).ModelNumber
                        Complete = True
                    Else
                        Console.WriteLine("Data not valid: " & Reply)
                    End If
                Case "8"  'RTS clock response
                    ' A reply to index 8 drops the transmit-queue timer from 200 to 100. Any other
                    ' interval is left unchanged.
                    If (MainForm.tmrTxQueue.Interval = 200) Then
                        MainForm.tmrTxQueue.Interval = 100
                    End If
                    If (EditConfig.ReadyToReadEE) Then EditConfig.txtBoxes(2).Text = Reply
                Case "146"
                    ' The tag number only needs to be non-empty, unlike the length check used for
                    ' the serial and model numbers.
                    If (Len(Reply) > 0) Then
                        allGiDevices(MainForm.CurDevInd).UserTagNumber = Reply
                        If (copyFilePanelNotLoaded = False) Then CopyFilePanel.GetInstance.lblTagNumber.Text = allGiDevices(MainForm.CurDevInd).UserTagNumber
                        If (EditConfig.ReadyToReadEE) Then EditConfig.txtBoxes(17).Text = Reply
                        Complete = True
                    Else
                        Console.WriteLine("Data not valid: " & Reply)
                    End If
                Case "73"
                    If (Len(Reply) > 0) Then
                        ' Only a value of exactly 1 marks the total as locked. "0", other numbers
                        ' and non-numeric text all clear the lock, because Val returns 0 for
                        ' non-numeric text.
                        If (Val(Reply) = 1) Then
                            allGiDevices(MainForm.CurDevInd).Total1Locked = True
                        Else
                            allGiDevices(MainForm.CurDevInd).Total1Locked = False
                        End If
                    Else
                        Console.WriteLine("Data not valid: " & Reply)
                    End If
                Case "80"
                    If (Len(Reply) > 0) Then
                        If (Val(Reply) = 1) Then
                            allGiDevices(MainForm.CurDevInd).Total2Locked = True
                        Else
                            allGiDevices(MainForm.CurDevInd).Total2Locked = False
                        End If
                    Else
                        Console.WriteLine("Data not valid: " & Reply)
                    End If
                Case "135"
                    If (Len(Reply) > 0) Then
                        ' A full-scale flow must parse to a positive number. "0", negatives and
                        ' non-numeric text are logged and the stored value is not changed.
                        If (Val(Reply) > 0) Then
                            allGiDevices(MainForm.CurDevInd).FullScaleFlow = Reply
                        Else
                            Console.WriteLine("Data not valid: " & Reply)
                        End If
                    Else
                        Console.WriteLine("Data not valid: " & Reply)
                    End If
                Case "54"
                    If (Len(Reply) > 0) Then
                        ' Same positive-value rule as index 135, applied to the volume flow units
                        ' index.
                        If (Val(Reply) > 0) Then
                            allGiDevices(MainForm.CurDevInd).VolFlowEUindex = Reply
                        Else
                            Console.WriteLine("Data not valid: " & Reply)
                        End If
                    Else
                        Console.WriteLine("Data not valid: " & Reply)
                    End If

                Case "141"
                    If (Len(Reply) > 0) Then
                        ' This stored name is what Process_FF_Message later shows on GD_Panel. The
                        ' reply to index 141 must therefore be handled before the FF reply for the
                        ' name to appear there.
                        allGiDevices(MainForm.CurDevInd).Other_Fluid_Name = Reply
                        If (EditConfig.ReadyToReadEE) Then EditConfig.txtBoxes(8).Text = Reply
                    Else
                        Console.WriteLine("Data not valid: " & Reply)
                    End If

                Case "142"
                    If (Len(Reply) > 0) Then
                        ' Indices 142 to 145 are only shown in EditConfig and are not kept in the
                        ' device record.
                        If (EditConfig.ReadyToReadEE) Then EditConfig.txtBoxes(13).Text = Reply
                    Else
                        Console.WriteLine("Data not valid: " & Reply)
                    End If
                Case "143"
                    If (Len(Reply) > 0) Then
                        If (EditConfig.ReadyToReadEE) Then EditConfig.txtBoxes(14).Text = Reply
                    Else
                        Console.WriteLine("Data not valid: " & Reply)
                    End If
                Case "144"
                    If (Len(Reply) > 0) Then
                        If (EditConfig.ReadyToReadEE) Then EditConfig.txtBoxes(15).Text = Reply
                    Else
                        Console.WriteLine("Data not valid: " & Reply)
                    End If
                Case "145"
                    If (Len(Reply) > 0) Then
                        If (EditConfig.ReadyToReadEE) Then EditConfig.txtBoxes(16).Text = Reply
                    Else
                        Console.WriteLine("Data not valid: " & Reply)
                    End If
                Case "26"
                    If (Len(Reply) > 0) Then
                        allGiDevices(MainForm.CurDevInd).LCD_SM = Reply
                        If (lcdPanelNotLoaded = False) Then
                            ' A value of 0 selects "Static" and any other number selects
                            ' "Dynamic". The raw string is stored either way.
                            If (CInt(Val(Reply)) = 0) Then
                                LCD_Panel.GetInstance.ComboBox1.SelectedItem = "Static"
                            Else
                                LCD_Panel.GetInstance.ComboBox1.SelectedItem = "Dynamic"
                            End If
                        End If
                    Else
                        Console.WriteLine("Data not valid: " & Reply)
                    End If

                Case "28"
                    If (Len(Reply) > 0) Then
                        allGiDevices(MainForm.CurDevInd).LCD_Mask = Reply
                        If (lcdPanelNotLoaded = False) Then
                            mask = CInt(Reply)
                            ' Bits 0 to 12 of the mask drive chkMask(0) to chkMask(12). For
                            ' example, mask 5 (binary 101) checks boxes 0 and 2 and unchecks the
                            ' other eleven. Bits above 12 are ignored.
                            For k = 0 To 12
                                result = (1 << k)
                                ind = result And mask
                                If ind > 0 Then
                                    LCD_Panel.GetInstance.chkMask(k).Checked = True
                                Else
                                    LCD_Panel.GetInstance.chkMask(k).Checked = False
                                End If
                            Next
                        End If
                    Else
                        Console.WriteLine("Data not valid: " & Reply)
                    End If

                Case "29"
                    If (Len(Reply) > 0) Then
                        allGiDevices(MainForm.CurDevInd).LCD_ScreenTime = Reply
                        If (lcdPanelNotLoaded = False) Then
                            LCD_Panel.GetInstance.NumericUpDown1.Value = CInt(Reply)
                        End If
                    Else
                        Console.WriteLine("Data not valid: " & Reply)
                    End If

            End Select
        End If

        Return Complete
    End Function

    ''' <summary>
    ''' Parses an FF reply in one of two shapes, chosen by myCommandInfo.NumOfArg. When it is 0, the
    ''' reply is "FF:type,index,name" and three tokens are expected. Otherwise it is "FF:type,index"
    ''' and two are expected. Any missing piece logs a message and exits with False.
    ''' </summary>
    Friend Function Process_FF_Message(ByVal Reply As String) As Boolean
        Dim sstr As String, delimPos As Integer
        Dim delimiter As String
        Dim copyFilePanelNotLoaded, ffPanelNotLoaded, gdPanelNotLoaded As Boolean
        Dim remainder As String
        Dim argCount As Integer, NumOfTokens As Integer

        Process_FF_Message = False

        delimiter = ":"
        copyFilePanelNotLoaded = False : ffPanelNotLoaded = False : gdPanelNotLoaded = False

        copyFilePanelNotLoaded = CopyFilePanel.panelInstance Is Nothing
        ffPanelNotLoaded = FF_Panel.panelInstance Is Nothing
        gdPanelNotLoaded = GD_Panel.panelInstance Is Nothing

        'feedback from the device
        '[ESC] FF : <Index1>,<Index2>,FlowingFluid [CR] 
        'Index1 = Liquid(0)/Gas(1)
        'Index2 = Fluid Name index
        'FlowingFluid = Fluid Name

        If (myCommandInfo.NumOfArg = 0) Then
            ' argCount counts the tokens found and is compared with NumOfTokens at the end.
            NumOfTokens = 3
            ' InStr is 1-based, so Left(..., delimPos - 1) takes the text before the colon. For
            ' example, "FF:0,3,Water" gives delimPos 3, the prefix "FF" and the remainder
            ' "0,3,Water".
            delimPos = InStr(Reply, delimiter)
            If (delimPos > 0) Then
                sstr = Microsoft.VisualBasic.Left(Reply, (delimPos - 1))
                If (sstr = "FF") Then
                    remainder = Mid(Reply, delimPos + 1)
                    delimiter = ","
                    delimPos = InStr(remainder, delimiter)
                    If (delimPos > 0) Then
                        sstr = Microsoft.VisualBasic.Left(remainder, (delimPos - 1))
                        ' The type is stored before the second comma is checked. A reply such as
                        ' "FF:0,3" therefore updates FF_Type and then exits with False.
                        allGiDevices(MainForm.CurDevInd).FF_Type = sstr
                        remainder = Mid(remainder, delimPos + 1)
                        argCount = argCount + 1
                        delimPos = InStr(remainder, delimiter)
                        If (delimPos > 0) Then
                            sstr = Microsoft.VisualBasic.Left(remainder, (delimPos - 1))
                            allGiDevices(MainForm.CurDevInd).FF_Index = sstr
                            remainder = Mid(remainder, delimPos + 1)
                            If (ffPanelNotLoaded = False) Then
                                ' Type 0 is shown as Liquid and selects from ComboBox1. Any other
                                ' type is shown as Gas and selects from ComboBox2. For example,
                                ' "FF:1,5,..." sets ComboBox2.SelectedIndex to 5.
                                If (Val(allGiDevices(MainForm.CurDevInd).FF_Type) = 0) Then
                                    FF_Panel.GetInstance.lblSFType.Text = "Liquid"
                                    FF_Panel.GetInstance.ComboBox1.SelectedIndex = Val(sstr)
                                Else
                                    FF_Panel.GetInstance.lblSFType.Text = "Gas"
                                    FF_Panel.GetInstance.ComboBox2.SelectedIndex = Val(sstr)
                                End If
                            End If


                            ' TextBox5 shows the stored Other_Fluid_Name only for liquid index 4
                            ' or gas index 12. For all other selections it is cleared.
                            If (gdPanelNotLoaded = False) Then
                                If (Val(allGiDevices(MainForm.CurDevInd).FF_Type) = 0) Then
                                    If (Val(allGiDevices(MainForm.CurDevInd).FF_Index) = 4) Then
                                        GD_Panel.GetInstance.TextBox5.Text = allGiDevices(MainForm.CurDevInd).Other_Fluid_Name
                                    Else
                                        GD_Panel.GetInstance.TextBox5.Text = ""
                                    End If
                                Else
                                    If (Val(allGiDevices(MainForm.CurDevInd).FF_Index) = 12) Then
                                        GD_Panel.GetInstance.TextBox5.Text = allGiDevices(MainForm.CurDevInd).Other_Fluid_Name
                                    Else
                                        GD_Panel.GetInstance.TextBox5.Text = ""
                                    End If
                                End If
                            End If

                            argCount = argCount + 1

                            ' Everything after the second comma is taken as the fluid name without
                            ' further splitting. An empty name fails the reply, but the type and
                            ' index are already stored.
                            If (Len(remainder) > 0) Then
                                allGiDevices(MainForm.CurDevInd).FlowingFluid = remainder
                                MainForm.ToolStripStatusLabel13.Text = "FF: " & remainder
                                argCount = argCount + 1

                                If (copyFilePanelNotLoaded = False) Then CopyFilePanel.GetInstance.lblFlowingFluid.Text = allGiDevices(MainForm.CurDevInd).FlowingFluid
                                If (ffPanelNotLoaded = False) Then FF_Panel.GetInstance.lblCSFluid.Text = allGiDevices(MainForm.CurDevInd).FlowingFluid
                                If (EditConfig.ReadyToReadEE) Then EditConfig.txtBoxes(7).Text = allGiDevices(MainForm.CurDevInd).FlowingFluid
                            Else
                                Console.WriteLine("Argument#3 is missing")
                                Exit Function
                            End If
                        Else
                            Console.WriteLine("Argument#2 is missing")
                            Exit Function
                        End If
                    Else
                        Console.WriteLine("Argument#1 is missing")
                        Exit Function
                    End If
                Else
                    Console.WriteLine("Command is not: FF")
                    Exit Function
                End If
            Else
                Console.WriteLine("Delimiter ':' is missing")
                Exit Function
            End If
        Else
            ' In the two-token shape, all text after the first comma becomes FF_Index. No fluid
            ' name is parsed.
            NumOfTokens = 2
            delimPos = InStr(Reply, delimiter)
            If (delimPos > 0) Then
                sstr = Microsoft.VisualBasic.Left(Reply, (delimPos - 1))
                If (sstr = "FF") Then
                    remainder = Mid(Reply, delimPos + 1)
                    delimiter = ","
                    delimPos = InStr(remainder, delimiter)
                    If (delimPos > 0) Then
                        sstr = Microsoft.VisualBasic.Left(remainder, (delimPos - 1))
                        allGiDevices(MainForm.CurDevInd).FF_Type = sstr
                        argCount = argCount + 1
                        sstr = Mid(remainder, delimPos + 1)
                        If (Len(sstr) > 0) Then
                            allGiDevices(MainForm.CurDevInd).FF_Index = sstr
                            If (ffPanelNotLoaded = False) Then
                                If (Val(allGiDevices(MainForm.CurDevInd).FF_Type) = 0) Then
                                    FF_Panel.GetInstance.lblSFType.Text = "Liquid"
                                    ' No name comes from the reply here. The label takes whatever
                                    ' item the panel's combo box currently has selected, because
                                    ' this branch does not change the selection.
                                    FF_Panel.GetInstance.lblCSFluid.Text = FF_Panel.GetInstance.ComboBox1.SelectedItem
                                Else
                                    FF_Panel.GetInstance.lblSFType.Text = "Gas"
                                    FF_Panel.GetInstance.lblCSFluid.Text = FF_Panel.GetInstance.ComboBox2.SelectedItem
                                End If
                            End If
                            argCount = argCount + 1
                        Else
                            Console.WriteLine("Argument#2 is missing")
                            Exit Function
                        End If
                    Else
                        Console.WriteLine("Argument#1 is missing")
                        Exit Function
                    End If
                Else
                    Console.WriteLine("Command is not: FF")
                    Exit Function
                End If
            Else
                Console.WriteLine("Delimiter ':' is missing")
                Exit Function
            End If
        End If

        ' argCount reaches NumOfTokens only when every branch above succeeded, because each
        ' failure exits before this line.
        If (argCount = NumOfTokens) Then Process_FF_Message = True

    End Function
    ''' <summary>
    ''' Parses an FC reply, storing everything after "FC:" as a single string in
    ''' FlowUnitsConditions. The comma-separated fields are not split. It returns True when that
    ''' text is non-empty.
    ''' </summary>
    Friend Function Process_FC_Message(ByVal Reply As String) As Boolean
        Dim sstr As String, delimPos As Integer
        Dim delimiter As String
        Dim panelNotLoaded As Boolean
        Dim argCount As Integer, NumOfTokens As Integer

        Process_FC_Message = False

        delimiter = ":"
        panelNotLoaded = False


        NumOfTokens = 1

        panelNotLoaded = FindDirectoriesPanel.panelInstance Is Nothing

        '[ESC] FC : VFU,ARU,MFU,MVFU,MARU,MMFU,CMASK [CR] 

        delimPos = InStr(Reply, delimiter)
        If (delimPos > 0) Then
            sstr = Microsoft.VisualBasic.Left(Reply, (delimPos - 1))
            If (sstr = "FC") Then
                sstr = Mid(Reply, delimPos + 1)

                If (Len(sstr) > 0) Then
                    ' For example, "FC:a,b,c" stores "a,b,c" whole. Any consumer must split it
                    ' itself.
                    allGiDevices(MainForm.CurDevInd).FlowUnitsConditions = sstr
                    MainForm.ToolStripStatusLabel14.Text = "FC: " & sstr
                    argCount = argCount + 1

                    ' Unlike the other panels, this one is reached through panelInstance directly
                    ' rather than GetInstance. The combo box is selected by matching the whole
                    ' stored string.
                    If (panelNotLoaded = False) Then FindDirectoriesPanel.panelInstance.cmbVolUnitsConditions.SelectedItem = allGiDevices(MainForm.CurDevInd).FlowUnitsConditions
                Else
                    Console.WriteLine("Argument#3 is missing")
                    Exit Function
                End If
            Else
                Console.WriteLine("Command is not: FC")
                Exit Function
            End If
        Else
            Console.WriteLine("Delimiter ':' is missing")
            Exit Function
        End If

        ' One token is expected, so a non-empty payload makes the result True.
        If (argCount = NumOfTokens) Then Process_FC_Message = True

    End Function
End Class
