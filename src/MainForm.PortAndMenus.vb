' This partial MainForm runs the application's startup and shutdown, the serial-port and file
' menus, and the handling of text received from and typed to the port. Received chunks go through
' MakeData, which strips prompts, line feeds, carriage returns and non-printable characters and
' gathers text in strRxTerm until a carriage return completes a line; the line is then handed to
' UserPort1 and ReadyToTransmit is set true. Every 100 ms tmrTxQueue asks UserPort1 to process its
' transmit queue, and tmrRxTimeOut counts missed replies in CommErrorCounter. MainForm_Load must
' run first: it creates UserPort1 and MyPortSettingsDialog, which every other handler here uses.
' Most menu commands share one preamble that opens the port if it is closed before showing their
' dialog.
Imports System.Runtime.InteropServices
Imports System.Threading


Imports System.IO
Imports System.Data.SqlClient

Imports System.Windows.Forms.DataVisualization.Charting


Partial Public Class MainForm
    Inherits System.Windows.Forms.Form

    '' Variables

    ''Vars to save error report preferences


    Public WithEvents lblRs As System.Windows.Forms.Label

    ''' <summary>
    ''' Order matters here: UserPort1 and MyPortSettingsDialog are created before anything reads
    ''' them, and the port and dialog event handlers are attached only at the very end.
    ''' </summary>
    Private Sub MainForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Shows the window at once, so the rest of the setup runs with the form already on screen.
        Me.Show()

        DataGridView1.Visible = False
        btnPILogControl.Visible = False
        btnPILogControl.Enabled = False
        PILogFileOpened = False
        PILogFileHeader = False
        PILogRecActive = False
        AlarmLogFileOpened = False

        ''Initilize Communication Port Class
        UserPort1 = New ComPorts()

        SyncCurrentActive = False

        MyPortSettingsDialog = New PortSettingsDialog()

        txtEvRegister.Visible = False
        lblPIData.Visible = False
        lblDEventsList.Visible = False
        cmdResetDER.Visible = False

        'Timer that checks for port changes
        tmrLookForPortChanges.Interval = 1000
        ' Stays stopped here; once started elsewhere, its Tick handler stops it again on the first
        ' tick that finds a port.
        tmrLookForPortChanges.Stop()

        'Set timeout on receive
        tmrRxTimeOut.Interval = 2000

        'Set Text Box refresh time
        tmrRealTime.Interval = 1000
        tmrRealTime.Start()
        ' The receive timeout stays off until started elsewhere; MakeData stops it again when a
        ' carriage return arrives.
        tmrRxTimeOut.Stop()

        'Set TX timer
        tmrTxQueue.Interval = 100

        ' Set initial state of Monitor window
        TableExsist = False
        rtbMonitor.Visible = False
        ToolStripStatusLabel5.ForeColor = Color.Black
        ' Sets state to not ready
        UserPort1.ReadyToTransmit = False
        ' Resets comm error counter
        CommErrorCounter = 0
        ' The "EC:" label always shows CommErrorCounter; MakeData resets it and tmrRxTimeOut_Tick
        ' raises it.
        ToolStripStatusLabel5.Text = "EC:" & CommErrorCounter
        ToolStripStatusLabel9.Text = DateTime.Now.ToString()

        'Initialize Display Element
        InitializeDisplayElements()

        'Set Initial Serial Port Default Parameters and Select one if both available and use if No stored preferences
        SetInitialPortParameters()

        CF_Export.EE_Export_Active = False

        'Initialize Device Name and Address Table

        Dim primarykeys() As DataColumn
        ' Without a COM port, the bus table, device combo, TX timer and monitor panel are all left
        ' untouched.
        If comPortExists Then
            RS485BusTable = BusSettingsDialog.GetBusTable()
            ' TableExsist was cleared above, so this test sees only what the calls made in between
            ' have set.
            If TableExsist = True Then
                primarykeys = RS485BusTable.PrimaryKey()
                Dim NumOfRows As Integer = RS485BusTable.Rows.Count
                ToolStripStatusLabel8.Text = "Total Devices: " & NumOfRows
                DisplayDeviceAddresses()
                ' The status label is one-based: SelectedIndex 0 is shown as "Current Device: 1".
                ToolStripStatusLabel7.Text = "Current Device: " & (ToolStripComboBox1.SelectedIndex + 1)
            Else
                ToolStripStatusLabel8.Text = "Total Devices: " & 1
                ToolStripStatusLabel7.Text = "Current Device: " & (ToolStripComboBox1.SelectedIndex + 1)
            End If

            ' This relies on myPortNames being in the same order as the dialog's cmbPort list,
            ' because the combo index selects the name.
            UserPort1.SelectedPort.PortName = myPortNames(MyPortSettingsDialog.cmbPort.SelectedIndex)
            ' Saves the normal background so MakeData can restore it after each complete reply.
            myColor = ToolStripStatus_TQ.BackColor
            ' if preference exists
            If MyPortSettingsDialog.chkOpenComPortOnStartup.Checked() Then
                ' open the port and start the monitor and timer events
                UserPort1.PortOpen = UserPort1.OpenComPort()
                UserPort1.ReadyToTransmit = True
                AccessForm("DisplayCurrentSettings", "", Color.Black)
                AccessForm("DisplayStatus", "", Color.Black)
            Else
                ' no preference exists. Just display current settings
                DisplayCurrentSettings()
            End If
            ' start TX timer
            tmrTxQueue.Start()


            ' use monitor
            If MyPortSettingsDialog.chkMonitor.Checked Then
                grbTRmonitor.Visible = True
            Else
                grbTRmonitor.Visible = False
            End If
        End If


        ' The events are attached through the type names, so they are Shared; attaching here once
        ' per Load means a second Load would call each handler twice.
        AddHandler ComPorts.UserInterfaceData, AddressOf AccessFormMarshal
        AddHandler PortSettingsDialog.UserInterfaceData, AddressOf AccessFormMarshal
        AddHandler PortSettingsDialog.UserInterfacePortSettings, AddressOf SetPortParameters
        AddHandler PortSettingsDialog.UserInterfaceControlSettings, AddressOf SetControlParameters
    End Sub

    ''' <summary>
    ''' Each writer is closed before its stream, so text buffered in PIsw or ALsw is flushed to the
    ''' file first.
    ''' </summary>
    Private Sub MainForm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If Not (PIlogStream Is Nothing) Then
            PIsw.Close()
            PIlogStream.Close()
        End If

        If Not (AlarmLogStream Is Nothing) Then
            ALsw.Close()
            AlarmLogStream.Close()
            mnuFile_Read.Text = "Open Alarm Log File"
            AlarmLogFileOpened = False
            AlarmLogFileName = ""
        End If


        ' The port is closed before the preferences are saved.
        UserPort1.CloseComPort(UserPort1.SelectedPort)
        SavePreferences()
    End Sub

    ''' <summary>
    ''' Every change to the terminal text comes through here, both typed keys and text appended from
    ''' the port; ProcessTextboxInput decides what is sent.
    ''' </summary>
    Private Sub rtbMonitor_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rtbMonitor.TextChanged
        ProcessTextboxInput()
    End Sub

    ''' <summary>
    ''' Polls once per second; on the first tick that finds a port it stops, loads the saved port
    ''' name, bit rate and handshake into the dialog, applies them with SetPortParameters and sets
    ''' ParameterChanged.
    ''' </summary>
    Private Sub tmrLookForPortChanges_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrLookForPortChanges.Tick
        FindComPorts()
        If ComPorts.comPortExists Then
            tmrLookForPortChanges.Stop()
            DisplayStatus("COM port(s) found.", Color.Black)
            MyPortSettingsDialog.DisplayComPorts()
            MyPortSettingsDialog.SelectComPort(UserPort1.SavedPortName)
            MyPortSettingsDialog.SelectBitRate(UserPort1.SavedBitRate)
            MyPortSettingsDialog.SelectHandshaking(UserPort1.SavedHandshake)
            SetPortParameters(UserPort1.SavedPortName, UserPort1.SavedBitRate, UserPort1.SavedHandshake, UserPort1.SavedInterface, UserPort1.SavedTxRxMonitor)
            DisplayCurrentSettings()
            ' ComPortSettings clears this flag again just before it shows the dialog.
            UserPort1.ParameterChanged = True
        End If
    End Sub

    ' MAKE DATA TO DISPLAY AND PROCESS ON CONSOLE MONITOR, STRIPPING CARRIAGE RETURNS AND LINE FEEDS
    ' PARAMETERS: Data - Data that needs to be processed before displaying
    ' blFlagCR - Set to true when the last character removed was a carriage return
    ' strRxTerm - When a Carriage Return is found, clear the string
    Private Sub MakeData(ByVal Data As String)
        ' Works in passes over the chunk: it removes prompts (RS232 only), then line feeds, then
        ' carriage returns, then every remaining non-printable character, and only after that adds
        ' the rest to strRxTerm.
        Dim charPos As Integer
        Dim dataLength As Integer
        Dim currentChar As Char
        Dim ASCIIValue As Integer
        Dim promptChar As String = ">"

        ' Cleared on each call, so it reports only whether this chunk held a carriage return.
        blFlagCR = False
        ' Prompt removal applies only in RS232 mode: a chunk "12.5>" becomes "12.5".
        If RS232 Then
            Do
                charPos = InStr((Data), promptChar)   ' Check for prompt characters and remove them.
                If charPos > 0 Then
                    ' Left up to charPos - 1 joined with Mid from charPos + 1 cuts out the one
                    ' character at the 1-based position: "ab>c" with charPos 3 gives "ab" & "c".
                    Data = Microsoft.VisualBasic.Left(Data, charPos - 1) & Microsoft.VisualBasic.Mid(Data, charPos + 1)
                End If
            Loop Until charPos = 0    ' Keep looking until no more found.
        End If

        Do
            ' Line feeds are dropped everywhere, so a CR LF pair leaves only the CR for the next
            ' loop to detect.
            charPos = InStr((Data), vbLf)   ' Check for extraneous 0A's and remove them.
            If charPos <> 0 Then
                Data = Microsoft.VisualBasic.Left(Data, charPos - 1) & Microsoft.VisualBasic.Mid(Data, charPos + 1)
            End If
        Loop Until charPos = 0    ' Keep looking until no more found.

        Do
            ' Each carriage return counts as the end of a reply: it stops the timeout, clears the
            ' error counter and restores the black "EC:0" label.
            charPos = InStr((Data), vbCr)   ' Check for extraneous 0D's and remove them.
            If charPos <> 0 Then
                Data = Microsoft.VisualBasic.Left(Data, charPos - 1) & Microsoft.VisualBasic.Mid(Data, charPos + 1)
                blFlagCR = True             ' Set flag if carriage return found
                tmrRxTimeOut.Stop()         ' Turn off the Receive timer
                AccessForm("DisplayStatus", "", Color.Black)             ' Status flag
                CommErrorCounter = 0        ' Clear communications error
                ToolStripStatusLabel5.ForeColor = Color.Black
                ToolStripStatusLabel5.Text = "EC:" & CommErrorCounter
            End If
        Loop Until charPos = 0    ' Keep looking until no more found.

        dataLength = Len(Data)      ' Calculate length of string
        For charPos = dataLength To 1 Step -1   ' from the end, so a removal shifts no character still to be read
            currentChar = Mid(Data, charPos, 1)
            ASCIIValue = Asc(currentChar)

            ' Anything outside ASCII 32 to 126 is cut, for example a tab (9) or DEL (127).
            If (ASCIIValue > 126 Or ASCIIValue < 32) And (charPos <> 0) Then   ' remove all characters that are not Acii Printable
                Data = Microsoft.VisualBasic.Left(Data, charPos - 1) & Microsoft.VisualBasic.Mid(Data, charPos + 1)
            End If
        Next

        ' Partial chunks build up across calls: "12." and then "5" followed by a CR give strRxTerm
        ' "12.5", which is handed over on the second call.
        strRxTerm = strRxTerm & Data
        If blFlagCR Then
            UserPort1.RxString = strRxTerm
            ' ProcessRxMessage runs only while ReadyToTransmit is still false; a line arriving
            ' when it is already true is shown and stored in RxString but not processed.
            If UserPort1.ReadyToTransmit = False Then
                UserPort1.ProcessRxMessage(strRxTerm)
            End If
            UserPort1.ReadyToTransmit = True
            lblRs.Text = strRxTerm
            ToolStripStatus_TQ.BackColor = myColor
            ' All carriage returns were removed before this point, so a chunk "A", CR, "B"
            ' completes one line "AB"; clearing strRxTerm starts the next line empty.
            strRxTerm = ""
        End If
    End Sub

    ''' <summary>
    ''' Each tick is one missed reply: the timer stops itself, marks the port ready so the queue can
    ''' move on, and raises the counter until it reaches savedNumOfErrors.
    ''' </summary>
    Private Sub tmrRxTimeOut_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrRxTimeOut.Tick
        Dim Msg As String
        Msg = "Slave Responce Time Out!" & Chr(13) & Chr(10) & "Do you want to continue?"
        Dim Style As MsgBoxStyle
        ' Critical icon, Yes/No buttons, and No as the default button.
        Style = MsgBoxStyle.Critical + vbYesNo + vbDefaultButton2
        Dim Title As String
        Title = "Communication Error"
        Dim Response As MsgBoxResult

        DisplayStatus(Rx_TimeOutComPortsMessage, Color.Red)
        CommErrorCounter = CommErrorCounter + 1
        If CommErrorCounter > 0 Then
            ToolStripStatusLabel5.ForeColor = Color.Red
        End If
        ToolStripStatusLabel5.Text = "EC:" & CommErrorCounter


        tmrRxTimeOut.Stop()
        ' Frees the transmitter even though no reply came, so the next queued command can be sent.
        UserPort1.ReadyToTransmit = True

        ' With savedNumOfErrors = 3, the first two timeouts show a red EC:1 and EC:2; the third
        ' resets to a black EC:0 and, if savedErrorRep, asks the user. A value of 1 or less resets
        ' on every timeout.
        If CommErrorCounter >= savedNumOfErrors Then
            ToolStripStatusLabel5.ForeColor = Color.Black
            CommErrorCounter = 0
            ToolStripStatusLabel5.Text = "EC:" & CommErrorCounter
            If savedErrorRep Then
                ' Both answers lead to the same result; the timer is already stopped, so no
                ' further box stacks up while this one is open.
                Response = MsgBox(Msg, Style, Title)
                If Response = MsgBoxResult.Yes Then
                Else    ' User chose No
                End If
            End If
        End If
    End Sub

    ''Disconnect and Exit
    Private Sub ExitToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExitToolStripMenuItem1.Click
        ' Close() below raises MainForm_FormClosing, which closes the port, saves the preferences
        ' and checks the PI log stream again, and also closes any open alarm log.
        UserPort1.CloseComPort(UserPort1.SelectedPort)
        SavePreferences()
        If Not (PIlogStream Is Nothing) Then
            PIsw.Close()
            PIlogStream.Close()
        End If
        Close()
    End Sub

    Private Sub mnuCommands_OpenOrClosePort1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCommands_OpenOrClosePort1.Click
        ' "Is" compares string references, not contents, so this branch is taken only when Text
        ' holds the same instance as ButtonTextOpenPort, such as the one assigned from it below.
        If mnuCommands_OpenOrClosePort1.Text Is ButtonTextOpenPort Then
            ' The menu text follows SelectedPort.IsOpen after the call, so a failed open leaves it
            ' offering to open the port again.
            UserPort1.OpenComPort()
            If UserPort1.SelectedPort.IsOpen Then
                mnuCommands_OpenOrClosePort1.Text = ButtonTextClosePort
            End If
        Else
            ' After a successful close the terminal is hidden and its menu entry reset, keeping
            ' them in step with the closed port.
            UserPort1.CloseComPort(UserPort1.SelectedPort)
            If (UserPort1.SelectedPort.IsOpen = False) Then
                mnuCommands_OpenOrClosePort1.Text = ButtonTextOpenPort
                mnu_Commands_OpenTerminal.Text = "Open Terminal"
                rtbMonitor.Visible = False
            End If
        End If
    End Sub

    Private Sub mnuProperties_PortSettings1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuProperties_PortSettings1.Click
        ComPortSettings()
    End Sub

    ''' <summary>
    ''' The dialog is preloaded with the live port's settings, and ParameterChanged is cleared
    ''' before ShowDialog blocks until the user closes it.
    ''' </summary>
    Private Sub ComPortSettings()
        MyPortSettingsDialog.DisplayComPorts()
        MyPortSettingsDialog.SelectComPort(UserPort1.SelectedPort.PortName)
        MyPortSettingsDialog.SelectBitRate(UserPort1.SelectedPort.BaudRate)
        MyPortSettingsDialog.SelectHandshaking(UserPort1.SelectedPort.Handshake)
        UserPort1.ParameterChanged = False
        MyPortSettingsDialog.ShowDialog()
    End Sub

    ''' <summary>
    ''' Runs for the dialog's UserInterfaceControlSettings event; the values are applied only when
    ''' the dialog reports a change, and the receive timeout takes effect on the timer at once.
    ''' </summary>
    Private Sub SetControlParameters(ByVal userErrorRep As Boolean, ByVal userNumOfErrors As Integer, ByVal userPVSampleInt As Integer, ByVal userLogSampleInt As Integer, ByVal userRxTimeOut As Integer, ByVal userPIlogMask As Integer)
        If MyPortSettingsDialog.ControlParameterChanged() Then
            savedErrorRep = userErrorRep
            savedNumOfErrors = userNumOfErrors
            savedPVSampleInt = userPVSampleInt
            savedLogSampleInt = userLogSampleInt
            ' The Windows Forms timer interval is in milliseconds and must be at least 1; a
            ' smaller value throws ArgumentOutOfRangeException.
            tmrRxTimeOut.Interval = userRxTimeOut
            savedPIlogMask = userPIlogMask
            MyPortSettingsDialog.SaveControlParameters()
        End If
    End Sub

    'Terminal Window
    Private Sub mnu_Commands_OpenTerminal_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu_Commands_OpenTerminal.Click
        OpenTerminalWindow()
    End Sub

    ''' <summary>
    ''' Toggles the terminal, keeping the menu text and ToolStripButton2's checked state matched to
    ''' whether rtbMonitor is visible.
    ''' </summary>
    Private Sub OpenTerminalWindow()
        If rtbMonitor.Visible = True Then   ' is open
            mnu_Commands_OpenTerminal.Text = "Open Terminal"
            rtbMonitor.Visible = False
            ToolStripButton2.Checked = False
        Else
            mnu_Commands_OpenTerminal.Text = "Close Terminal"
            rtbMonitor.Visible = True
            rtbMonitor.Focus()
            ToolStripButton2.Checked = True
        End If
    End Sub

    Private Sub tmrRealTime_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrRealTime.Tick
        ToolStripStatusLabel9.Text = DateTime.Now.ToString()
    End Sub

    ''' <summary>
    ''' After each queue pass, the TQ label shows TxQueueTailIndex as it is after that pass.
    ''' </summary>
    Private Sub tmrTxQueue_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrTxQueue.Tick
        UserPort1.ProcessTxQueue()
        ToolStripStatus_TQ.Text = "TQ:" & TxQueueTailIndex
    End Sub

    Private Sub mnuFile_Create_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFile_Create.Click
        CreateRS485DatabaseFile()
    End Sub

    ''' <summary>
    ''' After a confirming OK, replaces the stored bus list in My.Settings.RS485Bus with four
    ''' default entries, rebuilds RS485BusTable from them and refreshes the device combo and status
    ''' labels.
    ''' </summary>
    Private Sub CreateRS485DatabaseFile()
        Dim Msg As String
        Msg = "WARNING: Proceeding with this will Reset RS-485 Bus DataBase to default values! Default DataBase has entrys only for four devices." & Chr(13) & Chr(10) & "Do You Want to Reset RS-485 Bus DataBase?"
        Dim Style As MsgBoxStyle
        Style = MsgBoxStyle.Information + MsgBoxStyle.OkCancel + vbDefaultButton2
        Dim Title As String
        ' Define title.
        Title = "Click [OK] to Proceed, [Cancel] to Quit"
        Dim Response As MsgBoxResult
        Response = MsgBox(Msg, Style, Title)
        If Response = MsgBoxResult.Ok Then    ' User chose Yes.
            ' Input change
            My.Settings.RS485Bus.Clear()

            Try

                'Add default entries
                My.Settings.RS485Bus.Add("1,11,Vortex Meter #1,0")
                ' The second field of each entry matches the addresses 11 to 14 in the fallback
                ' list of DisplayDeviceAddresses.
                My.Settings.RS485Bus.Add("2,12,Vortex Meter #2,0")
                My.Settings.RS485Bus.Add("3,13,Vortex Meter #3,0")
                My.Settings.RS485Bus.Add("4,14,Vortex Meter #4,0")

                RS485BusTable = BusSettingsDialog.GetBusTable()
                If TableExsist = True Then
                    Dim NumOfRows As Integer = RS485BusTable.Rows.Count
                    ' Cleared first because DisplayDeviceAddresses appends to the combo; without
                    ' this the old addresses would stay in the list.
                    ToolStripComboBox1.Items.Clear()
                    ToolStripStatusLabel8.Text = "Total Devices: " & NumOfRows
                    DisplayDeviceAddresses()
                    ToolStripStatusLabel7.Text = "Current Device: " & (ToolStripComboBox1.SelectedIndex + 1)
                Else
                    ToolStripStatusLabel8.Text = "Total Devices: " & 1
                    ToolStripStatusLabel7.Text = "Current Device: " & (ToolStripComboBox1.SelectedIndex + 1)
                End If

            Catch ex As Exception
                MessageBox.Show("The file [" & "c:\deviceinfo.dat" & "] can not be created: " & ex.Message & Chr(13) & Chr(10) & "Please correct settings and try again!")
                Console.WriteLine("The file can not be created")
            End Try

        Else    ' User chose No
            Exit Sub
        End If
    End Sub

    Private Sub mnuFile_Read_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFile_Read.Click
        OpenCloseAlarmLogFile()
    End Sub

    ''' <summary>
    ''' Toggles the alarm log: when closed, it asks for a file, opens it and wraps it in ALsw; when
    ''' open, it closes ALsw and then the stream and resets the menu and toolbar texts.
    ''' </summary>
    Private Sub OpenCloseAlarmLogFile()
        Dim myOpenFile As New SaveFileDialog

        If AlarmLogFileOpened = False Then
            myOpenFile.Filter = "Vortex Alarm Log Files (*.VAL)|*.val|All Files (*.*)|*.*"
            myOpenFile.FilterIndex = 1
            myOpenFile.RestoreDirectory = True

            Dim timeStamp As String
            ' With a serial number the name is serial + "_MM-dd-yyyy_HH-mm-ss" + "_AlarmLog"; with
            ' an empty one it starts at the month, with no leading underscore. CurDevInd must
            ' index a valid allGiDevices entry.
            If Len(allGiDevices(CurDevInd).SerialNumber) > 0 Then
                timeStamp = DateTime.Now.ToString("_MM-dd-yyyy_HH-mm-ss")
            Else
                timeStamp = DateTime.Now.ToString("MM-dd-yyyy_HH-mm-ss")
            End If

            myOpenFile.FileName = allGiDevices(CurDevInd).SerialNumber & timeStamp + "_AlarmLog"
            If myOpenFile.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                Try
                    ' OpenFile of a SaveFileDialog creates the chosen file, or overwrites it if it
                    ' exists.
                    AlarmLogStream = myOpenFile.OpenFile()
                    If (AlarmLogStream IsNot Nothing) Then
                        ALsw = New System.IO.StreamWriter(AlarmLogStream)

                        AlarmLogFileName = myOpenFile.FileName
                        AlarmLogFileOpened = True
                        mnuFile_Read.Text = "Close Alarm Log File"
                        ToolStripButton11.Text = "Close"
                        ToolStripButton11.Checked = True
                    Else
                        MessageBox.Show("Error opening File: " & myOpenFile.FileName & "   Can not open!")
                    End If
                Catch Ex As Exception
                    MessageBox.Show(Ex.Message)
                End Try
            End If
        Else

            ' The writer is closed before the stream so its buffered lines reach the file.
            ALsw.Close()
            AlarmLogStream.Close()
            mnuFile_Read.Text = "Open Alarm Log File"
            ToolStripButton11.Text = "Open"
            ToolStripButton11.Checked = False

            AlarmLogFileOpened = False
            AlarmLogFileName = ""
        End If
    End Sub

    Private Sub mnuTools_RS485BusConfig_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        BusSettingsDialog.ShowDialog()
    End Sub

    'Setup RS-485 Bus Device Address Selection 
    Friend Sub DisplayDeviceAddresses()

        ' Loads the bus addresses into the combo and fills myDeviceAddresses and myDeviceName at
        ' the same indices, so CurDevInd indexes all three; with no table it falls back to a fixed
        ' list.
        Dim strFilter As String
        strFilter = "Address >= '0'"
        Dim sort As String
        sort = "Address ASC"
        Dim arrDevices As DataRow()

        Dim i As Integer

        If TableExsist Then

            ' Only rows with Address >= '0' as text, sorted by ascending address; the combo order and
            ' CurDevInd follow this sorted order, not the table order.
            arrDevices = RS485BusTable.Select(strFilter, sort)

            ' The arrays must have at least as many slots as matching rows; with no rows
            ' GetUpperBound(0) is -1 and the loop is skipped.
            For i = 0 To arrDevices.GetUpperBound(0)
                myDeviceAddresses(i) = arrDevices(i).Item(1)
                myDeviceName(i) = arrDevices(i).Item(2)
                ToolStripComboBox1.Items.Add(CStr(arrDevices(i).Item(1)))
            Next

            'Initialize ComboBox
            ToolStripComboBox1.AutoCompleteCustomSource.AddRange(New String() {"aaa", "bbb", "ccc"})
            ToolStripComboBox1.AutoCompleteMode = AutoCompleteMode.SuggestAppend
            ToolStripComboBox1.AutoCompleteSource = AutoCompleteSource.CustomSource
            ToolStripComboBox1.MaxDropDownItems = 8
            ' Needs at least one item in the combo. It raises SelectedIndexChanged only if the
            ' index actually changes, so the two lines after it set the address and index in every
            ' case.
            ToolStripComboBox1.SelectedIndex = 0

            strCurrentAddress = ToolStripComboBox1.SelectedItem
            CurDevInd = ToolStripComboBox1.SelectedIndex
        Else
            ' AddRange appends without clearing, so each call adds the four addresses again.
            ToolStripComboBox1.Items.AddRange(New String() {"11", "12", "13", "14"})
            ToolStripComboBox1.MaxDropDownItems = 8
            ToolStripComboBox1.SelectedIndex = 0

            strCurrentAddress = ToolStripComboBox1.SelectedItem
            CurDevInd = 0
        End If


    End Sub

    Private Sub ToolStripComboBox1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripComboBox1.Click
    End Sub

    ''' <summary>
    ''' Keeps strCurrentAddress (the address text) and CurDevInd (its position in the sorted list)
    ''' in step with the user's choice.
    ''' </summary>
    Private Sub ToolStripComboBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripComboBox1.SelectedIndexChanged

        strCurrentAddress = ToolStripComboBox1.SelectedItem
        CurDevInd = ToolStripComboBox1.SelectedIndex

        ToolStripStatusLabel7.Text = "Current Device: " & (ToolStripComboBox1.SelectedIndex + 1)

    End Sub

    Private Sub SynchroniseCurrentToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SynchroniseCurrentToolStripMenuItem.Click
        SyncCurrent()
    End Sub

    ''' <summary>
    ''' Opens the port if needed, resets the progress bar and queues thirteen commands. Starting at
    ''' 1 with Step 1, thirteen steps bring Value to the Maximum of 14.
    ''' </summary>
    Private Sub SyncCurrent()

        ' Shared preamble: PortOpen takes OpenComPort's result, ReadyToTransmit is forced true and
        ' the status display is refreshed through AccessForm.
        If UserPort1.PortOpen = False Then
            UserPort1.PortOpen = UserPort1.OpenComPort()
            UserPort1.ReadyToTransmit = True
            AccessForm("DisplayCurrentSettings", "", Color.Black)
            AccessForm("DisplayStatus", "", Color.Black)
        End If

        ProgressBar1.Visible = True
        ProgressBar1.Minimum = 1
        ProgressBar1.Maximum = 14
        ProgressBar1.Value = 1
        ProgressBar1.Step = 1
        SendComandToTxQueue("mi")
        SendComandToTxQueue("mr,1")

        SendComandToTxQueue("u,v")
        SendComandToTxQueue("u,m")
        SendComandToTxQueue("u,t")
        SendComandToTxQueue("u,p")
        SendComandToTxQueue("u,d")

        SendComandToTxQueue("ff")
        SendComandToTxQueue("fc")

        SendComandToTxQueue("mr,146")
        SendComandToTxQueue("mr,2")

        SendComandToTxQueue("t,1,s")
        SendComandToTxQueue("t,2,s")

        ' The Windows Forms timer ticks on the UI thread, so no queued command can be sent before
        ' this flag is set.
        SyncCurrentActive = True
    End Sub

    Private Sub MeterSettingsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MeterSettingsToolStripMenuItem.Click
        MeterSettings()
    End Sub

    Private Sub MeterSettings()

        ' Same open-if-closed preamble as SyncCurrent, followed by the modal meter settings
        ' dialog.
        If UserPort1.PortOpen = False Then
            UserPort1.PortOpen = UserPort1.OpenComPort()
            UserPort1.ReadyToTransmit = True
            AccessForm("DisplayCurrentSettings", "", Color.Black)
            AccessForm("DisplayStatus", "", Color.Black)
        End If

        MeterSettingsDialog.ShowDialog()

    End Sub

    Private Sub AnalogOutCalibrationToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AnalogOutCalibrationToolStripMenuItem.Click

        ' Same open-if-closed preamble, then the modal analog output calibration dialog.
        If UserPort1.PortOpen = False Then
            UserPort1.PortOpen = UserPort1.OpenComPort()
            UserPort1.ReadyToTransmit = True
            AccessForm("DisplayCurrentSettings", "", Color.Black)
            AccessForm("DisplayStatus", "", Color.Black)
        End If

        AnalogOutCalDialog.ShowDialog()

    End Sub

    Private Sub ExportToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExportToolStripMenuItem.Click
        ExportConfigFile()
    End Sub

    Private Sub ExportConfigFile()

        ' Same open-if-closed preamble, then the modal export dialog.
        If UserPort1.PortOpen = False Then
            UserPort1.PortOpen = UserPort1.OpenComPort()
            UserPort1.ReadyToTransmit = True
            AccessForm("DisplayCurrentSettings", "", Color.Black)
            AccessForm("DisplayStatus", "", Color.Black)
        End If

        CF_Export.ShowDialog()

    End Sub


    Private Sub ImportToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ImportToolStripMenuItem.Click
        ImportConfigurationFile()
    End Sub

    Private Sub ImportConfigurationFile()
        Dim Msg As String
        Msg = "WARNING: Proceeding with this may cause loosing of the meter original Calibration and Configuration Parameters!" & Chr(13) & Chr(10) & "Do You Want to Import Configuration Parameters?"
        Dim Style As MsgBoxStyle
        Style = MsgBoxStyle.Information + MsgBoxStyle.OkCancel + vbDefaultButton2
        Dim Title As String
        ' Define title.
        Title = "Click [OK] to Proceed, [Cancel] to Quit"
        Dim Response As MsgBoxResult
        Response = MsgBox(Msg, Style, Title)
        If Response = MsgBoxResult.Ok Then    ' User chose Yes.

            ' The port is opened only after the user confirms, so Cancel leaves it as it was.
            If UserPort1.PortOpen = False Then
                UserPort1.PortOpen = UserPort1.OpenComPort()
                UserPort1.ReadyToTransmit = True
                AccessForm("DisplayCurrentSettings", "", Color.Black)
                AccessForm("DisplayStatus", "", Color.Black)
            End If

            CF_Import.ShowDialog()

        Else    ' User chose No
            Exit Sub
        End If
    End Sub


    Private Sub EditConfigurationToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EditConfigurationToolStripMenuItem.Click

        EditConfiguration()

    End Sub

    Private Sub EditConfiguration()

        Dim Msg As String
        Msg = "WARNING: Proceeding with this may cause loosing of the meter original Calibration and Configuration Parameters!" & Chr(13) & Chr(10) & "Do You Want to Edit Configuration Parameters?"
        Dim Style As MsgBoxStyle
        Style = MsgBoxStyle.Information + MsgBoxStyle.OkCancel + vbDefaultButton2
        Dim Title As String
        ' Define title.
        Title = "Click [OK] to Proceed, [Cancel] to Quit"
        Dim Response As MsgBoxResult
        Response = MsgBox(Msg, Style, Title)
        If Response = MsgBoxResult.Ok Then    ' User chose Yes.

            If UserPort1.PortOpen = False Then
                UserPort1.PortOpen = UserPort1.OpenComPort()
                UserPort1.ReadyToTransmit = True
                AccessForm("DisplayCurrentSettings", "", Color.Black)
                AccessForm("DisplayStatus", "", Color.Black)
            End If

            ' Cleared before the modal dialog opens; the flag is read by the EditConfig form
            ' itself.
            EditConfig.ReadyToReadEE = False
            EditConfig.ShowDialog()

        Else    ' User chose No
            Exit Sub
        End If
    End Sub


    ''' <summary>
    ''' Backspace (8) goes straight to the port. Enter (13) and printable characters are buffered
    ''' for ProcessTextboxInput, and other control keys are dropped.
    ''' </summary>
    Private Sub rtbMonitor_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles rtbMonitor.KeyPress
        Dim KeyAscii As Integer = Asc(e.KeyChar)

        If KeyAscii = 8 Then
            UserPort1.WriteToComPort(Chr(8))
        ElseIf KeyAscii = 13 Or KeyAscii >= 32 Then
            typedInput &= e.KeyChar
        End If
    End Sub

    ''' <summary>
    ''' Typed characters, Enter as CR, kept until TextChanged shows them in the terminal.
    ''' </summary>
    Private typedInput As String = ""

    ''' <summary>
    ''' Sends what the user typed in the terminal straight to the port. Text that AccessForm
    ''' appends from the port, and the rewrite in TrimTextBoxContents, were not typed, so they
    ''' are not sent.
    ''' </summary>
    Private Sub ProcessTextboxInput()
        ' Sends only when the text grew since the last call and a key was typed. With
        ' userInputIndex 10, typing "x" makes the length 11 and sends "x"; port text appended
        ' through AccessForm grows the length but typedInput is empty, so nothing is sent.
        If UserPort1 IsNot Nothing AndAlso rtbMonitor.TextLength > userInputIndex AndAlso typedInput <> "" Then
            UserPort1.WriteToComPort(typedInput)
        End If
        ' Clearing the buffer sends each keystroke once, and moving userInputIndex to the current
        ' length makes any deletion or rewrite the new starting point.
        typedInput = ""
        userInputIndex = rtbMonitor.TextLength
    End Sub

    Private Sub LoadFromEEPROMToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LoadFromEEPROMToolStripMenuItem.Click

        ' Same open-if-closed preamble, then the modal dialog that loads from EEPROM.
        If UserPort1.PortOpen = False Then
            UserPort1.PortOpen = UserPort1.OpenComPort()
            UserPort1.ReadyToTransmit = True
            AccessForm("DisplayCurrentSettings", "", Color.Black)
            AccessForm("DisplayStatus", "", Color.Black)
        End If

        DL_FromEE.ShowDialog()

    End Sub

    Private Sub LoadFromFileToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LoadFromFileToolStripMenuItem.Click

        ' Same open-if-closed preamble, then the modal dialog that loads from a file.
        If UserPort1.PortOpen = False Then
            UserPort1.PortOpen = UserPort1.OpenComPort()
            UserPort1.ReadyToTransmit = True
            AccessForm("DisplayCurrentSettings", "", Color.Black)
            AccessForm("DisplayStatus", "", Color.Black)
        End If


        DL_FromFile.ShowDialog()

    End Sub

    Private Sub LoadFromEEPROMToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LoadFromEEPROMToolStripMenuItem1.Click

        ' Same open-if-closed preamble, then the EL_FromEE dialog.
        If UserPort1.PortOpen = False Then
            UserPort1.PortOpen = UserPort1.OpenComPort()
            UserPort1.ReadyToTransmit = True
            AccessForm("DisplayCurrentSettings", "", Color.Black)
            AccessForm("DisplayStatus", "", Color.Black)
        End If

        EL_FromEE.ShowDialog()

    End Sub

    Private Sub LoadFromFileToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LoadFromFileToolStripMenuItem1.Click

        ' Shows its dialog without first opening the port.
        EL_FromFile.ShowDialog()

    End Sub

    Private Sub RunPIUpdateCurrentToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RunPIUpdateCurrentToolStripMenuItem.Click
        RunStopPIUpdateCurrent()
    End Sub

End Class
