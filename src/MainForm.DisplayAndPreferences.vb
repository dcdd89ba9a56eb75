Imports System.IO.Ports

Partial Public Class MainForm

    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' An upper bound of 64 gives 65 entries, indexes 0 to 64, shared by every MainForm instance.
    ''' </summary>
    Friend Shared myDeviceAddresses(64) As String

    '******************************************************************************
    '*
    '* Update Text and Textboxes from Threads
    '*
    '******************************************************************************
	Private Sub AccessForm(ByVal action As String, ByVal formText As String, ByVal textColor As Color)

		' This sub can't simply access the form because it is running on
		' a thread other than the one that created the form. Instead, this
		' sub is called through the MarshalToForm() subroutine.

		Select Case action

			' The case labels must match the action strings callers pass, spelling included. An
			' unmatched action does nothing.
			Case "AppendToReceiveCommandBufer"
                ' Add character to incoming buffer
                IncomingBuffer = "" 'reset incoming buffer
                ' The buffer is replaced, not extended, so MakeData sees only this chunk of
                ' received text.
                IncomingBuffer = formText
				MakeData(IncomingBuffer)

			' Showing transmitted data also starts the receive timeout timer, so every
			' transmission must be routed through this action.
			Case "DisplayTransmitedDataInTr"
				' Display transmited data in the Tr CTE text box
                tmrRxTimeOut.Start()
				lblTr.ForeColor = textColor
				lblTr.Text = formText

			Case "AppendToMonitorTextBox"

				' Append text to the form's text box.
				rtbMonitor.SelectionColor = colorReceive
				' Text appended while the colour is colorReceive takes that colour. Restoring
				' colorTransmit afterwards keeps later text in the transmit colour.
				' The meter ends its replies with a bare CR, which Mono's text box does not take as
				' a line break, so each CR is shown as LF.
				rtbMonitor.AppendText(formText.Replace(vbCrLf, vbLf).Replace(vbCr, vbLf))
				rtbMonitor.SelectionColor = colorTransmit
				rtbMonitor.ScrollToCaret()

				' Trim the textbox to keep the performance from deteriorating.
				If rtbMonitor.TextLength > maximumTextBoxLength Then
					' With maximumTextBoxLength at 10000, this keeps roughly the newest 5000
					' characters.
					TrimTextBoxContents()
				End If

			Case "DisplayStatus"
                DisplayStatus(formText, textColor)

            Case "DisplayCurrentSettings"
                DisplayCurrentSettings()

        End Select

    End Sub

	''' <summary>
	''' Invoke is synchronous, so the calling thread waits until AccessForm has run on the UI
	''' thread. It needs the form's handle to exist, so it cannot be used before the form is created
	''' or after it is disposed.
	''' </summary>
	Private Sub AccessFormMarshal(ByVal action As String, ByVal formText As String, ByVal textColor As Color)

		'-----------------------------------------------------------------------
		'
		' Purpose: 
		'
		' This sub can't simply access the form because it is running on
		' a thread other than the one that created the form or control.
		' This sub allows marshaling data to the form or control through a
		' delegate and the Invoke method.
		'
		' Calls the Sub AccessForm, which contains
		' a call to a form's method or
		' a method that accesses the form's textbox control.
		'
		' Create an instance of the delegate to Invoke these actions.
		'
		Me.AccessFormMarshalDelegate1 = New AccessFormMarshalDelegate(AddressOf AccessForm)
		' The array order must match AccessForm's parameters: action, formText, textColor. Invoke
		' passes them by position, so a mismatch fails at run time, not at compile time.
		Dim parameters() As Object = {action, formText, textColor}
		'
		' Send the data through the delegate and cause the event to be handled by the
		' UI thread.
		'
		Me.Invoke(Me.AccessFormMarshalDelegate1, parameters)

	End Sub
    '******************************************************************************
    '*
    'Display current settings
    '*
    '******************************************************************************
    Private Sub DisplayCurrentSettings()
        ' Stays empty when no port object is selected, so the status line then ends without a
        ' state.
        Dim openOrClosed As String = ""

        If ComPorts.comPortExists = True Then         ' at least one comport exists
            If UserPort1.SelectedPort IsNot Nothing Then
                If UserPort1.SelectedPort.IsOpen Then
                    openOrClosed = "OPEN"
                    ' The menu item offers the opposite of the current port state.
                    mnuCommands_OpenOrClosePort1.Text = ButtonTextClosePort
                Else
                    openOrClosed = "CLOSED"
                    mnuCommands_OpenOrClosePort1.Text = ButtonTextOpenPort
                End If
            End If
            'STATUS BAR
            UpdateStatusLabel(CType(MyPortSettingsDialog.cmbInterfaceType.SelectedItem, String) & "   " & _
                              CType(MyPortSettingsDialog.cmbPort.SelectedItem, String) & "   " & _
                              CType(MyPortSettingsDialog.cmbBitRate.SelectedItem, String) & "   " & _
                              "N 8 1" & "   " & "Handshake: " & MyPortSettingsDialog.cmbHandshaking.SelectedItem.ToString & "   " _
                              & openOrClosed)
        Else
            ' With no COM ports, the error goes to the status box and the status bar is cleared.
            DisplayStatus(ComPorts.noComPortsMessage, Color.Red)
            UpdateStatusLabel("")
        End If

    End Sub
    '******************************************************************************
    '*
    '*Function to display accurate exception message
    '*
    '******************************************************************************
    Private Sub DisplayException(ByVal moduleName As String, ByVal ex As Exception)

        Dim errorMessage As String

        ' Create an error message.
        errorMessage = "Exception: " & ex.Message & " Module: " & moduleName & ". Method: " & ex.TargetSite.Name
        DisplayStatus(errorMessage, Color.Red)


    End Sub
    '******************************************************************************
    '*
    '* Function to display status of program
    '*
    '******************************************************************************
    Private Sub DisplayStatus(ByVal status As String, ByVal textColor As Color)
        ' The text is replaced, not appended, so only the latest message shows. From a worker
        ' thread, this must go through AccessFormMarshal with "DisplayStatus".
        rtbStatus.ForeColor = textColor
        rtbStatus.Text = status          ' add text to the Text textbox control
    End Sub
    '******************************************************************************
    '*
    '* Function to retrieve settings from the application settings
    '*
    '******************************************************************************
    Private Sub GetPreferences()


        ' these are all saved as project-level values
        ' using the Settings.Designer.vb file

        'user values
        UserPort1.SavedPortName = My.Settings.ComPort
        ' UsePreferencesToSelectParameters later applies these UserPort1 values to the dialog.
        UserPort1.SavedBitRate = My.Settings.BitRate
        UserPort1.SavedHandshake = My.Settings.Handshaking
        UserPort1.SavedInterface = My.Settings.InterfaceType
        'save values locally
        savedOpenPortOnStartup = My.Settings.OpenComPortOnStartup
        UserPort1.SavedTxRxMonitor = My.Settings.TxRxMonitor
        savedTxRxMonitor = My.Settings.TxRxMonitor
        savedErrorRep = My.Settings.ErrorRep
        savedNumOfErrors = My.Settings.NumOfErrors
        savedPVSampleInt = My.Settings.PVSampleInt
        savedLogSampleInt = My.Settings.LogSampleInt
        savedRxTimeOut = My.Settings.RxTimeOut
        savedPIlogMask = My.Settings.PIlogMask
        ' Controls whether the PI log gets a header row.
        MyPortSettingsDialog.CheckBox1.Checked = My.Settings.PIlogHeader 'default to show header row in PI log

    ' enable synchronisation if HART/RS-485 (Bell202) mode selected
    ' disable synchronisation if RS-232 mode selected
        If My.Settings.InterfaceType = False Then   'disable synchronisation
            ' False means RS-232 and True means HART/RS-485. SavePreferences writes the same
            ' mapping, and SetPortParameters derives RS232 as its negation.
            RS232 = True
            SynchroniseAllToolStripMenuItem.Enabled = False
        Else
            RS232 = False
            SynchroniseAllToolStripMenuItem.Enabled = True
        End If
        ' Timer intervals are in milliseconds and must be at least 1, so a saved RxTimeOut of 0
        ' makes this assignment throw ArgumentOutOfRangeException.
        tmrRxTimeOut.Interval = savedRxTimeOut  'set Rx timeout interval

    End Sub

    '******************************************************************************
    '*
    '* Function to initialize the program's visual elements.
    '*
    '******************************************************************************
    Private Sub InitializeDisplayElements()

        ' Initialize the form's maximum text length, in characters.
        maximumTextBoxLength = 10000

        ' Initialize the form's transmit- and receive-text colors.
        rtbMonitor.SelectionColor = colorTransmit


        If rtbMonitor.Visible = True Then
            mnu_Commands_OpenTerminal.Text = "Close Terminal"
        Else
            mnu_Commands_OpenTerminal.Text = "Open Terminal"
        End If


    End Sub
    '******************************************************************************
    '*
    '* Function to save settings in the application settings
   '*
    '******************************************************************************
    Private Sub SavePreferences()
        ' Save the user's choices for startup display and mode as project-level
        ' settings.
        ' These choices are saved automatically because if saved locally
        ' the form is automatically remeasured after preferences are
        ' saved and since the value of SelectedIndex at startup is -1 when the
        ' initial measurement is made.
        ' The cmbPort_SelectedValueChanged sub sets a timer
        ' that triggers SetFormSizeAndScrollBars
        ' if the user changes the settings in the PortSettingsDialogBox.

        If MyPortSettingsDialog.cmbPort.SelectedIndex > -1 Then
            ' Everything is saved only while a port is selected. With no selection, none of the
            ' settings are written, including the logging ones.
            My.Settings.ComPort = MyPortSettingsDialog.cmbPort.SelectedItem.ToString
            My.Settings.BitRate = CType(MyPortSettingsDialog.cmbBitRate.SelectedItem, Integer)
            ' DirectCast needs each item in cmbHandshaking to be a Handshake value. An item of any
            ' other type throws InvalidCastException.
            My.Settings.Handshaking = DirectCast(MyPortSettingsDialog.cmbHandshaking.SelectedItem, Handshake)
            My.Settings.OpenComPortOnStartup = MyPortSettingsDialog.chkOpenComPortOnStartup.Checked
            'chkCmd_Char control parameters
            My.Settings.TxRxMonitor = MyPortSettingsDialog.chkMonitor.Checked
            My.Settings.ErrorRep = MyPortSettingsDialog.chkErrorRep.Checked
            My.Settings.NumOfErrors = CInt(MyPortSettingsDialog.numErrEventLimit.Value)
            ' Val reads only the leading number and CInt rounds half to even: "250ms" gives 250,
            ' "2.5" gives 2, and empty or non-numeric text gives 0.
            My.Settings.PVSampleInt = CInt(Val(MyPortSettingsDialog.txtSampleInterval.Text))
            My.Settings.LogSampleInt = CInt(Val(MyPortSettingsDialog.txtLogSampleInterval.Text))
            My.Settings.RxTimeOut = CInt(Val(MyPortSettingsDialog.txtRxTimeOut.Text))
            My.Settings.PIlogMask = MyPortSettingsDialog.GetPIlogMask
            My.Settings.PIlogHeader = MyPortSettingsDialog.CheckBox1.Checked

            '   Save interface type: RS-232 or HART/RS-485
            ' send commands via synchronous unique address (HART) or direct (RS-232)
            ' enable synchronisation if HART/RS-485 (Bell202) mode selected
            ' disable synchronisation if RS-232 mode selected
            If MyPortSettingsDialog.cmbInterfaceType.SelectedItem.ToString = "RS-232" Then   'disable synchronisation
                ' The comparison is exact, so any item text other than "RS-232" is saved as
                ' HART/RS-485.
                My.Settings.InterfaceType = False
            Else
                My.Settings.InterfaceType = True
            End If
            'save preferences
            My.Settings.Save()
        End If

    End Sub
    '******************************************************************************
    '*
    ' Purpose: 
   ' Set the main form's port parameters as last saved.
    '*
    '******************************************************************************
    Private Sub SetInitialPortParameters()
        ' Must run first, because UsePreferencesToSelectParameters reads the preference fields and
        ' UserPort1 saved values that this fills.
        GetPreferences()
        If ComPorts.comPortExists = True Then         ' at least one comport exists
            ' this function must be placed in the HandleCreated event
            ' to initialize controls with the saved settings
            UsePreferencesToSelectParameters()
            MyPortSettingsDialog.SavePortParameters()
            MyPortSettingsDialog.SaveControlParameters()
        Else
            ' With no port present, this timer keeps checking for one to appear.
            tmrLookForPortChanges.Start()
            DisplayStatus(ComPorts.noComPortsMessage, Color.Red)
        End If
        ' Cleared on both paths, so loading the saved settings leaves no change flagged.
        UserPort1.ParameterChanged = False
    End Sub

    Private Sub SetPortParameters(ByVal userPort As String, ByVal userBitRate As Integer, ByVal userHandshake As Handshake, _
                                  ByVal userInterfaceType As Boolean, ByVal userTxRxMonitor As Boolean)
        ' this subroutine is used to respond when the
        ' user has completed changes usingthe
        ' Port Settings dialog box, which triggers the
        ' fired cmbPort_SelectedValueChanged event.
        '
        ' Use Try to catch the InvalidOperationException thrown when
        ' setting the parameters for a port that isn't open.
        Try
            If ComPorts.comPortExists = True Then         ' at least one comport exists
                ' Started whenever a port exists, whether or not any parameter changed.
                tmrTxQueue.Start()       ' start checking for incoming data
                ' The name comparison ignores case, so "com3" and "COM3" count as the same port
                ' and nothing is closed.
                If MyPortSettingsDialog.ParameterChanged() Then    'check parameter change flag set in Prt settings
                    'if the port name has been changed, close the current port and reopen it
                    If String.Compare(MyPortSettingsDialog.oldPortName, userPort, True) = 0 Then
                        ' do nothing different because open/close button is clicked only when port is open
                    Else    'port name changed
                        UserPort1.PreviousPort = UserPort1.SelectedPort
                        ' The port is closed before PortName is changed. An
                        ' InvalidOperationException from these assignments is caught and reported
                        ' below.
                        UserPort1.CloseComPort(UserPort1.SelectedPort) 'close comport even though it isn't open to invoke disposing and handle the unopened port
                        'must select port name from user's dialog, because selecting it thru object causes a SelectedValueChanged Handshake
                        UserPort1.SelectedPort.PortName = userPort
                        UserPort1.PortChanged = True        'set flag that port changed in Form Control
                    End If
                    UserPort1.SelectedPort.BaudRate = userBitRate
                    UserPort1.SelectedPort.Handshake = userHandshake
                    'save mode globally for use in txQueue
                    RS232 = Not userInterfaceType
                    ' enable synchronisation if HART/RS-485 selected
                    ' disable synchronisation if RS-232 mode selected
                    If RS232 Then
                        SynchroniseAllToolStripMenuItem.Enabled = False
                    Else
                        SynchroniseAllToolStripMenuItem.Enabled = True
                    End If
                    ' save option for TX RX monitor
                    grbTRmonitor.Visible = userTxRxMonitor 'turn on or turn off Rx Tx monitor window
                    MyPortSettingsDialog.SavePortParameters()
                    UserPort1.ParameterChanged = True      'set change in parameter flag in form control
                Else    'parameters not changed
                    UserPort1.ParameterChanged = False
                End If
            End If      'no comport exists, do nothing
        Catch ex As InvalidOperationException
            ' Every listed failure leaves ParameterChanged set, as a successful change does.
            ' Exception types not caught here propagate to the caller.
            UserPort1.ParameterChanged = True
            DisplayException(ModuleName, ex)

        Catch ex As UnauthorizedAccessException
            UserPort1.ParameterChanged = True
            DisplayException(ModuleName, ex)
            ' The port is closed only for UnauthorizedAccessException, after the message is shown.
            UserPort1.CloseComPort(UserPort1.SelectedPort)
        Catch ex As IO.IOException
            UserPort1.ParameterChanged = True
            DisplayException(ModuleName, ex)
        End Try
    End Sub

    '******************************************************************************
    '*
    '* Function to limit the form's text length to avoid performance problems.
    '*
    '******************************************************************************
	Private Sub TrimTextBoxContents()

		' A second RichTextBox carries the kept part as RTF so that the transmit and receive
		' colours survive the trim.
		Dim trimText As New System.Windows.Forms.RichTextBox
        ' Half the limit, which is 5000 with the 10000 set at start-up. For 10050 characters the
        ' selection starts at index 5051.
        Dim copySize As Integer

        ' Create a temporary text holder and trim the text for display.

        ' Copy half of the text box to the temp text box.
        copySize = maximumTextBoxLength \ 2

            ' Select the second half of the text box.
            rtbMonitor.Select(rtbMonitor.TextLength - copySize + 1, copySize)

            ' Get the selected text.
            trimText.Rtf = rtbMonitor.SelectedRtf

            ' Delete the full text. Mono's text box throws in Clear while it is scrolled down
            ' through many lines, so it is scrolled to the top first.
            rtbMonitor.Select(0, 0)
            rtbMonitor.ScrollToCaret()
            rtbMonitor.Clear()

            ' Copy the half text back.
            rtbMonitor.Rtf = trimText.Rtf

        ' Clean up
        trimText.Dispose()
        trimText = Nothing

        ' Position the editing cursor at the end of the text
        rtbMonitor.SelectionStart = rtbMonitor.TextLength

    End Sub
    '******************************************************************************
    '*
    '* Update the toolstrip status label
    '*
    '******************************************************************************

    Private Sub UpdateStatusLabel(ByVal status As String)
        ToolStripStatusLabel4.Text = status
        StatusStrip1.Text = status
        ' Update repaints at once, so the text shows even if the UI thread stays busy before
        ' returning to the message loop.
        StatusStrip1.Update()   'immediately paint status values
    End Sub
    '******************************************************************************
    '*
    ' Purpose: 
    '
    '  Indicate port changes to the user and then
    ' select the current values for controls based
    ' on the selected port's properties or saved user preferences.
    ' as the selected device instance
    '*
    '******************************************************************************
    Private Sub UsePreferencesToSelectParameters()
        '
        ' Select the user's choice of parameters.
        ' Setting a combo box's SelectedIndex to the index
        ' of the saved setting during initialization triggers
        ' the SelectedValueChanged event and displays
        ' the saved parameters on the form.
        ' Selecting index notifies the port currently associated with the
        ' control as well as the port saved in preferences.
        MyPortSettingsDialog.SelectComPort(UserPort1.SavedPortName)
        ' Set the combo box using SelectedIndex, which raises the
        'cmbBitRate_SelectedValueChanged event
        MyPortSettingsDialog.SelectBitRate(UserPort1.SavedBitRate)
        ' Set the selected port parameter.
        UserPort1.SelectedPort.BaudRate = UserPort1.SavedBitRate
        ' Set the combo box using SelectedIndex, which raises the
        ' cmbHandshaking_SelectedValueChanged() event
        MyPortSettingsDialog.SelectHandshaking(UserPort1.SavedHandshake)
        ' Set the selected port parameter.
        UserPort1.SelectedPort.Handshake = UserPort1.SavedHandshake
        ' control parameters saved as local settings (not saved to software settings file)
        MyPortSettingsDialog.chkOpenComPortOnStartup.Checked = savedOpenPortOnStartup
        MyPortSettingsDialog.chkMonitor.Checked = savedTxRxMonitor
        ' Set the combo box using SelectedIndex, which raises the
        ' rad_SelectInterface_CheckChanged() event
        MyPortSettingsDialog.SelectInterfaceType(UserPort1.SavedInterface)
        MyPortSettingsDialog.chkErrorRep.Checked = savedErrorRep
        ' NumericUpDown throws ArgumentOutOfRangeException for a value outside its Minimum and
        ' Maximum, so the saved error limit must lie within that range.
        MyPortSettingsDialog.numErrEventLimit.Value = savedNumOfErrors
        MyPortSettingsDialog.txtSampleInterval.Text = savedPVSampleInt
        MyPortSettingsDialog.txtLogSampleInterval.Text = savedLogSampleInt
        MyPortSettingsDialog.txtRxTimeOut.Text = savedRxTimeOut
        ' This is the mask SavePreferences stores from GetPIlogMask. UpdatePI_Mask describes the
        ' bit layout.
        UpdatePI_Mask(savedPIlogMask)    'update checkbox values from int value

    End Sub
    Private Sub UpdatePI_Mask(ByVal logMask As Integer)
        ' This subroutine is
        ' to set checkbox values from saved int masked value indicating
        ' whether particular Process Interface is logged from settings
        Dim i As Byte
        Dim mask, maskedBit As Integer
        Dim count As Integer
        ' Only bits 0 to 10 map to CheckBox2 through CheckBox12. Bit 11 is handled elsewhere and
        ' bits 12 to 15 are ignored. Boxes are only ever checked here, never cleared, so a zero
        ' bit leaves a box as it was. Mask 5 (binary 101) checks CheckBox2 and CheckBox4.
        For i = 0 To 15 '16 variables (if PV variable masked value is 3, means that LSB & MSB logged
            mask = 1 << i '2 to the power of i will generate successive orders of 2 with i exponent
            maskedBit = mask And logMask
            ' Each bit is tested on its own, so any combination of variables can be logged.
            If maskedBit > 0 Then
                Select Case i
                    Case 0
                        MyPortSettingsDialog.CheckBox2.Checked = True
                    Case 1
                        MyPortSettingsDialog.CheckBox3.Checked = True
                    Case 2
                        MyPortSettingsDialog.CheckBox4.Checked = True
                    Case 3
                        MyPortSettingsDialog.CheckBox5.Checked = True
                    Case 4
                        MyPortSettingsDialog.CheckBox6.Checked = True
                    Case 5
                        MyPortSettingsDialog.CheckBox7.Checked = True
                    Case 6
                        MyPortSettingsDialog.CheckBox8.Checked = True
                    Case 7
                        MyPortSettingsDialog.CheckBox9.Checked = True
                    Case 8
                        MyPortSettingsDialog.CheckBox10.Checked = True
                    Case 9
                        MyPortSettingsDialog.CheckBox11.Checked = True
                    Case 10
                        MyPortSettingsDialog.CheckBox12.Checked = True
                    Case 11     'Log PV in mA Managed separately
                End Select
                count = count + 1
            End If

        Next
    End Sub
    Private Sub MainForm_HandleCreated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.HandleCreated

    End Sub
End Class
