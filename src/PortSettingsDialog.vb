Option Explicit On
Imports System.IO.Ports

Public Class PortSettingsDialog

    ''' <summary>
    ''' The events are Shared because MainForm attaches its handlers through the class name
    ''' (AddHandler PortSettingsDialog.UserInterfaceData, ...). With instance events those handlers
    ''' would bind to the default instance My.Forms.PortSettingsDialog, not to MyPortSettingsDialog.
    ''' </summary>
    Friend Shared Event UserInterfaceData(ByVal action As String, ByVal formText As String, ByVal textColor As Color)
    Friend Shared Event UserInterfacePortSettings(ByVal userPort As String, ByVal userBitRate As Integer, ByVal userHandshake As Handshake, _
                                                  ByVal userInterfaceType As Boolean, ByVal userTxRxMonitor As Boolean)
    Friend Shared Event UserInterfaceControlSettings(ByVal userErrorRep As Boolean, ByVal userNumOfErrors As Integer, ByVal userPVSampleInt As Integer, _
                                                     ByVal userLogSampleInt As Integer, ByVal userRxTimeOut As Integer, ByVal userPIlogMask As Integer)

    ''' <summary>
    ''' Port name at the last SavePortParameters. Nothing until the first snapshot, so a port
    ''' selected later always counts as a change.
    ''' </summary>
    Friend oldPortName As String

    ' Snapshot of the applied port parameters, taken by SavePortParameters.
    Private oldBitRate As Integer
    Private oldHandshake As Handshake
    Private oldInterfaceType As Boolean
    Private oldTxRxMonitor As Boolean
    Private oldOpenComPortOnStartup As Boolean

    ' Snapshot of the applied control parameters, taken by SaveControlParameters. The text
    ' fields stay Nothing until the first snapshot.
    Private oldErrorRep As Boolean
    Private oldNumOfErrors As Decimal
    Private oldSampleInterval As String
    Private oldLogSampleInterval As String
    Private oldRxTimeOut As String
    Private oldPIlogMask As Integer
    Private oldPIlogHeader As Boolean

    Public Sub New()
        InitializeComponent()

        Me.cmbBitRate.Items.AddRange(New Object() {1200, 2400, 4800, 9600, 19200, 38400, 57600, 115200})
        Me.cmbHandshaking.Items.AddRange(New Object() {Handshake.None, Handshake.XOnXOff, Handshake.RequestToSend, Handshake.RequestToSendXOnXOff})
        ' Index 0 is RS-232 (False), index 1 is HART/RS-485 (True).
        Me.cmbInterfaceType.Items.AddRange(New Object() {"RS-232", "HART/RS-485"})
        Me.SelectBitRate(9600)
        Me.SelectHandshaking(Handshake.None)
        Me.SelectInterfaceType(False)

        ' MainForm's Load tests ComPorts.comPortExists right after this, so the ports are found here.
        Me.DisplayComPorts()
    End Sub

    ''' <summary>
    ''' Finds the COM ports and lists them in the order of ComPorts.myPortNames, because MainForm
    ''' indexes myPortNames with cmbPort.SelectedIndex. The previous selection is kept if that port
    ''' is still present; otherwise the first port is selected.
    ''' </summary>
    Friend Sub DisplayComPorts()
        Dim previousPort As String = CStr(Me.cmbPort.SelectedItem)

        ComPorts.FindComPorts()
        Me.cmbPort.Items.Clear()
        If ComPorts.myPortNames IsNot Nothing Then
            Me.cmbPort.Items.AddRange(ComPorts.myPortNames)
        End If
        Me.SelectComPort(previousPort)
    End Sub

    Friend Sub SelectComPort(ByVal portName As String)
        Dim i As Integer

        For i = 0 To Me.cmbPort.Items.Count - 1
            If String.Compare(Me.cmbPort.Items(i).ToString, portName, True) = 0 Then
                Me.cmbPort.SelectedIndex = i
                Exit Sub
            End If
        Next
        If Me.cmbPort.Items.Count > 0 Then
            Me.cmbPort.SelectedIndex = 0
        End If
    End Sub

    Friend Sub SelectBitRate(ByVal bitRate As Integer)
        If Me.cmbBitRate.Items.Contains(bitRate) Then
            Me.cmbBitRate.SelectedItem = bitRate
        Else
            Me.cmbBitRate.SelectedItem = 9600
        End If
    End Sub

    Friend Sub SelectHandshaking(ByVal portHandshake As Handshake)
        If Me.cmbHandshaking.Items.Contains(portHandshake) Then
            Me.cmbHandshaking.SelectedItem = portHandshake
        Else
            Me.cmbHandshaking.SelectedItem = Handshake.None
        End If
    End Sub

    Friend Sub SelectInterfaceType(ByVal hartRS485 As Boolean)
        If hartRS485 Then
            Me.cmbInterfaceType.SelectedIndex = 1
        Else
            Me.cmbInterfaceType.SelectedIndex = 0
        End If
    End Sub

    Friend Sub SavePortParameters()
        oldPortName = CStr(Me.cmbPort.SelectedItem)
        oldBitRate = CInt(Me.cmbBitRate.SelectedItem)
        oldHandshake = DirectCast(Me.cmbHandshaking.SelectedItem, Handshake)
        oldInterfaceType = (Me.cmbInterfaceType.SelectedIndex = 1)
        oldTxRxMonitor = Me.chkMonitor.Checked
        oldOpenComPortOnStartup = Me.chkOpenComPortOnStartup.Checked
    End Sub

    Friend Sub SaveControlParameters()
        oldErrorRep = Me.chkErrorRep.Checked
        oldNumOfErrors = Me.numErrEventLimit.Value
        oldSampleInterval = Me.txtSampleInterval.Text
        oldLogSampleInterval = Me.txtLogSampleInterval.Text
        oldRxTimeOut = Me.txtRxTimeOut.Text
        oldPIlogMask = Me.GetPIlogMask
        oldPIlogHeader = Me.CheckBox1.Checked
    End Sub

    ''' <summary>
    ''' True when the port choices differ from the last SavePortParameters snapshot.
    ''' </summary>
    Friend Function ParameterChanged() As Boolean
        Return CStr(Me.cmbPort.SelectedItem) <> oldPortName _
            OrElse CInt(Me.cmbBitRate.SelectedItem) <> oldBitRate _
            OrElse DirectCast(Me.cmbHandshaking.SelectedItem, Handshake) <> oldHandshake _
            OrElse (Me.cmbInterfaceType.SelectedIndex = 1) <> oldInterfaceType _
            OrElse Me.chkMonitor.Checked <> oldTxRxMonitor
    End Function

    ''' <summary>
    ''' True when the control parameters differ from the last SaveControlParameters snapshot.
    ''' </summary>
    Friend Function ControlParameterChanged() As Boolean
        Return Me.chkErrorRep.Checked <> oldErrorRep _
            OrElse Me.numErrEventLimit.Value <> oldNumOfErrors _
            OrElse Me.txtSampleInterval.Text <> oldSampleInterval _
            OrElse Me.txtLogSampleInterval.Text <> oldLogSampleInterval _
            OrElse Me.txtRxTimeOut.Text <> oldRxTimeOut _
            OrElse Me.GetPIlogMask <> oldPIlogMask
    End Function

    ''' <summary>
    ''' Bit n is set when CheckBox(n + 2) is checked, for bits 0 to 10. This is the inverse of
    ''' MainForm.UpdatePI_Mask.
    ''' </summary>
    Friend Function GetPIlogMask() As Integer
        Dim logMask As Integer = 0
        Dim i As Integer
        Dim boxes() As CheckBox = Me.PIlogCheckBoxes()

        For i = 0 To boxes.Length - 1
            If boxes(i).Checked Then
                logMask = logMask Or (1 << i)
            End If
        Next
        Return logMask
    End Function

    Private Function PIlogCheckBoxes() As CheckBox()
        Return New CheckBox() {Me.CheckBox2, Me.CheckBox3, Me.CheckBox4, Me.CheckBox5, Me.CheckBox6, Me.CheckBox7, _
                               Me.CheckBox8, Me.CheckBox9, Me.CheckBox10, Me.CheckBox11, Me.CheckBox12}
    End Function

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Dim pvSampleInt As Integer
        Dim logSampleInt As Integer
        Dim rxTimeOut As Integer

        If Not Integer.TryParse(Me.txtSampleInterval.Text.Trim, pvSampleInt) Then
            MessageBox.Show("PV sample interval must be a whole number of milliseconds.", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Me.txtSampleInterval.Focus()
            Exit Sub
        End If
        If Not Integer.TryParse(Me.txtLogSampleInterval.Text.Trim, logSampleInt) OrElse logSampleInt < 1 _
            OrElse logSampleInt > Integer.MaxValue \ 1000 Then
            ' MainForm multiplies it by 1000 into Timer.Interval.
            MessageBox.Show("PI log interval must be a whole number of seconds, at least 1.", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Me.txtLogSampleInterval.Focus()
            Exit Sub
        End If
        If Not Integer.TryParse(Me.txtRxTimeOut.Text.Trim, rxTimeOut) OrElse rxTimeOut < 1 Then
            MessageBox.Show("Rx time-out must be a whole number of milliseconds, at least 1.", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Me.txtRxTimeOut.Focus()
            Exit Sub
        End If

        ' MainForm's handlers compare with the snapshots and call SavePortParameters and
        ' SaveControlParameters themselves once they have applied a change.
        RaiseEvent UserInterfacePortSettings(CStr(Me.cmbPort.SelectedItem), CInt(Me.cmbBitRate.SelectedItem), _
                                             DirectCast(Me.cmbHandshaking.SelectedItem, Handshake), _
                                             Me.cmbInterfaceType.SelectedIndex = 1, Me.chkMonitor.Checked)
        RaiseEvent UserInterfaceControlSettings(Me.chkErrorRep.Checked, CInt(Me.numErrEventLimit.Value), pvSampleInt, _
                                                logSampleInt, rxTimeOut, Me.GetPIlogMask)
        RaiseEvent UserInterfaceData("DisplayCurrentSettings", "", Color.Black)

        ' MainForm reads these two straight from the dialog, so they are applied as they stand.
        oldOpenComPortOnStartup = Me.chkOpenComPortOnStartup.Checked
        oldPIlogHeader = Me.CheckBox1.Checked

        Me.DialogResult = DialogResult.OK
    End Sub

    ''' <summary>
    ''' Puts the controls back to the applied values, because MainForm's SavePreferences stores
    ''' whatever the dialog shows. A snapshot that was never taken is not restored.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Dim i As Integer
        Dim boxes() As CheckBox = Me.PIlogCheckBoxes()

        If oldPortName IsNot Nothing Then
            Me.SelectComPort(oldPortName)
            Me.SelectBitRate(oldBitRate)
            Me.SelectHandshaking(oldHandshake)
            Me.SelectInterfaceType(oldInterfaceType)
            Me.chkMonitor.Checked = oldTxRxMonitor
        End If
        Me.chkOpenComPortOnStartup.Checked = oldOpenComPortOnStartup

        If oldRxTimeOut IsNot Nothing Then
            Me.chkErrorRep.Checked = oldErrorRep
            Me.numErrEventLimit.Value = oldNumOfErrors
            Me.txtSampleInterval.Text = oldSampleInterval
            Me.txtLogSampleInterval.Text = oldLogSampleInterval
            Me.txtRxTimeOut.Text = oldRxTimeOut
            For i = 0 To boxes.Length - 1
                boxes(i).Checked = ((oldPIlogMask And (1 << i)) <> 0)
            Next
            Me.CheckBox1.Checked = oldPIlogHeader
        End If

        Me.DialogResult = DialogResult.Cancel
    End Sub

    ''' <summary>
    ''' Closing with the title bar's X is a Cancel too, so that SavePreferences stores no value
    ''' that was never applied (an emptied Rx time-out saved as 0 would stop the next start).
    ''' </summary>
    Private Sub PortSettingsDialog_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles Me.FormClosing
        If e.CloseReason = CloseReason.UserClosing AndAlso Me.DialogResult <> DialogResult.OK Then btnCancel_Click(sender, e)
    End Sub

    ' Mono keeps the last DialogResult on a dialog that is shown again, and runs Load on each showing.
    Private Sub PortSettingsDialog_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        Me.DialogResult = DialogResult.None
    End Sub

End Class
