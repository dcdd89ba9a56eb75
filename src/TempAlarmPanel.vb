' Shows and edits the current device's temperature alarm settings, sending them as text commands
' through the ComPorts transmit queue. On load the form sets up its controls, then queues a "ta,s"
' request and marks setup complete; the reset button queues the same request. The execute button
' validates both limits, then compares each form value with the stored value in
' ComPorts.allGiDevices at MainForm.CurDevInd and queues a "ta,..." command only for settings that
' differ. A shared accessor keeps one form object that is reused.
Imports System.Collections.ObjectModel

Public Class TempAlarmPanel

    ''To ensure only a single instance of the class
    Public Shared panelInstance As TempAlarmPanel

    Private searchResults As ReadOnlyCollection(Of String)

    Private directory As String

    Private recurse As Boolean

    Private wildCards As String()

#Region "To create and maintain one instance of this form anytime"

    ''Shared method to see whether this form has been instantiated or not.
    Public Shared Function GetInstance() As TempAlarmPanel

        ' The form is created on the first call only, and every later call returns the same
        ' object.
        If (panelInstance Is Nothing) Then
            panelInstance = New TempAlarmPanel()
        End If
        Return panelInstance

    End Function

#End Region

    Friend SetUpCompleted As Boolean = False

#Region "On form load stuff"

    Private Sub TempAlarmPanel_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load


        ' Layout is suspended while the group text, button and label change, then resumed and
        ' redrawn before the settings request is queued.
        Call Me.SuspendLayout()

        Me.GroupBox2.Text = "Temperature Alarm"
        Me.ExececuteMethodButton.Visible = True


        Call InitializeUserControls()

        Call Me.ResumeLayout()
        Call Me.Update()

        ' SetUpCompleted turns True once the request has been queued, not when a reply arrives.
        Call UpdateParameters()
        SetUpCompleted = True

    End Sub

#End Region

#Region "Initialize Controls"

    Private Sub InitializeUserControls()


        Me.MethodNameLabel.Text = ""
        Me.MethodNameLabel.Visible = False


    End Sub

#End Region

#Region "Send Comand To Tx Queue"

    Private Sub UpdateParameters()

        Call ComPorts.SendComandToTxQueue("ta,s")

    End Sub

