' Parses the device's reply to a totalizer command for totalizer 1 or 2, stores the parsed values
' in the current device's entries in allGiDevices or allPiDevices, and mirrors them onto
' Total1Panel or Total2Panel when that panel exists. Control is steered by myCommandInfo:
' Arguments(0) picks the totalizer, Arguments(1) picks the sub-command, and NumOfArg must equal
' the count that sub-command expects. Each reply is split by hand with InStr, Left and Mid into a
' header before ":" (such as T1S) and then comma-separated fields. Each stored field bumps a
' counter, and the function returns True only when that counter equals the field count the
' sub-command declared. The caller must fill myCommandInfo with the command this reply answers
' before calling, because the reply alone does not choose the branch.
Imports System.Data.OleDb
Imports System.IO.Ports
Imports System.Xml.XPath
Imports Microsoft.VisualBasic

Partial Public Class ComPorts
    'Class ComPorts is for all device relative Communication implementations

    Friend Function Process_T_Message(ByVal Reply As String) As Boolean
        ' TempSBuffer holds the part of the reply not yet parsed and loses a field from its front
        ' at each step; IdLeft holds the field just cut off, or the header before ":".
        Dim TempSBuffer As String, IdLeft As String
        ' EndOfSubString holds InStr's 1-based position of the current delimiter, or 0 when the
        ' delimiter is absent, so every branch tests it for > 0 before using Left or Mid.
        Dim EndOfSubString As Integer
        ' FieldCounter starts at 0 and goes up once for each field actually stored, so a reply
        ' that stops early leaves it below the expected count.
        Dim FieldCounter As Integer
        ' The -1 sentinel stays in place unless a sub-command with a matching argument count is
        ' reached, and FieldCounter can never be -1, so such a reply always returns False.
        Dim TotalNumOfFieldsToProcess As Integer = -1
        Dim PVType As String
        ' The delimiter changes as parsing moves on: ":" splits off the header, "," separates the
        ' data fields, and "/" is used to take the unit name out of a flow-units string.
        Dim Delimiter As String
        Dim Total1PanelNotPresent As Boolean = False
        Dim Total2PanelNotPresent As Boolean = False
        ' The function result starts as False, and every early Return hands back that False
        ' unchanged.
        Process_T_Message = False
        Delimiter = ":"
        Total1PanelNotPresent = False
        Total2PanelNotPresent = False
        ' Whether each panel exists is checked once here, and every later panel update is guarded
        ' by these flags rather than by checking panelInstance again.
        Total1PanelNotPresent = (Total1Panel.panelInstance Is Nothing)
        Total2PanelNotPresent = (Total2Panel.panelInstance Is Nothing)
        ' Val reads the leading number of the first argument, so "2" gives 2 and a non-numeric
        ' argument gives 0, which falls through to Case Else.
        Dim TotalizerNumber As Integer = CInt(Val(myCommandInfo.Arguments(0)))
        Select Case TotalizerNumber
            ' Arguments(1) chooses the sub-command, and any value not listed below matches no
            ' Case, which leaves the sentinel at -1 and the result at False.
            Case 1, 2
                'Selection of either Total1 or Total2
                Select Case myCommandInfo.Arguments(1)
                    ' The status query expects four fields after the header, for example
                    ' "T1S:E,V,0.05,1000", which gives mode E, PV V, start flow 0.05 and limit
                    ' 1000.
                    Case "s"  'i.e. T,1,s
                        If myCommandInfo.NumOfArg = 2 Then
                            TotalNumOfFieldsToProcess = 4
                            ' The first ":" divides the header from the data. In
                            ' "T1S:E,V,0.05,1000" it is at position 4, so Left gives "T1S" and Mid
                            ' from position 5 gives "E,V,0.05,1000".
                            EndOfSubString = InStr(Reply, Delimiter)
                            If EndOfSubString > 0 Then
                                IdLeft = Left(Reply, EndOfSubString - 1)
                                ' Either header is accepted whatever the totalizer argument is;
                                ' the record and panel that are written follow TotalizerNumber,
                                ' not the digit in the header.
                                If IdLeft = "T1S" Or IdLeft = "T2S" Then
                                    TempSBuffer = Mid(Reply, EndOfSubString + 1)
                                    Delimiter = ","
                                    EndOfSubString = InStr(TempSBuffer, Delimiter)
                                    If EndOfSubString > 0 Then
                                        ' The first field is the mode text. With "E,V,0.05,1000"
                                        ' the comma is at 2, so IdLeft becomes "E".
                                        IdLeft = Left(TempSBuffer, EndOfSubString - 1)

                                        'Data field #1 - T1/T2 mode
                                        If TotalizerNumber = 1 Then
                                            allGiDevices(MainForm.CurDevInd).Total1Mode = IdLeft
                                            If Not Total1PanelNotPresent Then
                                                ' Only the exact text "E" checks RadioButton1; any
                                                ' other mode text, including an empty field,
                                                ' unchecks it.
                                                If IdLeft = "E" Then
                                                    Total1Panel.GetInstance.RadioButton1.Checked = True
                                                Else
                                                    Total1Panel.GetInstance.RadioButton1.Checked = False
                                                End If
                                            End If
                                        Else
                                            allGiDevices(MainForm.CurDevInd).Total2Mode = IdLeft
                                            If Not Total2PanelNotPresent Then
                                                If IdLeft = "E" Then
                                                    Total2Panel.GetInstance.RadioButton1.Checked = True
                                                Else
                                                    Total2Panel.GetInstance.RadioButton1.Checked = False
                                                End If
                                            End If
                                        End If

                                        ' Mid from one past the comma drops the field just read
                                        ' and its comma, so "E,V,0.05,1000" becomes "V,0.05,1000".
                                        TempSBuffer = Mid(TempSBuffer, EndOfSubString + 1)

                                        ' This counts field 1, and the counter reaches 4 only if
                                        ' all four fields below are also read.
                                        FieldCounter += 1
                                        EndOfSubString = InStr(TempSBuffer, Delimiter)
                                        If EndOfSubString > 0 Then
                                            IdLeft = Left(TempSBuffer, EndOfSubString - 1)
                                            'Data field #2 - T1/T2PV Type
                                            If IdLeft = "V" Then
                                                PVType = "Volumetric Flow"
                                            Else
                                                PVType = "Mass Flow"
                                            End If

                                            If TotalizerNumber = 1 Then
                                                allGiDevices(MainForm.CurDevInd).Total1PV = IdLeft
                                                If Not Total1PanelNotPresent Then
                                                    Total1Panel.GetInstance.cmbFlowAlarmPV.SelectedItem = PVType
                                                End If
                                            Else
                                                allGiDevices(MainForm.CurDevInd).Total2PV = IdLeft
                                                If Not Total2PanelNotPresent Then
                                                    Total2Panel.GetInstance.cmbFlowAlarmPV.SelectedItem = PVType
                                                End If

                                                'Jul-22-2013 This section has been repaired/updated
                                                If MainForm.SyncCurrentActive = True Then
                                                    MainForm.SyncCurrentActive = False
                                                    If MainForm.RunPIupdateActive = True Then
                                                        If allGiDevices(MainForm.CurDevInd).TPoption = "Y" Then
                                                            ' With TPoption "Y", a saved sample interval of 200
                                                            ' raises the timer interval to 500, while a saved
                                                            ' interval of 800 leaves the timer's current
                                                            ' interval as it is.
                                                            If MainForm.savedPVSampleInt < 500 Then
                                                                MainForm.tmrPIRead.Interval = 500
                                                            End If
                                                        End If
                                                        MainForm.tmrPIRead.Enabled = True
                                                        MainForm.tmrPIRead.Start()
                                                        ' The current flow alarm reading is copied into
                                                        ' FAlarmStatusHold at the moment reads resume.
                                                        MainForm.FAlarmStatusHold = allPiDevices(MainForm.CurDevInd).FlowAlarmReading
                                                    End If
                                                End If
                                            End If

                                            TempSBuffer = Mid(TempSBuffer, EndOfSubString + 1)

                                            FieldCounter += 1
                                            EndOfSubString = InStr(TempSBuffer, Delimiter)
                                            If EndOfSubString > 0 Then
                                                ' The third field is the start-at-flow value. With
                                                ' "0.05,1000" the comma is at 5, so IdLeft is
                                                ' "0.05".
                                                IdLeft = Left(TempSBuffer, EndOfSubString - 1)
                                                'Data field #3 - T1/T2PV setting
                                                If TotalizerNumber = 1 Then
                                                    ' Val converts the leading number and gives 0 for an
                                                    ' empty or non-numeric field, so a bad value is
                                                    ' stored as 0 and not rejected.
                                                    allGiDevices(MainForm.CurDevInd).StartTotal1atFlow = Val(IdLeft)
                                                    If Not Total1PanelNotPresent Then
                                                        ' The stored value is shown multiplied by 100, so
                                                        ' 0.05 is displayed as "5".
                                                        Total1Panel.GetInstance.txtAlarmHFL.Text = CStr(allGiDevices(MainForm.CurDevInd).StartTotal1atFlow * 100.0)
                                                    End If
                                                Else
                                                    allGiDevices(MainForm.CurDevInd).StartTotal2atFlow = Val(IdLeft)
                                                    If Not Total2PanelNotPresent Then
                                                        Total2Panel.GetInstance.txtAlarmHFL.Text = CStr(allGiDevices(MainForm.CurDevInd).StartTotal2atFlow * 100.0)
                                                    End If
                                                End If
                                                ' The third field is counted here because the fourth
                                                ' is read without a following comma, so there is no
                                                ' fourth delimiter to test.
                                                FieldCounter += 1

                                                'Data field #4 - T1/T2 Limit reading
                                                IdLeft = Mid(TempSBuffer, EndOfSubString + 1)
                                                ' The limit is everything after the third comma. If
                                                ' that text itself contains a comma, the stored
                                                ' number is Val's leading part, while the text box
                                                ' shows the whole remainder.
                                                If Len(IdLeft) > 0 Then
                                                    ' From here on the delimiter splits a unit string
                                                    ' such as "gal/min" into the part before "/" used as
                                                    ' the panel's unit label.
                                                    Delimiter = "/"
                                                    If TotalizerNumber = 1 Then
                                                        allGiDevices(MainForm.CurDevInd).Total1VolLimit = Val(IdLeft)
                                                        If Not Total1PanelNotPresent Then
                                                            ' The text box gets the raw field text, not the Val
                                                            ' result, so it shows exactly what the device sent.
                                                            Total1Panel.GetInstance.txtAlarmLFL.Text = IdLeft

                                                            ' The PV letter stored in field 2 of this same reply
                                                            ' chooses between the volumetric and mass unit
                                                            ' strings.
                                                            If allGiDevices(MainForm.CurDevInd).Total1PV = "V" Then
                                                                TempSBuffer = allGiDevices(MainForm.CurDevInd).VolFlowUnits
                                                                EndOfSubString = InStr(TempSBuffer, Delimiter)
                                                                If EndOfSubString > 0 Then
                                                                    ' For VolFlowUnits "gal/min", "/" is at 4, so both
                                                                    ' labels show "gal".
                                                                    IdLeft = Left(TempSBuffer, EndOfSubString - 1)
                                                                    Total1Panel.GetInstance.lblTVEU.Text = IdLeft
                                                                    Total1Panel.GetInstance.lblLFU.Text = IdLeft
                                                                Else
                                                                    ' When the volumetric unit string has no "/", both
                                                                    ' labels get this literal text in place of a unit.
                                                                    Total1Panel.GetInstance.lblTVEU.Text = "%*s"
                                                                    Total1Panel.GetInstance.lblLFU.Text = "%*s"
                                                                End If
                                                            Else
                                                                ' The mass branch uses the same split as the
                                                                ' volumetric one but falls back to three spaces when
                                                                ' MassFlowUnits has no "/".
                                                                TempSBuffer = allGiDevices(MainForm.CurDevInd).MassFlowUnits
                                                                EndOfSubString = InStr(TempSBuffer, Delimiter)
                                                                If EndOfSubString > 0 Then
                                                                    IdLeft = Left(TempSBuffer, EndOfSubString - 1)
                                                                    Total1Panel.GetInstance.lblTVEU.Text = IdLeft
                                                                    Total1Panel.GetInstance.lblLFU.Text = IdLeft
                                                                Else
                                                                    Total1Panel.GetInstance.lblTVEU.Text = "   "
                                                                    Total1Panel.GetInstance.lblLFU.Text = "   "
                                                                End If
                                                            End If
                                                        End If
                                                    Else
                                                        ' Totalizer 2 repeats the totalizer-1 steps using
                                                        ' Total2VolLimit, Total2PV and Total2Panel.
                                                        allGiDevices(MainForm.CurDevInd).Total2VolLimit = Val(IdLeft)
                                                        If Not Total2PanelNotPresent Then
                                                            Total2Panel.GetInstance.txtAlarmLFL.Text = IdLeft

                                                            ' The units are chosen from Total2PV, which was set
                                                            ' from field 2 of this same reply.
                                                            If allGiDevices(MainForm.CurDevInd).Total2PV = "V" Then
                                                                TempSBuffer = allGiDevices(MainForm.CurDevInd).VolFlowUnits
                                                                EndOfSubString = InStr(TempSBuffer, Delimiter)
                                                                If EndOfSubString > 0 Then
                                                                    IdLeft = Left(TempSBuffer, EndOfSubString - 1)
                                                                    Total2Panel.GetInstance.lblTVEU.Text = IdLeft
                                                                    Total2Panel.GetInstance.lblLFU.Text = IdLeft
                                                                Else
                                                                    Total2Panel.GetInstance.lblTVEU.Text = "%*s"
                                                                    Total2Panel.GetInstance.lblLFU.Text = "%*s"
                                                                End If
                                                            Else
                                                                TempSBuffer = allGiDevices(MainForm.CurDevInd).MassFlowUnits
                                                                EndOfSubString = InStr(TempSBuffer, Delimiter)
                                                                If EndOfSubString > 0 Then
                                                                    IdLeft = Left(TempSBuffer, EndOfSubString - 1)
                                                                    Total2Panel.GetInstance.lblTVEU.Text = IdLeft
                                                                    Total2Panel.GetInstance.lblLFU.Text = IdLeft
                                                                Else
                                                                    Total2Panel.GetInstance.lblTVEU.Text = "   "
                                                                    Total2Panel.GetInstance.lblLFU.Text = "   "
                                                                End If
                                                            End If
                                                        End If
                                                    End If
                                                    ' This fourth increment makes FieldCounter equal the
                                                    ' 4 set for this sub-command; the limit is counted
                                                    ' even when the panel is absent and no labels are
                                                    ' updated.
                                                    FieldCounter += 1
                                                Else
                                                    ' Each missing-delimiter branch only logs and falls
                                                    ' through, so the counter stays below 4 and the
                                                    ' final check returns False.
                                                    Console.WriteLine("Last data field is missing")
                                                End If
                                            Else
                                                Console.WriteLine("Third ',' delimiter is missing")
                                            End If
                                        Else
                                            Console.WriteLine("Second ',' delimiter is missing")
                                        End If
                                    Else
                                        Console.WriteLine("First ',' delimiter is missing")
                                    End If
                                Else
                                    Console.WriteLine("Wrong argument #1")
                                End If
                            Else
                                Console.WriteLine("Delimiter ':' is missing")
                            End If
                        Else
                            Console.WriteLine("Wrong number of arguments")
                        End If
                    ' Enable and disable replies carry one field after a "T1" or "T2" header, and
                    ' the whole remainder is stored as the mode.
                    Case "E", "D"  'i.e. T,2,E,
                        If myCommandInfo.NumOfArg = 2 Then
                            TotalNumOfFieldsToProcess = 1
                            EndOfSubString = InStr(Reply, Delimiter)
                            If EndOfSubString > 0 Then
                                IdLeft = Left(Reply, EndOfSubString - 1)
                                ' As with the status reply, the header digit is not checked
                                ' against TotalizerNumber.
                                If IdLeft = "T1" Or IdLeft = "T2" Then
                                    'Parse our Reply message
                                    TempSBuffer = Mid(Reply, EndOfSubString + 1)
                                    ' An empty remainder, as in "T1:", returns False at once,
                                    ' before any mode is stored.
                                    If Len(TempSBuffer) > 0 Then
                                        If TotalizerNumber = 1 Then
                                            ' Here the mode is stored only in the device record,
                                            ' and the panel's RadioButton1 is not updated on this
                                            ' path.
                                            allGiDevices(MainForm.CurDevInd).Total1Mode = TempSBuffer
                                        Else
                                            allGiDevices(MainForm.CurDevInd).Total2Mode = TempSBuffer
                                        End If
                                        FieldCounter += 1
                                    Else
                                        Console.WriteLine("Argument#1 is missing")
                                        ' Leaving early skips the final count check, and the
                                        ' result is still False.
                                        Return Process_T_Message
                                    End If
                                Else
                                    Console.WriteLine("Command is not: PA,E or PA,D")
                                    Return Process_T_Message
                                End If
                            Else
                                Console.WriteLine("Delimiter ':' is missing")
                                Return Process_T_Message
                            End If
                        Else
                            Console.WriteLine("Wrong number of arguments")
                        End If
                    Case "V" 'means T,1,V or T,2,V
                        ' V and M require four arguments, whereas the other sub-commands require
                        ' two.
                        If myCommandInfo.NumOfArg = 4 Then
                            ' Volumetric and mass replies carry two fields: the start-at-flow
                            ' value and the volume limit, as in "T1V:0.1,500".
                            TotalNumOfFieldsToProcess = 2
                            EndOfSubString = InStr(Reply, Delimiter)
                            If EndOfSubString > 0 Then
                                IdLeft = Left(Reply, EndOfSubString - 1)
                                ' The PV letter is written as soon as the header matches, so it
                                ' stays changed even if the data fields that follow are missing.
                                If IdLeft = "T1V" Or IdLeft = "T2V" Then
                                    'Set T1V or T2V (for Volumetric flow)
                                    If TotalizerNumber = 1 Then
                                        allGiDevices(MainForm.CurDevInd).Total1PV = "V"
                                    Else
                                        allGiDevices(MainForm.CurDevInd).Total2PV = "V"
                                    End If
                                    'Parse our Reply message
                                    TempSBuffer = Mid(Reply, EndOfSubString + 1)
                                    ' From here on the delimiter is a comma, used to split the
                                    ' start-at-flow value from the volume limit.
                                    Delimiter = ","
                                    EndOfSubString = InStr(TempSBuffer, Delimiter)
                                    If EndOfSubString > 0 Then
                                        ' In "0.1,500" the comma is at 4, so the start-at-flow
                                        ' value stored is Val("0.1") = 0.1.
                                        IdLeft = Left(TempSBuffer, EndOfSubString - 1)
                                        If TotalizerNumber = 1 Then
                                            allGiDevices(MainForm.CurDevInd).StartTotal1atFlow = Val(IdLeft)
                                        Else
                                            allGiDevices(MainForm.CurDevInd).StartTotal2atFlow = Val(IdLeft)
                                        End If
                                        ' What remains after the comma, "500" in the example, is
                                        ' taken whole as the volume limit.
                                        TempSBuffer = Mid(TempSBuffer, EndOfSubString + 1)
                                        FieldCounter += 1
                                        ' An empty limit returns False at once, but the
                                        ' start-at-flow value and the PV letter written before it
                                        ' are kept.
                                        If Len(TempSBuffer) > 0 Then
                                            'Volume # is returned
                                            If TotalizerNumber = 1 Then
                                                allGiDevices(MainForm.CurDevInd).Total1VolLimit = Val(TempSBuffer)
                                            Else
                                                allGiDevices(MainForm.CurDevInd).Total2VolLimit = Val(TempSBuffer)
                                            End If
                                            FieldCounter += 1
                                        Else
                                            Console.WriteLine("Data Field #2 is missing")
                                            Return Process_T_Message
                                        End If
                                    Else
                                        ' This branch does not return early, so the final check
                                        ' compares 0 with 2 and returns False.
                                        Console.WriteLine("First ',' delimiter is missing")
                                    End If
                                Else
                                    Console.WriteLine("Command is not: T,1,V, or T,2,V")
                                End If
                            Else
                                Console.WriteLine("Delimiter ':' is missing")
                            End If
                        Else
                            Console.WriteLine("Wrong number of arguments")
                        End If
                    ' Works the same way as the volumetric branch but sets PV to "M"; as there,
                    ' only the device record changes and no panel is updated.
                    Case "M"  'means T,1,M or T,2,M 
                        If myCommandInfo.NumOfArg = 4 Then
                            TotalNumOfFieldsToProcess = 2
                            EndOfSubString = InStr(Reply, Delimiter)
                            If EndOfSubString > 0 Then
                                IdLeft = Left(Reply, EndOfSubString - 1)
                                ' The header must end in M here, so a volumetric reply arriving
                                ' for a mass command fails this test.
                                If IdLeft = "T1M" Or IdLeft = "T2M" Then
                                    'Set T1M or T2M (for Mass flow)
                                    If TotalizerNumber = 1 Then
                                        allGiDevices(MainForm.CurDevInd).Total1PV = "M"
                                    Else
                                        allGiDevices(MainForm.CurDevInd).Total2PV = "M"
                                    End If
                                    'Parse our Reply message
                                    TempSBuffer = Mid(Reply, EndOfSubString + 1)
                                    Delimiter = ","
                                    EndOfSubString = InStr(TempSBuffer, Delimiter)
                                    If EndOfSubString > 0 Then
                                        IdLeft = Left(TempSBuffer, EndOfSubString - 1)
                                        If TotalizerNumber = 1 Then
                                            allGiDevices(MainForm.CurDevInd).StartTotal1atFlow = Val(IdLeft)
                                        Else
                                            allGiDevices(MainForm.CurDevInd).StartTotal2atFlow = Val(IdLeft)
                                        End If
                                        TempSBuffer = Mid(TempSBuffer, EndOfSubString + 1)
                                        FieldCounter += 1
                                        ' For "T2M:0.2,750" this stores 0.2 and 750 in the
                                        ' totalizer-2 fields, and FieldCounter reaches 2.
                                        If Len(TempSBuffer) > 0 Then
                                            'Volume # is returned
                                            If TotalizerNumber = 1 Then
                                                allGiDevices(MainForm.CurDevInd).Total1VolLimit = Val(TempSBuffer)
                                            Else
                                                allGiDevices(MainForm.CurDevInd).Total2VolLimit = Val(TempSBuffer)
                                            End If
                                            FieldCounter += 1
                                        Else
                                            Console.WriteLine("Data Field #2 is missing")
                                            Return Process_T_Message
                                        End If
                                    Else
                                        Console.WriteLine("First ',' delimiter is missing")
                                    End If
                                Else
                                    Console.WriteLine("Command is not: T,1,V, or T,2,V")
                                End If
                            Else
                                Console.WriteLine("Delimiter ':' is missing")
                            End If
                        Else
                            Console.WriteLine("Wrong number of arguments")
                        End If
                    Case "r"
                        If myCommandInfo.NumOfArg = 2 Then
                            ' A read reply carries one field, the current total, as in
                            ' "T2R:123.4".
                            TotalNumOfFieldsToProcess = 1
                            EndOfSubString = InStr(Reply, Delimiter)
                            If EndOfSubString > 0 Then
                                IdLeft = Left(Reply, EndOfSubString - 1)
                                ' The header digit is not compared with TotalizerNumber, so the
                                ' reading goes to the totalizer named in the command.
                                If IdLeft = "T1R" Or IdLeft = "T2R" Then
                                    'Parse our Reply message
                                    TempSBuffer = Mid(Reply, EndOfSubString + 1)
                                    If Len(TempSBuffer) > 0 Then
                                        If TotalizerNumber = 1 Then
                                            ' The reading is kept as the device's text, not
                                            ' converted with Val, and the same string is shown on
                                            ' the panel label.
                                            allPiDevices(MainForm.CurDevInd).Total1Reading = TempSBuffer
                                            If Not Total1PanelNotPresent Then
                                                Total1Panel.GetInstance.lblToalReading.Text = TempSBuffer
                                            End If
                                        Else
                                            allPiDevices(MainForm.CurDevInd).Total2Reading = TempSBuffer
                                            If Not Total2PanelNotPresent Then
                                                Total2Panel.GetInstance.lblToalReading.Text = TempSBuffer
                                            End If
                                        End If
                                        FieldCounter += 1
                                    Else
                                        Console.WriteLine("Argument#1 is missing")
                                        Return Process_T_Message
                                    End If
                                Else
                                    Console.WriteLine("Command is not: PA,E or PA,D")
                                    Return Process_T_Message
                                End If
                            Else
                                Console.WriteLine("Delimiter ':' is missing")
                                Return Process_T_Message
                            End If
                        Else
                            Console.WriteLine("Wrong number of arguments")
                        End If
                    Case "z"
                        'Need to check our multiple Total1Z or Total2Z command
                        If myCommandInfo.NumOfArg = 2 Then
                            ' A reset expects no data fields, so only a bare "T1Z" or "T2Z" reply
                            ' leaves FieldCounter at 0 and succeeds.
                            TotalNumOfFieldsToProcess = 0
                            ' The whole reply is compared, so a reset reply with anything after
                            ' the header goes to the Else branch below.
                            If Reply = "T1Z" Or Reply = "T2Z" Then
                                'Reset the reading to zero
                                If TotalizerNumber = 1 Then
                                    ' On success the stored reading and the panel label are both
                                    ' set to "0.0" here, without reading the total back from the
                                    ' device.
                                    allPiDevices(MainForm.CurDevInd).Total1Reading = "0.0"
                                    If Not Total1PanelNotPresent Then
                                        Total1Panel.GetInstance.lblToalReading.Text = "0.0"
                                    End If
                                Else
                                    allPiDevices(MainForm.CurDevInd).Total2Reading = "0.0"
                                    If Not Total2PanelNotPresent Then
                                        Total2Panel.GetInstance.lblToalReading.Text = "0.0"
                                    End If
                                End If
                            Else
                                ' A reply with a suffix, such as "T1Z:LOCKED", means the reset was
                                ' refused, and the suffix is examined below.
                                EndOfSubString = InStr(Reply, Delimiter)
                                If EndOfSubString > 0 Then
                                    IdLeft = Left(Reply, EndOfSubString - 1)
                                    If IdLeft = "T1Z" Or IdLeft = "T2Z" Then
                                        'Parse our Reply message
                                        TempSBuffer = Mid(Reply, EndOfSubString + 1)
                                        If Len(TempSBuffer) > 0 Then
                                            ' Only the exact text LOCKED raises a status message,
                                            ' while any other suffix is counted without a message.
                                            If TempSBuffer = "LOCKED" Then
                                                If TotalizerNumber = 1 Then
                                                    ' The UserInterfaceData event carries a target key,
                                                    ' a message and a colour, which the handler uses to
                                                    ' show the refusal in red.
                                                    RaiseEvent UserInterfaceData("DisplayStatus", "Can Not Reset! Totalizer #1 is LOCKED", Color.Red)
                                                Else
                                                    RaiseEvent UserInterfaceData("DisplayStatus", "Can Not Reset! Totalizer #2 is LOCKED", Color.Red)
                                                End If

                                            End If

                                            ' Any suffix raises FieldCounter to 1 against an
                                            ' expected 0, so every suffixed reset reply returns
                                            ' False.
                                            FieldCounter += 1
                                        Else
                                            Console.WriteLine("Argument#1 is missing")
                                            Return Process_T_Message
                                        End If
                                    Else
                                        Console.WriteLine("Command is not: PA,E or PA,D")
                                        Return Process_T_Message
                                    End If
                                Else
                                    Console.WriteLine("Delimiter ':' is missing")
                                    Return Process_T_Message
                                End If
                            End If
                        Else
                            Console.WriteLine("Wrong number of arguments")
                        End If
                    ' A restore expects no data fields, and, as with reset, only a bare "T1P" or
                    ' "T2P" reply returns True.
                    Case "p" 'This section is to test the restore command 10-30-2012
                        If myCommandInfo.NumOfArg = 2 Then
                            TotalNumOfFieldsToProcess = 0
                            ' The whole reply is compared, so anything after the header sends the
                            ' reply to the LOCKED handling below.
                            If Reply = "T1P" Or Reply = "T2P" Then
                                If TotalizerNumber = 1 Then
                                    If Total1PanelNotPresent = False Then
                                        ' A bare totalizer-1 restore reply sets RestoreCompleted
                                        ' and starts the panel's Timer1, and it does so only when
                                        ' the panel existed on entry.
                                        Total1Panel.GetInstance.RestoreCompleted = True
                                        Total1Panel.GetInstance.Timer1.Start()
                                    End If
                                Else
                                    If Total2PanelNotPresent = False Then
                                        ' For totalizer 2 only RestoreCompleted is set; no timer
                                        ' is started on this path.
                                        Total2Panel.GetInstance.RestoreCompleted = True
                                    End If
                                End If
                            Else
                                ' A suffixed restore reply is handled as in the reset branch:
                                ' LOCKED raises a red status message, and any suffix makes the
                                ' result False.
                                EndOfSubString = InStr(Reply, Delimiter)
                                If EndOfSubString > 0 Then
                                    IdLeft = Left(Reply, EndOfSubString - 1)
                                    If IdLeft = "T1P" Or IdLeft = "T2P" Then
                                        'Parse our Reply message
                                        TempSBuffer = Mid(Reply, EndOfSubString + 1)
                                        If Len(TempSBuffer) > 0 Then
                                            If TempSBuffer = "LOCKED" Then
                                                If TotalizerNumber = 1 Then
                                                    RaiseEvent UserInterfaceData("DisplayStatus", "Can Not Restore! Totalizer #1 is LOCKED", Color.Red)
                                                Else
                                                    RaiseEvent UserInterfaceData("DisplayStatus", "Can Not Restore! Totalizer #2 is LOCKED", Color.Red)
                                                End If

                                            End If

                                            ' This increment makes FieldCounter 1 against an
                                            ' expected 0, so the result stays False even though
                                            ' the reply was parsed.
                                            FieldCounter += 1
                                        Else
                                            Console.WriteLine("Argument#1 is missing")
                                            Return Process_T_Message
                                        End If
                                    Else
                                        Console.WriteLine("Command is not: PA,E or PA,D")
                                        Return Process_T_Message
                                    End If
                                Else
                                    Console.WriteLine("Delimiter ':' is missing")
                                    Return Process_T_Message
                                End If
                            End If
                        Else
                            Console.WriteLine("Wrong number of arguments")
                        End If
                End Select
            ' A totalizer number other than 1 or 2 is only logged, and TotalNumOfFieldsToProcess
            ' stays at -1.
            Case Else
                Console.WriteLine("Wrong value of arguments #0")
        End Select

        ' Each sub-command sets TotalNumOfFieldsToProcess, and FieldCounter counts the fields
        ' actually parsed. Only a match between the two counts as success; a wrong argument count,
        ' sub-command or totalizer number leaves it at -1, which no count matches.
        If FieldCounter = TotalNumOfFieldsToProcess Then
            ' Reached only when every expected field was read; for "T1S:E,V,0.05,1000" four
            ' increments match the declared 4.
            Process_T_Message = True
        End If
        ' The function returns whatever the result holds at this point: True if the counts
        ' matched, otherwise the initial False.
        Exit Function
    End Function

End Class
