' Parses device replies to units and flow-alarm queries and copies the values into the current
' device entry, allGiDevices(MainForm.CurDevInd). Each reply is a tag, a colon, then one or more
' values. Process_U_Message handles single-value unit replies, and Process_FA_Message handles
' flow-alarm replies, some with comma-separated fields. Both pick the expected tag and layout from
' myCommandInfo.Arguments(0), and several branches also check myCommandInfo.NumOfArg, so the
' command info must describe the command the reply answers before either function is called. Each
' parsed field bumps a counter, and a function returns True only when that counter equals the
' field count its layout needs; when the matching panel instance exists, its controls are
' refreshed from the stored values.
Imports System.IO.Ports

Partial Public Class ComPorts

#Region "Process Commands"
    ''' <summary>
    ''' Returns True when a unit reply with the expected tag carries a non-empty value. The value is
    ''' stored in the units field chosen by Arguments(0), and it is also pushed to the open data-log
    ''' label and units panel where those apply.
    ''' </summary>
    Friend Function Process_U_Message(ByVal Reply As String) As Boolean
        Dim sFromEE As String
        Dim ind As Integer
        Dim rVal As String
        Dim counter As Integer
        ' Starts False, so each early Return below reports failure without further checks.
        Dim NoErrors As Boolean = False
        Dim realDelim As String
        Dim panelNotLoaded As Boolean = False
        ' Every unit reply carries exactly one value, so success means the counter reached 1.
        Dim numOfFields As Integer = 1

        realDelim = ":"

        ' InStr is 1-based and returns 0 when the colon is absent. For "UV:abc" it returns 3.
        ind = InStr(Reply, realDelim)

        ' True when no panel instance exists, so the "Not panelNotLoaded" checks below touch the
        ' panel only while it is open.
        panelNotLoaded = (FindDirectoriesPanel.panelInstance Is Nothing)

        If ind > 0 Then
            ' For "UV:abc", Left(Reply, 2) gives the tag "UV".
            sFromEE = Left(Reply, ind - 1)

            ' An Arguments(0) value other than v, m, t, p or d matches no case, so counter stays 0
            ' and the function returns False without a console message.
            Select Case myCommandInfo.Arguments(0)

                Case "v"
                    If sFromEE = "UV" Then
                        ' Mid returns everything after the first colon, so any later colons stay
                        ' inside the value: "UV:abc" gives "abc".
                        rVal = Mid(Reply, ind + 1)
                        If Len(rVal) > 0 Then
                            ' The value is stored exactly as received, spaces included, and the
                            ' panel combo is then selected by that same text.
                            allGiDevices(MainForm.CurDevInd).VolFlowUnits = rVal
                            counter = counter + 1
                            myCommandInfo.ValidationField = "UV"
                            ' The data-log label mirrors the units just received only while
                            ' DL_Active is set.
                            If DL_FromEE.DL_Active Then
                                DL_FromEE.lblEU.Text = allGiDevices(MainForm.CurDevInd).VolFlowUnits
                            End If
                            If Not panelNotLoaded Then
                                FindDirectoriesPanel.panelInstance.cmbVolUnits.SelectedItem = allGiDevices(MainForm.CurDevInd).VolFlowUnits
                            End If

                        Else
                            Console.WriteLine("Argument#3 is missing")
                            Return NoErrors
                        End If
                    Else
                        Console.WriteLine("Command is not: U,V")
                        Return NoErrors
                    End If

                Case "m"
                    If sFromEE = "UM" Then
                        rVal = Mid(Reply, ind + 1)
                        If Len(rVal) > 0 Then
                            allGiDevices(MainForm.CurDevInd).MassFlowUnits = rVal
                            counter = counter + 1
                            If DL_FromEE.DL_Active Then
                                DL_FromEE.lblEU.Text = allGiDevices(MainForm.CurDevInd).MassFlowUnits
                            End If
                            If Not panelNotLoaded Then
                                FindDirectoriesPanel.panelInstance.cmbMassUnits.SelectedItem = allGiDevices(MainForm.CurDevInd).MassFlowUnits
                            End If

                            ' ValidationField is set here after the UI updates; in the "v" branch
                            ' it is set before them, and the order has no effect on the stored
                            ' value.
                            myCommandInfo.ValidationField = "UM"
                        Else
                            Console.WriteLine("Argument#3 is missing")
                            Return NoErrors
                        End If
                    Else
                        Console.WriteLine("Command is not: U,M")
                        Return NoErrors
                    End If

                Case "t"
                    If sFromEE = "UT" Then
                        ' With one argument the reply holds the full units text. Any other
                        ' argument count means the device answered with a single-letter code,
                        ' which the else branch maps to a display name.
                        If myCommandInfo.NumOfArg = 1 Then
                            rVal = Mid(Reply, ind + 1)
                            If Len(rVal) > 0 Then
                                allGiDevices(MainForm.CurDevInd).TempUnits = rVal
                                counter = counter + 1
                                If DL_FromEE.DL_Active Then
                                    DL_FromEE.lblEU.Text = allGiDevices(MainForm.CurDevInd).TempUnits
                                End If
                                If Not panelNotLoaded Then
                                    FindDirectoriesPanel.panelInstance.cmbTempUnits.SelectedItem = allGiDevices(MainForm.CurDevInd).TempUnits
                                End If

                                myCommandInfo.ValidationField = "UT"
                            Else
                                Console.WriteLine("Argument#3 is missing")
                                Return NoErrors
                            End If
                        Else
                            ' This branch never updates the data-log label. An empty value here
                            ' returns no console message, but counter stays 0, so the result is
                            ' still False.
                            rVal = Mid(Reply, ind + 1)
                            If Len(rVal) > 0 Then
                                ' The counter is bumped before the letter is checked, so a letter
                                ' other than F, C, K or R still returns True, leaves TempUnits
                                ' unchanged and reselects the old value in the panel.
                                counter = counter + 1
                                myCommandInfo.ValidationField = "UT"
                                Select Case rVal
                                    Case "F"
                                        ' Each mapped name is padded to seven characters, the
                                        ' length of "Rankine", so these strings must match the
                                        ' panel's combo items character for character.
                                        allGiDevices(MainForm.CurDevInd).TempUnits = "deg F  "
                                    Case "C"
                                        allGiDevices(MainForm.CurDevInd).TempUnits = "deg C  "
                                    Case "K"
                                        allGiDevices(MainForm.CurDevInd).TempUnits = "Kelvin "
                                    Case "R"
                                        allGiDevices(MainForm.CurDevInd).TempUnits = "Rankine"
                                End Select
                                If Not panelNotLoaded Then
                                    FindDirectoriesPanel.panelInstance.cmbTempUnits.SelectedItem = allGiDevices(MainForm.CurDevInd).TempUnits
                                End If
                            End If

                        End If
                    Else
                        Console.WriteLine("Command is not: U,T")
                        Return NoErrors
                    End If

                Case "p"
                    If sFromEE = "UP" Then
                        rVal = Mid(Reply, ind + 1)
                        If Len(rVal) > 0 Then
                            allGiDevices(MainForm.CurDevInd).PressUnits = rVal
                            counter = counter + 1
                            If DL_FromEE.DL_Active Then
                                DL_FromEE.lblEU.Text = allGiDevices(MainForm.CurDevInd).PressUnits
                            End If
                            If Not panelNotLoaded Then
                                FindDirectoriesPanel.panelInstance.cmbPresUnits.SelectedItem = allGiDevices(MainForm.CurDevInd).PressUnits
                            End If

                            myCommandInfo.ValidationField = "UP"
                        Else
                            Console.WriteLine("Argument#3 is missing")
                            Return NoErrors
                        End If
                    Else
                        Console.WriteLine("Command is not: U,P")
                        Return NoErrors
                    End If

                Case "d"
                    If sFromEE = "UD" Then
                        rVal = Mid(Reply, ind + 1)
                        If Len(rVal) > 0 Then
                            allGiDevices(MainForm.CurDevInd).DensityUnits = rVal
                            counter = counter + 1
                            ' Unlike the other unit branches, density does not update the data-log
                            ' label.
                            If Not panelNotLoaded Then
                                FindDirectoriesPanel.panelInstance.cmbDensUnits.SelectedItem = allGiDevices(MainForm.CurDevInd).DensityUnits
                            End If

                            myCommandInfo.ValidationField = "UD"
                        Else
                            Console.WriteLine("Argument#3 is missing")
                            Return NoErrors
                        End If
                    Else
                        Console.WriteLine("Command is not: U,D")
                        Return NoErrors
                    End If
            End Select
        Else
            Console.WriteLine("Delimiter ':' is missing")
            Return NoErrors
        End If

        ' Counter can only be 0 or 1 here; every missing part has already returned.
        If counter = numOfFields Then
            NoErrors = True
        End If

        Return NoErrors
    End Function

    ''' <summary>
    ''' Returns True when a flow-alarm reply matches the layout chosen by Arguments(0) and NumOfArg.
    ''' Each parsed field is stored on the current device. Only the setup branch ("s") also
    ''' refreshes the flow-alarm panel; the latch, delay, enable/disable and configure branches
    ''' store values only.
    ''' </summary>
    Friend Function Process_FA_Message(ByVal Reply As String) As Boolean
        Dim sFromEE As String
        Dim remainder As String
        Dim ind As Integer
        Dim counter As Integer
        Dim NoErrors As Boolean = False
        Dim realDelim As String
        Dim panelNotLoaded As Boolean = False
        ' Each branch sets numOfFields before parsing. It stays 0 when no case runs, but the
        ' comparison is made only inside the cases, so that path still returns False.
        Dim numOfFields As Integer

        realDelim = ":"

        ' Existence is tested through panelInstance, while the updates below go through
        ' GetInstance; the guard keeps GetInstance from being reached when no panel is open.
        panelNotLoaded = (FlowAlarmPanel.panelInstance Is Nothing)

        Select Case myCommandInfo.Arguments(0)

            Case "s"
                ' The six-field setup reply is parsed only when NumOfArg is 1. Any other count
                ' skips the branch and falls to the final Return with False and no message.
                If myCommandInfo.NumOfArg = 1 Then
                    'Setup
                    numOfFields = 6

                    ' Example: "FAS:E,V,0.5,0.1,3,1" gives mode E, PV V, high 0.5, low 0.1, delay
                    ' "3" and latch on, for counter 6 and True.
                    ind = InStr(Reply, realDelim)
                    If ind > 0 Then
                        sFromEE = Left(Reply, ind - 1)

                        If sFromEE = "FAS" Then
                            remainder = Mid(Reply, ind + 1)
                            ' After the tag, fields are comma separated, so the delimiter switches
                            ' here. Later InStr calls search remainder, not Reply.
                            realDelim = ","
                            ind = InStr(remainder, realDelim)
                            If ind > 0 Then
                                sFromEE = Left(remainder, ind - 1)
                                ' The mode is stored as raw text, and the panel radio button is
                                ' checked only for exactly "E".
                                allGiDevices(MainForm.CurDevInd).FlowAlarmMode = sFromEE
                                If Not panelNotLoaded Then
                                    If sFromEE = "E" Then
                                        FlowAlarmPanel.GetInstance.RadioButton1.Checked = True
                                    Else
                                        FlowAlarmPanel.GetInstance.RadioButton1.Checked = False
                                    End If
                                End If

                                remainder = Mid(remainder, ind + 1)
                                counter = counter + 1

                                ind = InStr(remainder, realDelim)
                                If ind > 0 Then
                                    sFromEE = Left(remainder, ind - 1)
                                    ' PV is stored before the limits are parsed because both limit
                                    ' displays read it back to choose their scaling and labels.
                                    allGiDevices(MainForm.CurDevInd).FlowAlarmPV = sFromEE
                                    If Not panelNotLoaded Then
                                        Dim s As String
                                        If sFromEE = "V" Then
                                            s = "Volumetric Flow"
                                        Else
                                            s = "Mass Flow"
                                        End If
                                        FlowAlarmPanel.GetInstance.cmbFlowAlarmPV.SelectedItem = s
                                    End If
                                    remainder = Mid(remainder, ind + 1)
                                    counter = counter + 1

                                    ind = InStr(remainder, realDelim)
                                    If ind > 0 Then
                                        sFromEE = Left(remainder, ind - 1)
                                        ' Val reads the leading numeric part, so non-numeric text
                                        ' stores 0 rather than failing.
                                        allGiDevices(MainForm.CurDevInd).HighFlowAlarmLimit = Val(sFromEE)
                                        If Not panelNotLoaded Then

                                            If allGiDevices(MainForm.CurDevInd).FlowAlarmPV = "V" Then

                                                ' Volumetric limits are shown as percent of full
                                                ' scale: a stored 0.5 displays as 50 with "%FS"
                                                ' units.
                                                FlowAlarmPanel.GetInstance.txtAlarmHFL.Text = allGiDevices(MainForm.CurDevInd).HighFlowAlarmLimit * 100
                                                FlowAlarmPanel.GetInstance.lblHFU.Text = "%FS"
                                                FlowAlarmPanel.GetInstance.lblLFU.Text = "%FS"

                                            Else

                                                ' Mass limits are shown unscaled, labelled with
                                                ' MassFlowUnits, which the "m" unit reply stores.
                                                FlowAlarmPanel.GetInstance.txtAlarmHFL.Text = allGiDevices(MainForm.CurDevInd).HighFlowAlarmLimit
                                                FlowAlarmPanel.GetInstance.lblHFU.Text = allGiDevices(MainForm.CurDevInd).MassFlowUnits
                                                FlowAlarmPanel.GetInstance.lblLFU.Text = allGiDevices(MainForm.CurDevInd).MassFlowUnits
                                            End If


                                        End If

                                        remainder = Mid(remainder, ind + 1)
                                        counter = counter + 1

                                        ind = InStr(remainder, realDelim)
                                        If ind > 0 Then
                                            sFromEE = Left(remainder, ind - 1)
                                            allGiDevices(MainForm.CurDevInd).LowFlowAlarmLimit = Val(sFromEE)
                                            ' Only the low-limit text is set here; its units label
                                            ' was already set together with the high-limit label
                                            ' above.
                                            If Not panelNotLoaded Then
                                                If allGiDevices(MainForm.CurDevInd).FlowAlarmPV = "V" Then

                                                    FlowAlarmPanel.GetInstance.txtAlarmLFL.Text = allGiDevices(MainForm.CurDevInd).LowFlowAlarmLimit * 100

                                                Else

                                                    FlowAlarmPanel.GetInstance.txtAlarmLFL.Text = allGiDevices(MainForm.CurDevInd).LowFlowAlarmLimit

                                                End If

                                            End If


                                            remainder = Mid(remainder, ind + 1)
                                            counter = counter + 1

                                            ' The delay field must be followed by a comma, so a
                                            ' reply that ends right after the delay fails with
                                            ' "Argument#5 is missing".
                                            ind = InStr(remainder, realDelim)
                                            If ind > 0 Then
                                                If Len(remainder) > 0 Then

                                                    sFromEE = Left(remainder, ind - 1)
                                                    ' The delay is kept as raw text on the device, while
                                                    ' the spinner receives its numeric Val.
                                                    allGiDevices(MainForm.CurDevInd).FlowAlarmDelay = sFromEE
                                                    If Not panelNotLoaded Then
                                                        ' A NumericUpDown throws when Value is set outside
                                                        ' its Minimum to Maximum range.
                                                        FlowAlarmPanel.GetInstance.NumericUpDown1.Value = Val(sFromEE)
                                                    End If

                                                    counter = counter + 1
                                                    remainder = Mid(remainder, ind + 1)

                                                    If Len(remainder) > 0 Then
                                                        ' The latch field is everything after the fifth
                                                        ' comma, including any further text.
                                                        sFromEE = remainder

                                                        ' Only a value that Val reads as 1 sets the latch;
                                                        ' "0", "2" or text clear it.
                                                        If Val(sFromEE) = 1 Then
                                                            allGiDevices(MainForm.CurDevInd).FlowAlarmLatch = True
                                                            If Not panelNotLoaded Then FlowAlarmPanel.GetInstance.CheckBox3.Checked = True
                                                        Else
                                                            allGiDevices(MainForm.CurDevInd).FlowAlarmLatch = False
                                                            If Not panelNotLoaded Then FlowAlarmPanel.GetInstance.CheckBox3.Checked = False
                                                        End If
                                                        counter = counter + 1
                                                    Else
                                                        Console.WriteLine("Argument#6 is missing")
                                                        Return NoErrors
                                                    End If
                                                Else
                                                    Console.WriteLine("Argument#5 is missing")
                                                    Return NoErrors
                                                End If
                                            Else
                                                Console.WriteLine("Argument#5 is missing")
                                                Return NoErrors
                                            End If
                                        Else
                                            Console.WriteLine("Argument#4 is missing")
                                            Return NoErrors
                                        End If
                                    Else
                                        Console.WriteLine("Argument#3 is missing")
                                        Return NoErrors
                                    End If
                                Else
                                    Console.WriteLine("Argument#2 is missing")
                                    Return NoErrors
                                End If
                            Else
                                Console.WriteLine("Argument#1 is missing")
                                Return NoErrors
                            End If
                        Else
                            Console.WriteLine("Command is not: mi")
                            Return NoErrors
                        End If
                    Else
                        Console.WriteLine("Delimiter ':' is missing")
                        Return NoErrors
                    End If

                    ' Every path with a missing field has already returned, so reaching this check
                    ' means all six fields were counted.
                    If counter = numOfFields Then
                        NoErrors = True
                    End If
                End If


            Case "l"
                ' The latch reply is parsed only when NumOfArg is 2, and the panel is not
                ' refreshed in this branch.
                If myCommandInfo.NumOfArg = 2 Then

                    '***********Flow Alarm Latch**************
                    numOfFields = 1
                    ind = InStr(Reply, realDelim)
                    If ind > 0 Then
                        sFromEE = Left(Reply, ind - 1)

                        If sFromEE = "FAL" Then
                            remainder = Mid(Reply, ind + 1)

                            If Len(remainder) > 0 Then

                                ' "FAL:1" sets the latch; any other value, including text that Val
                                ' reads as 0, clears it.
                                If Val(remainder) = 1 Then
                                    allGiDevices(MainForm.CurDevInd).FlowAlarmLatch = True
                                Else
                                    allGiDevices(MainForm.CurDevInd).FlowAlarmLatch = False
                                End If
                                counter = counter + 1
                            Else
                                Console.WriteLine("Argument#1 is missing")
                                Return NoErrors
                            End If
                        Else
                            Console.WriteLine("Command is not: FA,L")
                            Return NoErrors
                        End If
                    Else
                        Console.WriteLine("Delimiter ':' is missing")
                        Return NoErrors
                    End If
                    If counter = numOfFields Then
                        NoErrors = True
                    End If
                End If

            Case "a"
                If myCommandInfo.NumOfArg = 2 Then
                    '***********Flow Alarm Delay**************
                    numOfFields = 1

                    ind = InStr(Reply, realDelim)
                    If ind > 0 Then
                        sFromEE = Left(Reply, ind - 1)

                        If sFromEE = "FAA" Then
                            remainder = Mid(Reply, ind + 1)
                            If Len(remainder) > 0 Then

                                ' A negative delay skips the counter and returns False with no
                                ' message. Non-numeric text reads as 0 under Val, so it passes and
                                ' is stored unchanged.
                                If Val(remainder) >= 0 Then
                                    allGiDevices(MainForm.CurDevInd).FlowAlarmDelay = remainder
                                    counter = counter + 1
                                End If

                            Else
                                Console.WriteLine("Argument#1 is missing")
                                Return NoErrors
                            End If
                        Else
                            Console.WriteLine("Command is not: FA,A")
                            Return NoErrors
                        End If
                    Else
                        Console.WriteLine("Delimiter ':' is missing")
                        Return NoErrors
                    End If
                    If counter = numOfFields Then
                        NoErrors = True
                    End If
                End If

            ' Both "E" and "D" expect the same "FA" tag, and the mode becomes whatever non-empty
            ' text follows the colon.
            Case "E", "D"

                If myCommandInfo.NumOfArg = 1 Then

                    '***********Flow Alarm E/D**************
                    numOfFields = 1
                    ind = InStr(Reply, realDelim)
                    If ind > 0 Then
                        sFromEE = Left(Reply, ind - 1)

                        If sFromEE = "FA" Then
                            remainder = Mid(Reply, ind + 1)
                            If Len(remainder) > 0 Then

                                allGiDevices(MainForm.CurDevInd).FlowAlarmMode = remainder
                                counter = counter + 1

                            Else
                                Console.WriteLine("Argument#1 is missing")
                                Return NoErrors
                            End If
                        Else
                            Console.WriteLine("Command is not: FA,A")
                            Return NoErrors
                        End If
                    Else
                        Console.WriteLine("Delimiter ':' is missing")
                        Return NoErrors
                    End If
                    If counter = numOfFields Then
                        NoErrors = True
                    End If
                End If


            Case "c"

                ' This is the only case that logs a wrong argument count. Its reply is
                ' "FAC:pv,high,low"; for example, "FAC:V,0.5,0.1" stores PV V, high 0.5 and low
                ' 0.1, giving counter 3.
                If myCommandInfo.NumOfArg = 4 Then

                    '***********Setup**************
                    numOfFields = 3
                    ind = InStr(Reply, realDelim)
                    If ind > 0 Then
                        sFromEE = Left(Reply, ind - 1)

                        If sFromEE = "FAC" Then
                            remainder = Mid(Reply, ind + 1)
                            realDelim = ","

                            ind = InStr(remainder, realDelim)
                            If ind > 0 Then
                                sFromEE = Left(remainder, ind - 1)
                                ' The PV and limits are stored without refreshing the panel.
                                allGiDevices(MainForm.CurDevInd).FlowAlarmPV = sFromEE

                                remainder = Mid(remainder, ind + 1)
                                counter = counter + 1

                                ind = InStr(remainder, realDelim)
                                If ind > 0 Then
                                    sFromEE = Left(remainder, ind - 1)
                                    allGiDevices(MainForm.CurDevInd).HighFlowAlarmLimit = Val(sFromEE)

                                    ' The low limit is everything after the second comma, so no
                                    ' trailing comma is needed here, unlike the setup reply.
                                    sFromEE = Mid(remainder, ind + 1)
                                    counter = counter + 1

                                    If Len(sFromEE) > 0 Then
                                        allGiDevices(MainForm.CurDevInd).LowFlowAlarmLimit = Val(sFromEE)
                                        counter = counter + 1

                                    Else
                                        Console.WriteLine("Argument#3 is missing")
                                        Return NoErrors
                                    End If
                                Else
                                    Console.WriteLine("Argument#2 is missing")
                                    Return NoErrors
                                End If
                            Else
                                Console.WriteLine("Argument#1 is missing")
                                Return NoErrors
                            End If
                        Else
                            Console.WriteLine("Command is not: FA,C")
                            Return NoErrors
                        End If
                    Else
                        Console.WriteLine("Delimiter ':' is missing")
                        Return NoErrors
                    End If

                    If counter = numOfFields Then
                        NoErrors = True
                    End If
                Else
                    Console.WriteLine("Wrong number of arguments")
                    Return NoErrors
                End If

        End Select

        ' Reached after every case. An unmatched Arguments(0), or an argument count that skips the
        ' s, l, a, E or D branch, arrives here with NoErrors still False.
        Return NoErrors
    End Function

#End Region

End Class
