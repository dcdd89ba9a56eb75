' Parses device replies received over the serial link into shared state, and declares the data
' shapes those replies fill. Process_PI_Message splits a comma-separated process reply into the
' allPiDevices entry chosen by My.Forms.MainForm.CurDevInd. Process_READ_Message takes the
' register number from the first argument of myCommandInfo and writes the raw reply to the
' matching label on the Diagnostic form. Both rely on the current device index and the current
' command info already being set before a reply arrives. The structures hold per-device
' configuration, the command being sent and the live process readings, and the delegates give the
' signatures for UI updates and port writes.
Imports System.Threading ' Required for Multithreading
Imports System.IO.Ports 'Required for Serial Communication
Imports vb = Microsoft.VisualBasic


Partial Public Class ComPorts

    ''' <summary>
    ''' Splits Reply on commas and stores the fields in this order: VolFlow, MassFlow,
    ''' Total1Reading, Total2Reading, FlowAlarmReading, DiagnosticEventReg, ProcessTemp,
    ''' ProcessPressure, ProcessDensity. Each field is written as soon as it is cut, so a short
    ''' reply still updates the fields before the break and leaves the later ones unchanged. For
    ''' example, "1.5,2.0,10,20,0,0,70,14.7,0.8" fills all nine fields. With "1.5,2.0,10,20,0,3",
    ''' the last field "3" falls to the ElseIf branch and is stored as DiagnosticEventReg.
    ''' </summary>
    Friend Function Process_PI_Message(ByVal Reply As String) As Boolean
        Dim argValue As String
        ' argCount tallies stored fields, but no shown line reads it.
        Dim argCount As Integer = 0, delimPos As Integer
        Dim delimiter As String
        Dim result As Boolean = False
        delimiter = ","
        Dim remaining As String
        ' InStr is 1-based and returns 0 when there is no comma, so delimPos > 0 means at least
        ' one more field follows.
        delimPos = InStr(Reply, delimiter)
        If delimPos > 0 Then
            ' Takes the text before the comma. For "1.5,2.0,...", delimPos is 4 and Left(Reply, 3)
            ' gives "1.5".
            argValue = vb.Left(Reply, delimPos - 1)
            allPiDevices(My.Forms.MainForm.CurDevInd).VolFlow = argValue
            ' Mid with delimPos + 1 drops the field and its comma. Each level then searches only
            ' the rest of the reply, so no position offsets need tracking.
            remaining = Mid(Reply, delimPos + 1)
            argCount = argCount + 1
            ' The same cut-and-advance step repeats at each nesting level. Each level needs one
            ' more comma, so the depth of the match sets how many fields get stored.
            delimPos = InStr(remaining, delimiter)
            If delimPos > 0 Then
                argValue = vb.Left(remaining, delimPos - 1)
                allPiDevices(My.Forms.MainForm.CurDevInd).MassFlow = argValue
                remaining = Mid(remaining, delimPos + 1)
                argCount = argCount + 1
                delimPos = InStr(remaining, delimiter)
                If delimPos > 0 Then
                    argValue = vb.Left(remaining, delimPos - 1)
                    allPiDevices(My.Forms.MainForm.CurDevInd).Total1Reading = argValue
                    remaining = Mid(remaining, delimPos + 1)
                    argCount = argCount + 1
                    delimPos = InStr(remaining, delimiter)
                    If delimPos > 0 Then
                        argValue = vb.Left(remaining, delimPos - 1)
                        allPiDevices(My.Forms.MainForm.CurDevInd).Total2Reading = argValue
                        remaining = Mid(remaining, delimPos + 1)
                        argCount = argCount + 1
                        delimPos = InStr(remaining, delimiter)
                        If delimPos > 0 Then
                            argValue = vb.Left(remaining, delimPos - 1)
                            allPiDevices(My.Forms.MainForm.CurDevInd).FlowAlarmReading = argValue
                            remaining = Mid(remaining, delimPos + 1)
                            argCount = argCount + 1
                            delimPos = InStr(remaining, delimiter)
                            ' A sixth comma means the longer reply format that also carries
                            ' temperature, pressure and density.
                            If delimPos > 0 Then
                                If Len(remaining) > 0 Then
                                    argValue = vb.Left(remaining, delimPos - 1)
                                    allPiDevices(My.Forms.MainForm.CurDevInd).DiagnosticEventReg = argValue
                                    argCount = argCount + 1
                                    remaining = Mid(remaining, delimPos + 1)
                                    delimPos = InStr(remaining, delimiter)
                                    If delimPos > 0 Then
                                        argValue = vb.Left(remaining, delimPos - 1)
                                        allPiDevices(My.Forms.MainForm.CurDevInd).ProcessTemp = argValue
                                        argCount = argCount + 1
                                        remaining = Mid(remaining, delimPos + 1)
                                        delimPos = InStr(remaining, delimiter)
                                        If delimPos > 0 Then
                                            argValue = vb.Left(remaining, delimPos - 1)
                                            allPiDevices(My.Forms.MainForm.CurDevInd).ProcessPressure = argValue
                                            argCount = argCount + 1
                                            remaining = Mid(remaining, delimPos + 1)
                                            ' Once eight commas have been consumed, the whole tail
                                            ' goes to ProcessDensity. Any extra fields, commas
                                            ' included, stay in that string, and an empty tail
                                            ' such as "...,14.7," leaves ProcessDensity unchanged.
                                            If Len(remaining) > 0 Then
                                                allPiDevices(My.Forms.MainForm.CurDevInd).ProcessDensity = remaining
                                                argCount = argCount + 1
                                            End If
                                        End If
                                    End If
                                Else
                                    Console.WriteLine("Argument#5 is missing")
                                    Return result
                                End If
                            ElseIf Len(remaining) > 0 Then
                                allPiDevices(My.Forms.MainForm.CurDevInd).DiagnosticEventReg = remaining
                                argCount = argCount + 1
                                remaining = Mid(remaining, delimPos + 1)
                            End If
                        Else
                            ' Each Else logs which field was missing and stops, keeping whatever
                            ' was already stored in the device entry.
                            Console.WriteLine("Argument#4 is missing")
                            Return result
                        End If
                    Else
                        Console.WriteLine("Argument#3 is missing")
                        Return result
                    End If
                Else
                    Console.WriteLine("Argument#2 is missing")
                    Return result
                End If
            Else
                Console.WriteLine("Argument#1 is missing")
                Return result
            End If
        Else
            ' A reply with no comma at all is rejected before any field of the device entry is
            ' touched.
            Console.WriteLine("Delimiter ',' is missing")
            Return result
        End If
        Return result
    End Function

    ''' <summary>
    ''' Shows a "read" reply on the Diagnostic form. The target is picked by the register number
    ''' sent as the command's first argument, not by anything in Reply itself.
    ''' </summary>
    Friend Function Process_READ_Message(ByVal Reply As String) As Boolean
        Dim prefix As String
        Dim index As Integer
        Dim delimiter As String
        Dim result As Boolean = False
        delimiter = "="
        ' Val reads the leading number of the argument and yields 0 for non-numeric text, so a bad
        ' argument selects lblDescr(0). For example, "14" gives index 14.
        index = CInt(Val(myCommandInfo.Arguments(0)))
        ' The reply is dropped without any message unless the Diagnostic form reports its controls
        ' as loaded.
        If My.Forms.Diagnostic.FormCompLoaded Then
            ' Registers below 11 map one-to-one onto the lblDescr control array. Numbers above 14
            ' match no Case and are ignored.
            If index < 11 Then
                My.Forms.Diagnostic.lblDescr(index).Text = Reply
            Else
                Select Case index
                    Case 11
                        My.Forms.Diagnostic.lblVFUstatus.Text = Reply
                    Case 12
                        My.Forms.Diagnostic.lblADUstatus.Text = Reply
                    Case 13
                        My.Forms.Diagnostic.lblRTC.Text = Reply
                    Case 14
                        ' index is reused here as the position of "=" in the reply, not the
                        ' register number.
                        index = InStr(Reply, delimiter)
                        If index > 0 Then
                            prefix = vb.Left(Reply, index - 1)
                            ' Register 14 must answer in the form "RTD=<n>". Any other prefix is
                            ' logged and the label is not changed.
                            If prefix = "RTD" Then
                                Dim argValue As String = Mid(Reply, index + 1)
                                If Len(argValue) > 0 Then
                                    ' A value of 0 is shown as installed and any other number as
                                    ' not installed. For example, "RTD=0" becomes "RTD=0 -
                                    ' Installed" and "RTD=1" becomes "RTD=1 - Not Installed".
                                    If CInt(Val(argValue)) = 0 Then
                                        My.Forms.Diagnostic.lblTPoption.Text = Reply & " - Installed"
                                    Else
                                        My.Forms.Diagnostic.lblTPoption.Text = Reply & " - Not Installed"
                                    End If
                                Else
                                    Console.WriteLine("Argument#1 is missing")
                                    Return result
                                End If
                            Else
                                Console.WriteLine("Command is not: read,14")
                                Return result
                            End If
                        Else
                            Console.WriteLine("Delimiter '=' is missing")
                            Return result
                        End If
                End Select
            End If
        End If
        Return result
    End Function

    ''' <summary>
    ''' Per-device configuration, grouped by the settings tab each field belongs to. Most values are
    ''' kept as the text the device sends; only the flow alarm limits and the totalizer start and
    ''' limit values are Double, and the latch and lock flags are Boolean.
    ''' </summary>
    Public Structure DeviceGeneralInfo
        '************************* Range Tab *****************************
        Public FullScaleFlow As String
        Public MeterSize As String
        Public TPoption As String
        Public Output4_20mA_1 As String
        Public Output4_20mA_2 As String

        '************************* Units Tab *****************************
        Public VolFlowUnits As String
        Public MassFlowUnits As String
        Public TempUnits As String
        Public PressUnits As String
        Public DensityUnits As String
        Public FlowUnitsConditions As String

        '************************* General Tab ***************************
        Public SerialNumber As String
        Public ModelNumber As String
        Public FlowingFluid As String
        Public UserTagNumber As String

        '************************* Alarm Tab *****************************
        'flow
        Public FlowAlarmMode As String
        Public FlowAlarmPV As String
        ''' <summary>
        ''' Flow limits are numeric, while the temperature and pressure alarm limits below stay as
        ''' strings.
        ''' </summary>
        Public HighFlowAlarmLimit As Double
        Public LowFlowAlarmLimit As Double
        Public FlowAlarmDelay As String
        Public FlowAlarmLatch As Boolean

        'temp
        Public TempAlarmMode As String
        Public HighTempAlarmLimit As String
        Public LowTempAlarmLimit As String
        Public TempAlarmDelay As String
        Public TempAlarmLatch As Boolean

        'pressure
        Public PresAlarmMode As String
        Public HighPresAlarmLimit As String
        Public LowPresAlarmLimit As String
        Public PresAlarmDelay As String
        Public PresAlarmLatch As Boolean

        '************************* Total Tab ***************************
        'tot1
        Public Total1Mode As String
        Public Total1PV As String
        Public StartTotal1atFlow As Double
        Public Total1VolLimit As Double
        Public Total1Locked As Boolean

        'tot2
        Public Total2Mode As String
        Public Total2PV As String
        Public StartTotal2atFlow As Double
        Public Total2VolLimit As Double
        Public Total2Locked As Boolean

        '************************* Pulseout Tab ***************************
        Public POMode As String
        Public POPV As String
        Public POUnitPerPulse As String
        Public POActiveTime As String

        '************************* Analog Out 1 Tab ***************************
        Public AO1PV As String
        Public AO1Value4mA As String
        Public AO1Value20mA As String

        '************************* Analog Out 2 Tab ***************************
        Public AO2PV As String
        Public AO2Value4mA As String
        Public AO2Value20mA As String

        '************************* Digital Out 1 Tab ***************************
        Public VolFlowEUindex As String
        Public DigOptOut1 As String
        Public DigOptOut2 As String

        '************************* DSP Tab ***************************
        'PWM/NRF
        Public PWM_NRF_NumSampl As String
        Public PWM_NRF_TimeLimit As String
        Public PWM_NRF_ErrorLimit As String

        'other PWM Tab
        Public PWM_VortexFreqSource As String
        Public PWM_PulseMeasureInt As String
        Public PWM_FlowDamping As String
        Public PWM_TurbWindow As String
        Public PWM_FlowLinearizer As String

        'other FFT Tab
        Public FFT_AttMode As String
        Public FFT_TargetLevel As String
        Public FFT_SampleRate As String
        Public FFT_TriggerLevel As String
        Public FFT_NoizeThresh As String
        Public FFT_Mode As String
        Public FFT_DampingMode As String

        'Other
        Public LowFreqCutOff As String
        Public HighFreqCutOff As String
        Public CalibrationFactor As String
        Public LowFlowCutOff As String

        '************************* Adv Fluid Modelling Tab ***************************
        'adv fluid
        Public FF_Type As String
        Public FF_Index As String
        Public FD_at_STD As String
        Public GD_MolWaight As String
        Public GD_CritTempF As String
        Public GD_CritPresPSIA As String
        Public GD_CritCompZc As String
        Public Other_Fluid_Name As String
        Public STD_T As String
        Public STD_P As String
        Public Normal_T As String
        Public Normal_P As String
        Public Actual_T As String
        Public Actual_P As String

        'gravity based fluid
        Public API_Dens As String
        Public API_K0 As String
        Public API_K1 As String

        'oil/gas
        Public OG_DensityMode As String
        Public OG_Gr As String
        Public OG_G As String
        Public OG_CT As String
        Public OG_CP As String
        Public OG_CZ As String
        Public OG_MW As String

        'natural gas
        Public NG_Mode As String
        Public NG_GasDens As String
        Public NG_RSG As String
        Public NG_N2 As String
        Public NG_CO2 As String
        Public NG_RT As String
        Public NG_RP As String

        '************************* SEL Tab ***************************
        Public SEL_CI As String
        Public SEL_RC As String
        Public SEL_Date As String
        Public SEL_Time As String
        Public SEL_Code As String
        Public SEL_LM As String

        '************************* LCD Tab ***************************
        Public LCD_SM As String
        Public LCD_Mask As String
        Public LCD_ScreenTime As String

        '************************* Data Logger Tab ***************************
        'DL Setup
        Public DL_Mode As String
        Public DL_Configuratin As String
        Public DL_NumOfSamples As String

        'DL Trigger
        Public DL_PV As String
        Public DL_SampleInterval As String
        Public DL_StartCond As String
        Public DL_StopCond As String
        Public DL_CI As String
    End Structure

    ''' <summary>
    ''' Describes one command to the device. Process_READ_Message reads Arguments(0) as the register
    ''' number, so Arguments must hold at least one element whenever a read reply is processed.
    ''' </summary>
    Friend Structure CommandInfo
        Friend Command As String
        ''' <summary>
        ''' NumOfArg is kept next to Arguments and is not checked against the array length in this
        ''' code.
        ''' </summary>
        Friend NumOfArg As Integer
        Friend Arguments As String()
        Friend ValidationField As String
    End Structure

    ''' <summary>
    ''' Live readings for one device, stored as the raw text fields of a reply. Process_PI_Message
    ''' fills every field except TempAlarmReading and PresAlarmReading.
    ''' </summary>
    Structure DeviceProcessInfo
        Public VolFlow As String
        Public MassFlow As String
        Public ProcessTemp As String
        Public ProcessPressure As String
        Public ProcessDensity As String
        ''' <summary>
        ''' Totalizer and flow alarm fields sit between MassFlow and DiagnosticEventReg in the reply
        ''' order, not in the order declared here.
        ''' </summary>
        Public Total1Reading As String
        Public Total2Reading As String
        Public FlowAlarmReading As String
        Public TempAlarmReading As String
        Public PresAlarmReading As String
        Public DiagnosticEventReg As String
    End Structure

    ''' <summary>
    ''' Signature for handlers that update the user interface: an action name, the text to show and
    ''' the color of that text.
    ''' </summary>
    Friend Delegate Sub UserInterfaceDataEventHandler(ByVal action As String, ByVal formText As String, ByVal textColor As System.Drawing.Color)
    ''' <summary>
    ''' Signature for a routine that sends text to the port and returns a Boolean result.
    ''' </summary>
    Friend Delegate Function WriteToComPortDelegate(ByVal textToWrite As String) As Boolean

End Class
