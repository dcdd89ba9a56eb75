''' <summary>
''' Calibration form for the 11-point linearizer table. Row i maps to EE location 108-2*i for its
''' %F.S. point and 109-2*i for its frequency point, so row 0 uses 108/109 and row 10 uses 88/89.
''' </summary>
Public Class LTCalibration

    'Timer1 control the read from EE sequence during form loading

    Friend LTFormCompLoaded As Boolean = False
    ''' <summary>
    ''' These arrays have upper bound 11, so 12 slots, but only indices 0 to 10 are used here.
    ''' </summary>
    Friend labels(11) As Label
    Friend lblDescr(11) As Label
    Friend chkMask(11) As CheckBox
    Friend rdButton(11) As RadioButton
    Friend txtPFS(11) As TextBox
    Friend txtFreqVal(11) As TextBox
    Friend EELoaded As Boolean = False  'controlled by timer1
    Friend EEMemInd As Integer
    Friend EELoadActive As Boolean = False
    Friend PFS(11) As String
    Friend FValue(11) As String
    Friend ActiveTBIndex As Integer  'this is use to control KeyPress Action, it always indicate the textbox with focus

    'This subrutine controls "cancel" button; it stops the EE read sequence and hides
    'the form with no data save
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' Stopping the timer ends both the pending frequency reads and the flow polling. Ending the dialog
        ' keeps the instance and its control arrays.
        Timer1.Stop()
        Timer1.Enabled = False
        EELoadActive = False
        Me.DialogResult = DialogResult.Cancel
    End Sub

    'this subroutine is the main handler for radiobutton clicks; on click it will control the states of
    'all 11 radiobuttons within the form, enabling and highlighting the textboxes of the checked row
    'this will be the mechanism to change the active content in the form

    Friend Sub RadioButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim rdIndex As Byte

        For rdIndex = 0 To 10
            If rdButton(rdIndex).Checked Then
                ' The %F.S. box of the first and last rows is never enabled, so only their
                ' frequency can be edited.
                If (rdIndex <> 0 And rdIndex <> 10) Then txtPFS(rdIndex).Enabled = True
                txtPFS(rdIndex).BackColor = Color.Yellow
                txtFreqVal(rdIndex).Enabled = True
                txtFreqVal(rdIndex).BackColor = Color.Yellow
                ActiveTBIndex = rdIndex
            Else
                txtPFS(rdIndex).Enabled = False
                txtPFS(rdIndex).BackColor = Color.White
                txtFreqVal(rdIndex).Enabled = False
                txtFreqVal(rdIndex).BackColor = Color.White
            End If
        Next
    End Sub

    Friend Sub PFSTextBox_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        'this controls keystroke at percent full scale textbox entry
        Dim KeyData As Integer = Asc(e.KeyChar)
        Dim CommandString As String
        Dim MemLoc As Integer

        '8-> backspace
        '46->.
        If Not IsNumeric(Chr(KeyData)) And (Not KeyData = 8) And (Not KeyData = 46) Then
            ' Digits, backspace and '.' pass to the box unchanged. Enter sends the value. Every
            ' other key is swallowed by setting KeyData to 0.
            If KeyData = 13 Then
                ' Val reads only the leading number, so empty text counts as 0 and passes, and
                ' "12.5x" counts as 12.5.
                If Val(txtPFS(ActiveTBIndex).Text) >= 0 And Val(txtPFS(ActiveTBIndex).Text) <= 100 Then
                    ' Row 3 gives 102. Rows 0 to 10 always land in 88 to 108.
                    MemLoc = 108 - (ActiveTBIndex * 2)
                    If (MemLoc >= 88) And (MemLoc <= 108) Then
                        ' The device stores the point as a fraction of full scale: an entry of
                        ' 37.5 goes out as "mw,<loc>,0.375", and 100 goes out as "mw,108,1.0" for
                        ' row 0.
                        CommandString = "mw" + "," + MemLoc.ToString + "," + (Val(txtPFS(ActiveTBIndex).Text) / 100).ToString("#0.0#####", Globalization.CultureInfo.InvariantCulture)
                        ComPorts.SendComandToTxQueue(CommandString)
                    End If
                Else
                    MessageBox.Show("PFS Value is out of the range [0-100.0] %F.S.: " + txtPFS(ActiveTBIndex).Text + vbCrLf + _
                                    "Please correct settings and try again!")
                End If
            Else
                KeyData = 0
            End If
        End If
        If KeyData = 0 Then e.Handled = True
    End Sub

    Friend Sub FreqTextBox_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        'this controls keystroke at frequency value textbox entry
        Dim KeyData As Integer = Asc(e.KeyChar)
        Dim MemLoc As Integer
        Dim CommandString As String
        If Not IsNumeric(Chr(KeyData)) And (Not KeyData = 8) And (Not KeyData = 46) Then 'backspace & .
            If KeyData = 13 Then
                If ComPorts.IsPlainNumber(txtFreqVal(ActiveTBIndex).Text) AndAlso Val(txtFreqVal(ActiveTBIndex).Text) >= 0 And Val(txtFreqVal(ActiveTBIndex).Text) <= 5000 Then
                    ' Frequency points sit on the odd neighbour: row 3 gives 103.
                    MemLoc = 109 - (ActiveTBIndex * 2)
                    If (MemLoc >= 89) And (MemLoc <= 109) Then
                        ' The frequency text is sent as typed, without the /100 scaling used for
                        ' %F.S.
                        CommandString = "mw" + "," + MemLoc.ToString + "," + txtFreqVal(ActiveTBIndex).Text
                        ComPorts.SendComandToTxQueue(CommandString)
                    End If
                Else
                    MessageBox.Show("Frequency Value is out of the range [0-5000.0] Hz: " + txtFreqVal(ActiveTBIndex).Text + vbCrLf + _
                                    "Please correct settings and try again!")
                End If
            Else
                KeyData = 0
            End If
        End If
        If KeyData = 0 Then e.Handled = True
    End Sub

    Private Sub LTCalibration_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'if this is the first time called do all the init work
        If Not LTFormCompLoaded Then InitializeUserControls()
        EELoaded = False
        EELoadActive = True
        Call GetLinTable()

        ' The count check stops the list from being filled twice.
        If cmbVolUnits.Items.Count = 0 Then
            ' Entries are padded to 8 characters, and the device value is compared against this
            ' padded text.
            cmbVolUnits.Items.AddRange(New String() {"%FS     ", "litr/sec", "litr/min", "litr/hr ", "litr/day", "m^3/sec ", "m^3/min ", _
                                                    "m^3/hr  ", "m^3/day ", "f^3/sec ", "f^3/min ", "f^3/hr  ", "f^3/day ", "gal/sec ", _
                                                    "gal/min ", "gal/hr  ", "gal/day ", "Igal/sec", "Igal/min", "Igal/hr ", "Igal/day", _
                                                    "MilL/sec", "MilL/min", "MilL/hr ", "MilL/day", "bbl/sec ", "bbl/min ", "bbl/hr  ", _
                                                    "bbl/day ", _
                                                    "VolUser "})
        End If
        If Len(ComPorts.allGiDevices(MainForm.CurDevInd).VolFlowUnits) > 0 Then
            cmbVolUnits.SelectedItem = ComPorts.allGiDevices(MainForm.CurDevInd).VolFlowUnits
            lblEU.Text = cmbVolUnits.SelectedItem.ToString
        Else
            ' With no stored units, this selection differs from the empty device value, so
            ' SelectedIndexChanged sends "u,v,%FS".
            cmbVolUnits.SelectedItem = "%FS     "
            lblEU.Text = "%FS     "
        End If
        If cmbVolUnitsConditions.Items.Count = 0 Then
            cmbVolUnitsConditions.Items.AddRange(New String() {"S", "A", "N"})
        End If

        If Len(ComPorts.allGiDevices(MainForm.CurDevInd).FlowUnitsConditions) > 0 Then
            cmbVolUnitsConditions.SelectedItem = ComPorts.allGiDevices(MainForm.CurDevInd).FlowUnitsConditions
        Else
            ' Likewise sends "fc,S" when no condition is stored.
            cmbVolUnitsConditions.SelectedItem = "S"
        End If
    End Sub

    ''' <summary>
    ''' Builds the eleven table rows in TableLayoutPanel1 under the headers: the row's radio
    ''' button, its %F.S. and frequency boxes (disabled until the row is chosen) and its EE
    ''' index (the %F.S. location; the frequency is at the next one), and attaches the row
    ''' handlers. Sets LTFormCompLoaded, so this runs once.
    ''' </summary>
    Private Sub InitializeUserControls()
        For i As Integer = 0 To 10
            rdButton(i) = New RadioButton
            rdButton(i).Size = New Size(20, 20)
            AddHandler rdButton(i).Click, AddressOf RadioButton_Click
            TableLayoutPanel1.Controls.Add(rdButton(i), 0, i)

            txtPFS(i) = New TextBox
            txtPFS(i).Size = New Size(70, 20)
            txtPFS(i).BackColor = Color.White
            txtPFS(i).Enabled = False
            AddHandler txtPFS(i).KeyPress, AddressOf PFSTextBox_KeyPress
            TableLayoutPanel1.Controls.Add(txtPFS(i), 1, i)

            txtFreqVal(i) = New TextBox
            txtFreqVal(i).Size = New Size(130, 20)
            txtFreqVal(i).BackColor = Color.White
            txtFreqVal(i).Enabled = False
            AddHandler txtFreqVal(i).KeyPress, AddressOf FreqTextBox_KeyPress
            TableLayoutPanel1.Controls.Add(txtFreqVal(i), 2, i)

            labels(i) = New Label
            labels(i).Size = New Size(50, 20)
            labels(i).TextAlign = ContentAlignment.MiddleLeft
            labels(i).Text = (108 - 2 * i).ToString
            TableLayoutPanel1.Controls.Add(labels(i), 3, i)
        Next
        LTFormCompLoaded = True
    End Sub

    Friend Function GetLinTable() As Integer
        'this initiates the EE read transactions;
        'the sequence will query successive EE location mr,EEMemind;
        'the end of sequence is controlled by timer1

        Dim index As Byte
        Dim MemLoc As Integer

        GetLinTable = 0 'default return value

        ' %F.S. locations 108 down to 88 are read here. Frequency locations 109 down to 89 follow
        ' on the first timer tick.
        MemLoc = 108
        'set up progress bar
        ProgressBar1.Visible = True
        ProgressBar1.Minimum = 1
        ' 22 steps cover 11 %F.S. reads plus 11 frequency reads.
        ProgressBar1.Maximum = 22
        ProgressBar1.Value = 1
        ProgressBar1.Step = 1

        lblEU.Text = ComPorts.allGiDevices(MainForm.CurDevInd).VolFlowUnits

        'reads the EE memory; coded on 2 effective byte
        For index = 0 To 10
            ComPorts.SendComandToTxQueue("mr," + MemLoc.ToString)
            MemLoc = MemLoc - 2
        Next index

        EEMemInd = 109
        Timer1.Interval = 1500
        Timer1.Start()

    End Function

    'this subroutine controls the EE loading steps during form load
    'on the first tick it queries the frequency value EE locations, afterwards it polls
    'the device and shows the current flow rate
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        If Not EELoaded Then
            Timer1.Stop()
            Dim index As Byte
            For index = 0 To 10
                ComPorts.SendComandToTxQueue("mr," + EEMemInd.ToString)
                EEMemInd = EEMemInd - 2
            Next index
            EELoaded = True
            ' After the table reads, the timer becomes a 1 s poll that queues "pi" and then shows
            ' the VolFlow value held at that moment.
            Timer1.Interval = 1000
            Timer1.Start()
        Else
            Timer1.Stop()
            ComPorts.SendComandToTxQueue("pi")
            TextBox1.Text = ComPorts.allPiDevices(MainForm.CurDevInd).VolFlow
            Timer1.Start()
        End If
    End Sub


    Private Sub cmbVolUnits_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbVolUnits.SelectedIndexChanged
        Dim loc As Integer
        Dim Delimiter As String = " "


        If cmbVolUnits.SelectedIndex < 0 Then Exit Sub
        ' Exit when the selection matches the stored units, so the selection made in Load sends
        ' nothing.
        If cmbVolUnits.SelectedItem.ToString = ComPorts.allGiDevices(MainForm.CurDevInd).VolFlowUnits Then Exit Sub

        ' The text before the first space is sent, so "litr/hr " gives "u,v,litr/hr". Full
        ' 8-character entries like "Igal/sec" have no space and go out whole.
        loc = InStr(cmbVolUnits.SelectedItem.ToString, Delimiter)
        If loc > 0 Then
            Dim ResultString As String = Strings.Left(cmbVolUnits.SelectedItem.ToString, loc - 1)
            ComPorts.SendComandToTxQueue("u,v," + ResultString)
            lblEU.Text = ResultString
        Else
            ComPorts.SendComandToTxQueue("u,v," + cmbVolUnits.SelectedItem.ToString)
            lblEU.Text = cmbVolUnits.SelectedItem.ToString
        End If
    End Sub

    Private Sub cmbVolUnitsConditions_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbVolUnitsConditions.SelectedIndexChanged
        If cmbVolUnitsConditions.SelectedIndex < 0 Then Exit Sub
        If cmbVolUnitsConditions.SelectedItem.ToString = ComPorts.allGiDevices(MainForm.CurDevInd).FlowUnitsConditions Then Exit Sub
        ComPorts.SendComandToTxQueue("fc," + cmbVolUnitsConditions.SelectedItem.ToString)    'update curdev var FlowUnitsConditions
    End Sub

    ''' <summary>
    ''' This fires on both check and uncheck, and checking RadioButton2 unchecks this one, so each
    ''' switch sends exactly one command.
    ''' </summary>
    Private Sub RadioButton1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton1.CheckedChanged
        Dim LinMode As String
        If RadioButton1.Checked = True Then
            LinMode = "E"
        Else
            LinMode = "D"
        End If
        'send the command to the device; the command will update variable LinEn when device will reply
        ComPorts.SendComandToTxQueue("pw,l," + LinMode)
    End Sub

End Class