#End Region

    'Key filter for the high limit text box:
    Private Sub txtAlarmHTL_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtAlarmHTL.KeyPress


        Dim keyascii As Integer = Asc(e.KeyChar)
        ' Only digits, backspace (8), minus (45) and period (46) get through; any other key sets
        ' keyascii to 0, so e.Handled drops it. Order is not checked, so text like "1-2" can be
        ' typed, which Val later reads as 1.
        If Not IsNumeric(Chr(keyascii)) And (keyascii <> 8) And (keyascii <> 45) And (keyascii <> 46) Then
            keyascii = 0
        End If
        If (keyascii = 0) Then e.Handled = True
    End Sub

    'Key filter for the low limit text box:
    Private Sub txtAlarmLTL_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtAlarmLTL.KeyPress


        Dim keyascii As Integer = Asc(e.KeyChar)
        ' Same filter as the high limit box.
        If Not IsNumeric(Chr(keyascii)) And (keyascii <> 8) And (keyascii <> 45) And (keyascii <> 46) Then
            keyascii = 0
        End If
        If (keyascii = 0) Then e.Handled = True
    End Sub

    Private Sub ExececuteMethodButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExececuteMethodButton.Click

        Dim CommandToSend As String
        Dim TempAlarmModeCmd As String

        ' If a limit fails, nothing is queued, and CheckLimits has already shown the message.
        If CheckLimits(txtAlarmHTL.Text, txtAlarmLTL.Text) Then

            ' Val compares the values as numbers, so "25" against a stored "25.0" counts as equal
            ' and sends no command.
            If Val(txtAlarmHTL.Text) <> Val(ComPorts.allGiDevices(MainForm.CurDevInd).HighTempAlarmLimit) Then
                CommandToSend = "ta,h," + txtAlarmHTL.Text
                Call ComPorts.SendComandToTxQueue(CommandToSend)
            End If

            If Val(txtAlarmLTL.Text) <> Val(ComPorts.allGiDevices(MainForm.CurDevInd).LowTempAlarmLimit) Then
                CommandToSend = "ta,l," + txtAlarmLTL.Text
                Call ComPorts.SendComandToTxQueue(CommandToSend)
            End If

            ' A checked RadioButton1 means "E", otherwise "D". This command has no letter
            ' subfield, for example "ta,E".
            If (Me.RadioButton1.Checked = True) Then
                TempAlarmModeCmd = "E"
            Else
                TempAlarmModeCmd = "D"
            End If

            If ComPorts.allGiDevices(MainForm.CurDevInd).TempAlarmMode <> TempAlarmModeCmd Then
                CommandToSend = "ta," + TempAlarmModeCmd
                Call ComPorts.SendComandToTxQueue(CommandToSend)
            End If


            ' The Decimal value is joined with &, so a delay of 5 is sent as "ta,a,5".
            If Me.NumericUpDown1.Value <> Val(ComPorts.allGiDevices(MainForm.CurDevInd).TempAlarmDelay) Then
                CommandToSend = "ta,a," & Me.NumericUpDown1.Value
                Call ComPorts.SendComandToTxQueue(CommandToSend)
            End If

            ' The latch is compared as a Boolean but sent as "1" or "0". TempAlarmModeCmd is
            ' reused to hold that digit.
            If (Me.CheckBox3.Checked <> ComPorts.allGiDevices(MainForm.CurDevInd).TempAlarmLatch) Then
                If (Me.CheckBox3.Checked = True) Then
                    TempAlarmModeCmd = "1"
                Else
                    TempAlarmModeCmd = "0"
                End If
                CommandToSend = "ta,b," + TempAlarmModeCmd
                Call ComPorts.SendComandToTxQueue(CommandToSend)
            End If

        End If

    End Sub

    ''' <summary>
    ''' This only queues a new settings request and does not touch the fields.
    ''' </summary>
    Private Sub ResetValuesButton_Click(sender As System.Object, e As System.EventArgs) Handles ResetValuesButton.Click
        Call UpdateParameters()
    End Sub

    ''' <summary>
    ''' The checks run in order: above 260, below -20.1, then low not below high. The first one that
    ''' fails shows a message and returns False. For example, high 300 fails the first check, and
    ''' high 30 with low 30 passes the range checks but fails the order check. Empty text reads as
    ''' 0.
    ''' </summary>
    Private Function CheckLimits(HiLimit As String, LowLimit As String) As Boolean
        Dim bRes As Boolean
        Dim dHiLimit As Double
        Dim dLowLimit As Double

        bRes = True

        dHiLimit = Val(HiLimit)
        dLowLimit = Val(LowLimit)

        If dHiLimit > 260 Or dLowLimit > 260 Then
            MessageBox.Show("Temperature Alarm Limits Values more than 260 deg C: " & HiLimit & "   " & LowLimit & vbCrLf & _
                             "Please correct settings and try again!")
            bRes = False
            Return bRes
        End If

        If dHiLimit < -20.1 Or dLowLimit < -20.1 Then
            MessageBox.Show("Temperature Alarm Limits Values less than -20.1 deg C: " & HiLimit & "   " & LowLimit & vbCrLf & _
                              "Please correct settings and try again!")
            bRes = False
            Return bRes
        End If

        If dLowLimit >= dHiLimit Then
            MessageBox.Show("Value of the High Alarm Limit has to be more than Values of the Low Alarm Limit: " & HiLimit & "   " & LowLimit & vbCrLf & _
                              "Please correct settings and try again!")
            bRes = False
            Return bRes
        End If

        Return bRes
    End Function

End Class
