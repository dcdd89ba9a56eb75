' Drives a serial link to a device: it finds and opens a COM port, queues text commands, sends
' them one at a time and routes replies to per-command parsers. Callers add commands with
' SendComandToTxQueue. ProcessTxQueue sends TxQueue(0) through WriteToComPort on a thread-pool
' thread and records the command's name and arguments in the shared myCommandInfo. WriteCompleted
' then removes the head once a line ending in a carriage return has gone out. Incoming text
' reaches DataReceived from the port's event, or from a polling thread under Mono, and is passed
' on through the UserInterfaceData event; ProcessRxMessage picks a parser by
' myCommandInfo.Command, so a reply is matched to the last command sent. Flags such as PortChanged
' record port failures so that the next open or write reopens the port.
Option Explicit On
Imports System.IO
Imports System.IO.Ports
Imports System.Threading

Imports System.Drawing
Imports System
Imports System.Collections
Imports System.Windows.Forms

Partial Public Class ComPorts
    Private Const ModuleName As String = "ComPorts"
    ''' <summary>
    ''' Queue capacity. SendComandToTxQueue accepts entries only while the tail is below 20, so at
    ''' most 20 commands wait, in TxQueue(0) to TxQueue(19).
    ''' </summary>
    Private Const MaxTxQueueLen As Integer = 20
    Friend myDblArray() As Double = {0.0, 0.0166666, 1.0, 60.0, 1440.0, 1.66E-05, 0.001, 0.06, 1.44, 0.0005886, _
                                     0.035315, 2.1189, 50.8536, 0.0044029, 0.264172, 15.8505, 380.412, 0.0036661, 0.2199691, 13.198301, _
                                     316.759232, 1.66E-08, 0.000001, 0.00006, 0.00144, 0.00010483, 0.0062898, 0.3773928, 9.0574286, 1.0}
    ''' <summary>
    ''' Descriptions held by position, indexes 0 to 24. The table is Shared, so every ComPorts
    ''' instance sees the same one.
    ''' </summary>
    Friend Shared EventCodeDesc() As String = {"CPU Temp. High", _
                                               "Frequency > High Limit", _
                                               "High Flow Alarm", _
                                               "Low Flow Alarm", _
                                               "High Temp. Alarm", _
                                               "Low Temp. Alarm", _
                                               "High Pressure Alarm", _
                                               "Low Pressure Alarm", _
                                               "Totalizer#1 > Limit", _
                                               "Totalizer#2 > Limit", _
                                               "Opt. Pulse Output Queue", _
                                               "Flow Turbulence", _
                                               "Flow < Cut Off", _
                                               "Event Log Overflow", _
                                               "Data Log Overflow", _
                                               "System Log Event", _
                                               "PEZO SENSOR FAULT", _
                                               "TEMPERATURE SENSOR FAULT", _
                                               "PRESSURE SENSOR FAULT", _
                                               "SERIAL COMMUNICATION ERROR", _
                                               "EEPROM ACCESS ERROR", _
                                               "BATTERY FAILURE", _
                                               "POWER ON EVENT", _
                                               "PASSWORD EVENT", _
                                               "FATAL ERROR"}

    ''' <summary>
    ''' VB array bounds are inclusive, so these have slots 0 to 64. Process_MI_Message writes
    ''' allGiDevices at MainForm.CurDevInd.
    ''' </summary>
    Friend Shared allPiDevices(64) As DeviceProcessInfo
    Friend Shared allGiDevices(64) As DeviceGeneralInfo
    '****************************************tx**************************************
    Friend Shared TxQueueTailIndex As Integer = 0
    ''' <summary>
    ''' Sending and removal here always use TxQueue(0) and shift entries down, so only the tail
    ''' index moves.
    ''' </summary>
    Friend Shared TxQueueHeadIndex As Integer = 0

    ''' <summary>
    ''' Declared with bounds 0 to MaxTxQueueLen, which gives 21 slots. SyncLock on this array guards
    ''' enqueue and removal across the caller's thread and the thread-pool thread.
    ''' </summary>
    Friend Shared TxQueue(MaxTxQueueLen) As String
    Friend Shared myPortNames() As String
    ''' <summary>
    ''' Shared and overwritten by GetTxCommandInfo for each command sent. ProcessRxMessage reads it
    ''' to decide which parser handles the reply.
    ''' </summary>
    Friend Shared myCommandInfo As CommandInfo
    Friend Shared noComPortsMessage As String = "No COM ports found. Please attach a COM-port device."
    Friend Shared Rx_TimeOutComPortsMessage As String = "No responce from Slave device. Please check address or connection cable."

    ''' <summary>
    ''' Single outlet to the user interface: the first argument names an action, the second carries
    ''' text and the third a colour. It is raised from serial and thread-pool threads as well as
    ''' from the caller's thread.
    ''' </summary>
    Friend Shared Event UserInterfaceData As UserInterfaceDataEventHandler
    ''' <summary>
    ''' Wraps WriteToComPort so ProcessTxQueue can run it with BeginInvoke on a thread-pool thread,
    ''' with WriteCompleted as the callback.
    ''' </summary>
    Friend WriteToComPortDelegate1 As New WriteToComPortDelegate(AddressOf WriteToComPort)
    ''' <summary>
    ''' OpenComPort detaches and re-attaches these on every successful open.
    ''' </summary>
    Private SerialDataReceivedEventHandler1 As SerialDataReceivedEventHandler = AddressOf DataReceived
    Private SerialErrorReceivedEventHandler1 As SerialErrorReceivedEventHandler = AddressOf ErrorReceived
    ''' <summary>
    ''' Last text WriteToComPort sent. WriteCompleted appends it to TxCommand when the write
    ''' succeeded.
    ''' </summary>
    Private WritenText As String

    ''' <summary>
    ''' Sent text not yet matched to a carriage return. WriteCompleted consumes it line by line and
    ''' keeps any trailing piece for the next write.
    ''' </summary>
    Private TxCommand As String = ""
    Private m_RxString As String
    Friend Shared comPortExists As Boolean
    Private m_ReadyToTransmit As Boolean
    Private m_ParameterChanged As Boolean
    Private m_PortChanged As Boolean
    Private m_PortOpen As Boolean
    ''' <summary>
    ''' Both ports start as unopened SerialPort objects with default settings. OpenComPort closes
    ''' PreviousPort, if it is open, before opening SelectedPort.
    ''' </summary>
    Private m_PreviousPort As New SerialPort
    Private m_ReceivedDataLength As Integer
    Private m_SavedBitRate As Integer = 9600
    Private m_SavedHandshake As Handshake = Handshake.None
    Private m_SavedPortName As String = ""
    Private m_SelectedPort As New SerialPort
    Private m_SavedInterface As Boolean = False
    Private m_SavedTxRxMonitor As Boolean = False

    ' property procedures
    Friend Property ReadyToTransmit() As Boolean
        Get
            Return m_ReadyToTransmit
        End Get
        Set(ByVal Value As Boolean)
            m_ReadyToTransmit = Value
        End Set
    End Property

    Friend Property SavedTxRxMonitor() As Boolean
        Get
            Return m_SavedTxRxMonitor
        End Get
        Set(ByVal Value As Boolean)
            m_SavedTxRxMonitor = Value
        End Set
    End Property

    Friend Property SavedInterface() As Boolean
        Get
            Return m_SavedInterface
        End Get
        Set(ByVal Value As Boolean)
            m_SavedInterface = Value
        End Set
    End Property

    Friend Property ParameterChanged() As Boolean
        Get
            Return m_ParameterChanged
        End Get
        Set(ByVal Value As Boolean)
            m_ParameterChanged = Value
        End Set
    End Property

    ''' <summary>
    ''' When True, OpenComPort and WriteToComPort go through the open path even if SelectedPort
    ''' reports open. OpenComPort clears it only after a successful open, and the exception handlers
    ''' in CloseComPort and OpenComPort set it again.
    ''' </summary>
    Friend Property PortChanged() As Boolean
        Get
            Return m_PortChanged
        End Get
        Set(ByVal Value As Boolean)
            m_PortChanged = Value
        End Set
    End Property

    ''' <summary>
    ''' WriteToComPort sets this from OpenComPort's result. It is therefore False after a call that
    ''' found the port already open.
    ''' </summary>
    Friend Property PortOpen() As Boolean
        Get
            Return m_PortOpen
        End Get
        Set(ByVal Value As Boolean)
            m_PortOpen = Value
        End Set
    End Property

    Friend Property PreviousPort() As SerialPort
        Get
            Return m_PreviousPort
        End Get
        Set(ByVal value As SerialPort)
            m_PreviousPort = value
        End Set
    End Property

    Friend Property ReceivedDataLength() As Integer
        Get
            Return m_ReceivedDataLength
        End Get
        Set(ByVal Value As Integer)
            m_ReceivedDataLength = Value
        End Set
    End Property

    Friend Property SavedBitRate() As Integer
        Get
            Return m_SavedBitRate
        End Get
        Set(ByVal Value As Integer)
            m_SavedBitRate = Value
        End Set
    End Property

    Friend Property SavedHandshake() As Handshake
        Get
            Return m_SavedHandshake
        End Get
        Set(ByVal Value As Handshake)
            m_SavedHandshake = Value
        End Set
    End Property

    Friend Property SavedPortName() As String
        Get
            Return m_SavedPortName
        End Get
        Set(ByVal Value As String)
            m_SavedPortName = Value
        End Set
    End Property

    Friend Property SelectedPort() As SerialPort
        Get
            Return m_SelectedPort
        End Get
        Set(ByVal value As SerialPort)
            m_SelectedPort = value
        End Set
    End Property

    ' Property for Reciving String.
    Friend Property RxString() As String
        Get
            Return m_RxString
        End Get
        Set(ByVal Value As String)
            m_RxString = Value
        End Set
    End Property


    ''' <summary>
    ''' Clears the status display first, then closes only a port that is open; a Nothing or
    ''' already-closed port is left alone. On failure it sets ParameterChanged and PortChanged, so
    ''' the next OpenComPort or WriteToComPort goes through the open path again.
    ''' </summary>
    Friend Sub CloseComPort(ByVal portToClose As SerialPort)
        Try
            ' indicate nonconnected status on main form
            RaiseEvent UserInterfaceData("DisplayStatus", " ", Color.Black)

            If Not (IsNothing(portToClose)) Then  ' no com ports

                ' is the port open
                If portToClose.IsOpen Then
                    portToClose.Close()  ' close the com port
                    ' Refreshes the settings display only when a close actually happened.
                    RaiseEvent UserInterfaceData("DisplayCurrentSettings", "", Color.Black) 'update display
                End If

            End If
        Catch ex2 As System.InvalidOperationException
            'Set flags to indicate a change to the parameters
            ParameterChanged = True
            PortChanged = True
            DisplayException(ModuleName, ex2)
        Catch ex4 As UnauthorizedAccessException
            'Set flags to indicate a change to the parameters
            ParameterChanged = True
            PortChanged = True
            DisplayException(ModuleName, ex4)
        Catch ex5 As System.IO.IOException
            'Set flags to indicate a change to the parameters
            ParameterChanged = True
            PortChanged = True
            DisplayException(ModuleName, ex5)
        End Try
    End Sub


    ''' <summary>
    ''' Called on a secondary thread, either by SerialPort's event or by the Mono poll thread, so
    ''' the UserInterfaceData handlers run off the UI thread. ReadExisting returns whatever is
    ''' buffered, which can be part of a reply or several replies; the text is forwarded as it
    ''' arrived.
    ''' </summary>
    Friend Sub DataReceived(ByVal sender As Object, ByVal e As SerialDataReceivedEventArgs)
        ' **** Receive Com-port data ****

        Try
            Dim DataString As String
            DataString = SelectedPort.ReadExisting()
            ' Running total of characters received. It is only ever increased here.
            ReceivedDataLength = ReceivedDataLength + DataString.Length
            'Pass the string values to the main form to display
            RaiseEvent UserInterfaceData("AppendToReceiveCommandBufer", DataString, Color.Black)
            ' if monitoring the data flow ...
            RaiseEvent UserInterfaceData("AppendToMonitorTextBox", DataString, Color.Black)
        Catch ex As Exception
            ' A read failure, such as a port closed between the event and the read, is reported
            ' and that chunk is dropped.
            DisplayException(ModuleName, ex)
        End Try
    End Sub


    ''' <summary>
    ''' Mono's SerialPort never raises DataReceived. Under Mono this thread polls the open port
    ''' and hands what has arrived to DataReceived, on a secondary thread as the event would.
    ''' </summary>
    Private receivePoll As System.Threading.Thread

    ''' <summary>
    ''' Starts the poll thread at most once per instance. Later opens reuse it, and it reads
    ''' whatever SelectedPort holds on each pass.
    ''' </summary>
    Private Sub StartReceivePoll()
        If receivePoll IsNot Nothing Then Exit Sub
        receivePoll = New System.Threading.Thread(Sub()
                                                      Do
                                                          ' Checks every 10 ms. The loop has no exit, and
                                                          ' because the thread is a background thread it ends
                                                          ' with the process.
                                                          System.Threading.Thread.Sleep(10)
                                                          Try
                                                              ' Passes Nothing for the event args, which
                                                              ' DataReceived does not read. Exceptions, for
                                                              ' example from a port closed or unplugged between
                                                              ' checks, are swallowed so polling keeps going.
                                                              If SelectedPort.IsOpen AndAlso SelectedPort.BytesToRead > 0 Then DataReceived(SelectedPort, Nothing)
                                                          Catch ex As Exception
                                                          End Try
                                                      Loop
                                                  End Sub)
        receivePoll.IsBackground = True
        receivePoll.Start()
    End Sub


    ''' <summary>
    ''' Builds one red status line from the message, the module name and ex.TargetSite. TargetSite
    ''' names the method that threw, which can be a framework method rather than one of these.
    ''' </summary>
    Private Sub DisplayException(ByVal moduleName As String, ByVal ex As Exception)
        ' display an Exception error
        Dim lErrorMssage As String
        lErrorMssage = "Exception: " + ex.Message + " Module: " + moduleName + ". Method: " + ex.TargetSite.Name
        RaiseEvent UserInterfaceData("DisplayStatus", lErrorMssage, Color.Red)
    End Sub


    ''' <summary>
    ''' Runs on a secondary thread. Each listed SerialError kind is written to the console only,
    ''' with no UserInterfaceData event and no change to the port flags; unlisted kinds are ignored.
    ''' </summary>
    Private Sub ErrorReceived(ByVal sender As Object, ByVal e As SerialErrorReceivedEventArgs)
        ' **** Receive Com-port error  ****

        Dim SerialError As SerialError = e.EventType
        Select Case SerialError
            Case SerialError.Frame
                Console.WriteLine("Framing error.")

            Case SerialError.Overrun
                Console.WriteLine("Character buffer overrun.")

            Case SerialError.RXOver
                Console.WriteLine("Input buffer overflow.")

            Case SerialError.RXParity
                Console.WriteLine("Parity error.")

            Case SerialError.TXFull
                Console.WriteLine("Output buffer full.")

            Case Else
                ' Do nothing
        End Select
    End Sub


    ''' <summary>
    ''' Shared, so it can run before any instance exists. Array.Sort uses string order, so "COM10"
    ''' lands before "COM2". comPortExists gates OpenComPort, which does nothing while it is False.
    ''' </summary>
    Friend Shared Sub FindComPorts()
        ' obtain com ports present
        myPortNames = SerialPort.GetPortNames()  ' get all com ports available

        If myPortNames.Length > 0 Then  ' if there are com ports available
            comPortExists = True   ' set the flag to indicate com ports are AVAILABLE

            ' sort the com ports so they are nice and neat
            Array.Sort(myPortNames)
        Else
            ' set the flags to indicate no com ports available
            comPortExists = False
        End If
    End Sub

    ''' <summary>
    ''' Returns True only when this call opened SelectedPort. It returns False both on failure and
    ''' when the port was already open with PortChanged False. Timeouts and handlers are set only
    ''' after Open succeeds.
    ''' </summary>
    Friend Function OpenComPort() As Boolean
        OpenComPort = False
        Try
            If comPortExists Then

                ' check if any serial port is already open
                If (PreviousPort.IsOpen) Then
                    ' The earlier port is released first because a COM port can be held by only
                    ' one open SerialPort at a time.
                    CloseComPort(PreviousPort)  ' close the opened port
                End If

                ' after parameter ajust, always reopen
                If (Not SelectedPort.IsOpen Or PortChanged) Then
                    SelectedPort.Open()  ' open the selected one


                    'check that the port is ready
                    If SelectedPort.IsOpen Then
                        ' Assignment of Handlers
                        SelectedPort.ReadTimeout = 5000  '1-input, Timeout for all "Read()" operations
                        SelectedPort.WriteTimeout = 5000  '1-input, Timeout for all "Write()" operations
                        RemoveHandler SelectedPort.DataReceived, SerialDataReceivedEventHandler1   ' once only, on a reopen too
                        RemoveHandler SelectedPort.ErrorReceived, SerialErrorReceivedEventHandler1
                        AddHandler SelectedPort.DataReceived, SerialDataReceivedEventHandler1
                        AddHandler SelectedPort.ErrorReceived, SerialErrorReceivedEventHandler1
                        ' Type.GetType("Mono.Runtime") resolves only under the Mono runtime, where
                        ' the poll thread stands in for the DataReceived event.
                        If Type.GetType("Mono.Runtime") IsNot Nothing Then StartReceivePoll()


                        'the serial port is open so display status, current settings etc
                        RaiseEvent UserInterfaceData("DisplayCurrentSettings", "", Color.Black)
                        RaiseEvent UserInterfaceData("DisplayStatus", " ", Color.Black)
                        OpenComPort = True
                        ' Cleared only here, after a successful open, so a failed open keeps
                        ' forcing another attempt.
                        PortChanged = False
                    End If
                End If

            End If

        Catch ex2 As System.InvalidOperationException
            'Set flags to indicate a change to the parameters
            ParameterChanged = True
            ' These flags make the next WriteToComPort call try the open path again.
            PortChanged = True
            DisplayException(ModuleName, ex2)
        Catch ex4 As UnauthorizedAccessException
            'The port may be being used by another application
            'Set flags to indicate a change to the parameters
            ParameterChanged = True
            PortChanged = True
            DisplayException(ModuleName, ex4)
        Catch ex5 As System.IO.IOException
            ' may appear when unplugged and replug the active USB Serial port converter
            'Set flags to indicate a change to the parameters
            ParameterChanged = True
            PortChanged = True
            DisplayException(ModuleName, ex5)
        End Try
    End Function


    ''' <summary>
    ''' Runs on the thread-pool thread that ran WriteToComPort. EndInvoke returns WriteToComPort's
    ''' result and rethrows any exception it did not catch. WriteSucceeded is True only when the
    ''' write went out. On False the head entry stays at TxQueue(0).
    ''' </summary>
    Friend Sub WriteCompleted(ByVal ar As IAsyncResult)
        Dim deleg As WriteToComPortDelegate
        Dim index As Integer
        Dim WriteSucceeded As Boolean

        ' AsyncDelegate returns the delegate BeginInvoke was called on, here
        ' WriteToComPortDelegate1.
        deleg = CType(ar, System.Runtime.Remoting.Messaging.AsyncResult).AsyncDelegate
        WriteSucceeded = deleg.EndInvoke(ar)
        If WriteSucceeded = True Then
            ' Example: WritenText "5,fa" & vbCr gives index 5, TxCommandString "5,fa", an empty
            ' TxCommand and one pass of the loop. Text without a carriage return stays in
            ' TxCommand until a later write completes it.
            TxCommand = TxCommand & WritenText
            Dim TxCommandString As String

            Do
                index = InStr(TxCommand, vbCr)
                If index <> 0 Then
                    '** Take txCommand full sentence Until Cr char **'
                    TxCommandString = Microsoft.VisualBasic.Left(TxCommand, index - 1)
                    '** Take txCommand Remaining sentence after Cr char **'
                    TxCommand = Microsoft.VisualBasic.Mid(TxCommand, index + 1)
                    ' Stops ProcessTxQueue from sending again until ReadyToTransmit is set back to
                    ' True. The sent entry leaves the queue only here, after the write has
                    ' completed.
                    ReadyToTransmit = False         ' no data ready for transmission
                    If TxQueueTailIndex > 0 Then
                        RecupTxQueue()
                    End If

                    RaiseEvent UserInterfaceData("DisplayTransmitedDataInTr", TxCommandString, Color.Red)
                End If
            Loop While index <> 0

            RaiseEvent UserInterfaceData("UpdateStatusLabel", " ", Color.Black)
        End If
    End Sub


    ''' <summary>
    ''' Opens the port on demand, then writes synchronously within the 5000 ms WriteTimeout. It
    ''' returns True only after Write returns. After a caught exception the function falls through
    ''' and returns the default False, so WriteCompleted leaves the entry queued.
    ''' </summary>
    Friend Function WriteToComPort(ByVal textToWrite As String) As Boolean
        ' *** transmit data to the com port ***
        Try
            'If Com Port is not opened
            If Not SelectedPort Is Nothing AndAlso (Not SelectedPort.IsOpen Or PortChanged) Then
                PortOpen = OpenComPort()
            End If

            'If Com Port is opened
            If SelectedPort.IsOpen Then
                SelectedPort.Write(textToWrite)
                WritenText = textToWrite
                Return True
            Else
                Return False
            End If

        Catch Ex As TimeoutException
            DisplayException(ModuleName, Ex)
        Catch Ex3 As System.InvalidOperationException
            'port not open
            DisplayException(ModuleName, Ex3)
            ParameterChanged = True
            RaiseEvent UserInterfaceData("DisplayCurrentSettings", "", Color.Black)
        Catch Ex4 As UnauthorizedAccessException
            ' may appear when unplugged and replug the active USB Serial port converter
            DisplayException(ModuleName, Ex4)
            ' Closes the port and sets ParameterChanged so the settings display reflects the lost
            ' connection.
            CloseComPort(SelectedPort)
            ParameterChanged = True
            RaiseEvent UserInterfaceData("DisplayCurrentSettings", "", Color.Black)
        End Try
    End Function


    ''' <summary>
    ''' Adds at the tail and reports False, with a console line, when 20 entries already wait; for
    ''' example, with TxQueueTailIndex at 20 the text is dropped. Shared, so it can be called
    ''' without an instance.
    ''' </summary>
    Friend Shared Function SendComandToTxQueue(ByVal textToWrite As String) As Boolean
        SyncLock TxQueue    ' RecupTxQueue shifts the queue on WriteCompleted's thread-pool thread
            If (TxQueueTailIndex < MaxTxQueueLen) Then
                TxQueue(TxQueueTailIndex) = textToWrite
                TxQueueTailIndex += 1
                Return True
            Else
                Console.WriteLine("TxQueue is overloaded: " & CStr(TxQueueTailIndex))
                Return False
            End If
        End SyncLock

    End Function

    ''' <summary>
    ''' True when the text is a number that a command can carry as it is, read the same on every
    ''' machine: digits with an optional sign, decimal point and exponent. Empty text, a second
    ''' decimal point or a thousands separator is not.
    ''' </summary>
    Friend Shared Function IsPlainNumber(ByVal text As String) As Boolean
        ' NumberStyles.Float also allows leading and trailing white space, so " 12 " counts.
        ' InvariantCulture fixes the decimal point as "." whatever the machine's culture.
        Return Double.TryParse(text, Globalization.NumberStyles.Float, Globalization.CultureInfo.InvariantCulture, Nothing)
    End Function

    ''' <summary>
    ''' Splits a command at commas into myCommandInfo: the first field is the name, the rest are
    ''' arguments. For "fa,1,2" the loop sets Command "fa" and Arguments(0) "1", then finds no comma
    ''' and stores "2" in Arguments(1), leaving ArgIndex 3 and NumOfArg 2. "pi" has no comma, so the
    ''' branch below makes it the name with NumOfArg 0. Empty text returns False, and a trailing
    ''' comma, as in "fa,1,", adds no empty argument.
    ''' </summary>
    Friend Function GetTxCommandInfo(ByVal Command As String) As Boolean
        Dim index As Integer
        Dim ArgIndex As Integer
        Dim Remainder As String
        Dim FullSentence As String
        Dim Delimiter As String

        '** Find the txCommand Delimiter **'
        Delimiter = ","

        ' ReDim without Preserve clears the previous command's arguments and leaves slots 0 to 4.
        ReDim myCommandInfo.Arguments(4)

        Remainder = Command
        ArgIndex = 0

        Do
            '** Take txCommand Sentence **'
            index = InStr(Remainder, Delimiter)
            If index > 0 Then
                '** Take txCommand Full sentence Until comma char **'
                FullSentence = Microsoft.VisualBasic.Left(Remainder, index - 1)
                '** Take txCommand Remaining sentence without comma char **'
                Remainder = Microsoft.VisualBasic.Mid(Remainder, index + 1)
                '** Take txCommand arguments **'
                If ArgIndex = 0 Then
                    '** Take txCommand Name **'
                    myCommandInfo.Command = FullSentence
                Else
                    '** Take txCommand Arguments **'
                    myCommandInfo.Arguments(ArgIndex - 1) = FullSentence
                End If
                ArgIndex += 1
            ElseIf Len(Remainder) > 0 And ArgIndex > 0 Then
                ' Extract the last string after last comma.
                myCommandInfo.Arguments(ArgIndex - 1) = Remainder
                ArgIndex += 1
            End If
        Loop While index <> 0

        '** Take Arguments Number **'
        If ArgIndex > 0 Then
            ' ArgIndex counts the name as well, hence the minus one.
            myCommandInfo.NumOfArg = ArgIndex - 1
        End If

        '** Take the Function possibilites **'
        If ArgIndex > 0 Then 'If there are some Arguments
            GetTxCommandInfo = True
        ElseIf Len(Remainder) > 0 Then 'If there are no Argument
            GetTxCommandInfo = True
            myCommandInfo.Command = Remainder
            ArgIndex = 0
            myCommandInfo.NumOfArg = 0
        Else
            GetTxCommandInfo = False
        End If

        myCommandInfo.ValidationField = ""

    End Function


    ''' <summary>
    ''' Sends only the head entry, and only when the queue is non-empty and ReadyToTransmit is True;
    ''' the entry stays in TxQueue(0) until WriteCompleted removes it. Always returns False. The
    ''' local TxCommand is separate from the field of the same name that WriteCompleted uses.
    ''' </summary>
    Friend Function ProcessTxQueue() As Boolean
        Dim ar As IAsyncResult
        Dim dt As String
        Dim TxCommand As String = ""

        ProcessTxQueue = False

        If (TxQueueTailIndex > 0) Then
            If (ReadyToTransmit) Then
                ' When not in RS232 mode each command is prefixed with the device address: address
                ' "5" and head "fa" give "5,fa" & vbCr.
                If (Not MainForm.RS232) Then TxCommand = MainForm.strCurrentAddress + ","
                ' ready to wrtie to Com Port
                TxCommand = TxCommand + TxQueue(0) + vbCr
                ' Parses the head without the address, so myCommandInfo.Command is the bare name
                ' that ProcessRxMessage matches.
                GetTxCommandInfo(TxQueue(0))
                dt = DateTime.Now.ToString()
                ' Returns at once. dt travels as the AsyncState and is not read by WriteCompleted.
                ar = WriteToComPortDelegate1.BeginInvoke(TxCommand, New AsyncCallback(AddressOf WriteCompleted), dt)

                ' These MainForm updates run on the caller's thread, not on the thread doing the
                ' write.
                MainForm.ToolStripStatus_TQ.BackColor = Color.Yellow
                MainForm.ProgressBar1.PerformStep()
                If MainForm.ProgressBar1.Value = MainForm.ProgressBar1.Maximum Then MainForm.ProgressBar1.Visible = False
            End If
        End If
    End Function

    ''' <summary>
    ''' Drops TxQueue(0) by copying entries 1 to 19 down one place, under the same lock as
    ''' SendComandToTxQueue, then shrinks the tail. Slot 19 keeps its old text; only slots below
    ''' TxQueueTailIndex count as queued.
    ''' </summary>
    Friend Sub RecupTxQueue()
        Dim cnt As Integer = 0
        ' A fixed nineteen copies, whatever the tail, covering every slot an entry can occupy.
        Dim i As Integer = 19

        SyncLock TxQueue
            Do
                TxQueue(cnt) = TxQueue(cnt + 1)
                cnt = cnt + 1
                i = i - 1
            Loop While (i <> 0)

            TxQueueTailIndex = TxQueueTailIndex - 1
        End SyncLock

    End Sub

    ''' <summary>
    ''' Strips the framing from a reply and dispatches on the last sent command's name. In addressed
    ''' mode the reply must begin with "!" and contain a comma, and only the text after the first
    ''' comma goes on, so "!5,MI:..." passes "MI:...". In RS232 mode the whole reply goes on. Only
    ''' the "pi" and "mi" parsers set the result; every other case returns False.
    ''' </summary>
    Friend Function ProcessRxMessage(ByVal ReplyString As String) As Boolean
        Dim Delimiter As String
        Dim Remainder As String
        Dim inChar As Char
        Dim index As Integer

        ProcessRxMessage = False

        Delimiter = ","
        'Look for literal comparison
        If MainForm.RS232 = False Then
            inChar = ReplyString(0)
            Select Case inChar
                Case "!"
                    index = InStr(ReplyString, Delimiter)
                    If index > 0 Then
                        Remainder = Microsoft.VisualBasic.Mid(ReplyString, index + 1)
                    Else
                        Exit Function
                    End If
                Case Else
                    Exit Function
            End Select
        Else
            Remainder = ReplyString
        End If

        '###################################################################################################################################################
        If Len(myCommandInfo.Command) > 0 Then
            ' A name not listed here leaves the reply unparsed.
            Select Case myCommandInfo.Command
                Case "pi" ' Product Info <Product Name,S/W Ver,H/W,Version,Serial#,Manf_Date,CauseOfReset,Type>' 
                    ProcessRxMessage = Process_PI_Message(Remainder)
                Case "mi"
                    ProcessRxMessage = Process_MI_Message(Remainder)
                Case "u"
                    Process_U_Message(Remainder)
                Case "ff"
                    Process_FF_Message(Remainder)
                Case "fc"
                    Process_FC_Message(Remainder)
                Case "mr"
                    Process_MR_Message(Remainder)
                Case "fa"
                    Process_FA_Message(Remainder)
                Case "ta"
                    Process_TA_Message(Remainder)
                Case "pa"
                    Process_PA_Message(Remainder)
                Case "t"
                    Process_T_Message(Remainder)
                Case "p"
                    Process_P_Message(Remainder)
                Case "ao"
                    Process_AO_Message(Remainder)
                Case "o"
                    Process_O_Message(Remainder)
                Case "pw"
                    Process_PW_Message(Remainder)
                Case "ft"
                    Process_FT_Message(Remainder)
                Case "cs"
                    Process_CS_Message(Remainder)
                Case "fd"
                    Process_FD_Message(Remainder)
                Case "gd"
                    Process_GD_Message(Remainder)
                Case "fp"
                    Process_FP_Message(Remainder)
                Case "ap"
                    Process_AP_Message(Remainder)
                Case "og"
                    Process_OG_Message(Remainder)
                Case "ng"
                    Process_NG_Message(Remainder)
                Case "c"
                    Process_C_Message(Remainder)
                Case "de"
                    Process_DE_Message(Remainder)
                Case "dm"
                    Process_DM_Message(Remainder)
                Case "sl"
                    Process_SL_Message(Remainder)
                Case "dl"
                    Process_DL_Message(Remainder)
                Case "read"
                    Process_READ_Message(Remainder)
            End Select
        End If
        '###################################################################################################################################################
    End Function

    ''' <summary>
    ''' Parses "MI:FullScale,Size,TPoption,Out1,Out2" into the current device's record and the
    ''' status bar, field by field. A missing field stops parsing there and returns False, keeping
    ''' the fields already stored. For example, "MI:100,2,1,A,B" stores FullScaleFlow "100", shown
    ''' as "FS: 100.0 L/min", then MeterSize "2", TPoption "1" and the two outputs. The fifth field
    ''' is all the text after the fourth comma.
    ''' </summary>
    Friend Function Process_MI_Message(ByVal Reply As String) As Boolean
        'MI:FullScale,Size,TPoption,4-20#1,4-20#2
        Dim Delimiter As String
        Dim Remainder As String
        Dim StringValue As String
        Dim FSFlow As Double
        Dim index As Integer
        Dim ParamCounter As Integer
        Dim TotalParam As Integer = 5
        Dim panelNotLoaded As Boolean

        Process_MI_Message = False
        Delimiter = ":"
        panelNotLoaded = False
        '' True when CopyFilePanel is not open; its labels are then left alone
        If CopyFilePanel.panelInstance Is Nothing = True Then
            panelNotLoaded = True
        Else
            panelNotLoaded = False
        End If
        '''''''''''''''''''''
        ParamCounter = 0
        index = InStr(Reply, Delimiter)
        If index > 0 Then
            'Extract the header
            StringValue = Microsoft.VisualBasic.Left(Reply, index - 1)
            If StringValue = "MI" Then
                Remainder = Microsoft.VisualBasic.Mid(Reply, index + 1)
                Delimiter = ","
                index = InStr(Remainder, Delimiter)
                If index > 0 Then
                    StringValue = Microsoft.VisualBasic.Left(Remainder, index - 1)
                    ' FS Flow
                    allGiDevices(MainForm.CurDevInd).FullScaleFlow = StringValue
                    ' Val reads the leading number and ignores the rest, so "100.5abc" gives 100.5
                    ' and non-numeric text gives 0. Only the status label uses this number; the
                    ' record keeps the text.
                    FSFlow = Val(StringValue) 'Dble conversion
                    MainForm.ToolStripStatusLabel12.Text = "FS: " & FSFlow.ToString("F1") & " L/min"
                    ' Update the CP
                    If panelNotLoaded = False Then
                        CopyFilePanel.GetInstance.lblMeterFullScale.Text = allGiDevices(MainForm.CurDevInd).FullScaleFlow
                    End If

                    'Update the EDIT CONFIGURATION
                    If EditConfig.ReadyToReadEE = True Then
                        ' EditConfig receives only the full scale and the size, into boxes 4 and
                        ' 3.
                        EditConfig.txtBoxes(4).Text = allGiDevices(MainForm.CurDevInd).FullScaleFlow
                    End If
                    Remainder = Microsoft.VisualBasic.Mid(Remainder, index + 1)
                    ParamCounter = ParamCounter + 1
                    '
                    index = InStr(Remainder, Delimiter)
                    If index > 0 Then
                        StringValue = Microsoft.VisualBasic.Left(Remainder, index - 1)
                        ' Meter Size
                        allGiDevices(MainForm.CurDevInd).MeterSize = StringValue
                        'Update the status bar
                        MainForm.ToolStripStatusLabel10.Text = "Size: " & StringValue & " inch"
                        'Update the CP
                        If panelNotLoaded = False Then
                            CopyFilePanel.GetInstance.lblMeterSize.Text = allGiDevices(MainForm.CurDevInd).MeterSize
                        End If
                        'Update the EDIT CONFIGURATION
                        If EditConfig.ReadyToReadEE = True Then
                            EditConfig.txtBoxes(3).Text = allGiDevices(MainForm.CurDevInd).MeterSize
                        End If
                        Remainder = Microsoft.VisualBasic.Mid(Remainder, index + 1)
                        ParamCounter = ParamCounter + 1
                        '
                        index = InStr(Remainder, Delimiter)
                        If index > 0 Then
                            StringValue = Microsoft.VisualBasic.Left(Remainder, index - 1)
                            ' T/P option
                            allGiDevices(MainForm.CurDevInd).TPoption = StringValue
                            'Update the status bar
                            MainForm.ToolStripStatusLabel11.Text = "T/P: " & StringValue
                            'Update the CP
                            If panelNotLoaded = False Then
                                CopyFilePanel.GetInstance.lblTPOption.Text = allGiDevices(MainForm.CurDevInd).TPoption
                            End If
                            Remainder = Microsoft.VisualBasic.Mid(Remainder, index + 1)
                            ParamCounter = ParamCounter + 1
                            '
                            index = InStr(Remainder, Delimiter)
                            If index > 0 Then
                                StringValue = Microsoft.VisualBasic.Left(Remainder, index - 1)
                                allGiDevices(MainForm.CurDevInd).Output4_20mA_1 = StringValue
                                Remainder = Microsoft.VisualBasic.Mid(Remainder, index + 1)
                                ParamCounter = ParamCounter + 1
                                ' An empty fifth field counts as missing.
                                If Len(Remainder) > 0 Then
                                    StringValue = Remainder
                                    allGiDevices(MainForm.CurDevInd).Output4_20mA_2 = StringValue
                                    ParamCounter = ParamCounter + 1
                                Else
                                    Console.WriteLine("Argument#5 is missing")
                                    Exit Function
                                End If
                            Else
                                Console.WriteLine("Argument#4 is missing")
                                Exit Function
                            End If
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
                Console.WriteLine("Command is not: mi")
                Exit Function
            End If
        Else
            Console.WriteLine("Delimiter ':' is missing")
            Exit Function
        End If
        '
        If ParamCounter = TotalParam Then
            'Display 4-20 values
            MainForm.ToolStripStatusLabel15.Text = "4-20mA: " & allGiDevices(MainForm.CurDevInd).Output4_20mA_1 & "," & allGiDevices(MainForm.CurDevInd).Output4_20mA_2
            ' Reaching this point means every field was read, so ParamCounter is 5 and the 4-20mA
            ' pair is shown.
            Process_MI_Message = True
        End If
    End Function
End Class
