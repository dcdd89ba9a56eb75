''' <summary>
''' Builds an 18-row table of numbered labels, descriptions, text boxes and unit labels on first
''' load. Then, on every load, it queues fifteen read commands through SendComandToTxQueue, using
''' MainForm's progress bar and queue timer. The upload button runs a 19-step state machine on
''' Timer1 instead. It sends one write command per 200 ms tick, built from the text boxes, advances
''' this form's own bar, and ends the dialog when done. Three date buttons fill the calibration and
''' due-date boxes with today and today plus 6, 12 or 24 months. ReadyToReadEE is raised on load and
''' lowered whenever the dialog ends.
''' </summary>
Public Class EditConfig

    ''' <summary>
    ''' Set once the dynamic controls exist. Load checks it so that a second Load on the same
    ''' instance does not add a second set of controls to TableLayoutPanel1.
    ''' </summary>
    Friend FormCompLoaded As Boolean = False

    ''' <summary>
    ''' Column 0 of the table. Each array has upper bound 19, giving 20 slots, but Load fills only
    ''' indices 0 to 17, so slots 18 and 19 stay Nothing.
    ''' </summary>
    Dim labels(19) As Label
    ''' <summary>
    ''' Column 1: the description text for each row, at the same index as that row's number label.
    ''' </summary>
    Dim lblDescr(19) As Label
    ''' <summary>
    ''' Column 2, and the only column whose contents are used afterwards. Timer1_Tick reads these
    ''' boxes by index to build write commands, and the date buttons write into indices 15 and 16.
    ''' Declared Friend, so other code in the assembly can reach them.
    ''' </summary>
    Friend txtBoxes(19) As TextBox
    ''' <summary>
    ''' Column 3: unit text beside each box, with empty text where a row has no unit.
    ''' </summary>
    Dim Ulabels(19) As Label

    ''' <summary>
    ''' Raised at the end of every Load and lowered by the Cancel button and after a finished
    ''' upload; this form only writes it, never reads it.
    ''' </summary>
    Friend ReadyToReadEE As Boolean = False

    ''' <summary>
    ''' Index of the next write step in Timer1_Tick. Button2 resets it to 0, and the ticks stop
    ''' sending once it reaches 19.
    ''' </summary>
    Friend StateCounter As Integer = 0

    ''' <summary>
    ''' Creates the table controls once, then starts a fresh read of the parameters every time it
    ''' runs.
    ''' </summary>
    Private Sub EditConfig_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        '' Adjust the progress bar 
        ProgressBar1.Visible = False


        '' =====================================================================================================
        If Not FormCompLoaded Then

            ' Row i sits at table row i: column 0 gets labels(i), column 1 lblDescr(i), column 2
            ' txtBoxes(i) and column 3 Ulabels(i). Keep this index alignment when adding a row,
            ' because Timer1_Tick picks boxes by array index, not by position in the panel. Labels
            ' given no Size keep the default Label size.
            labels(0) = New Label
            labels(0).Size = New Size(30, 20)
            labels(0).TextAlign = ContentAlignment.MiddleLeft
            labels(0).Text = "1"
            TableLayoutPanel1.Controls.Add(labels(0), 0, 0)


            labels(1) = New Label
            labels(1).Size = New Size(30, 20)
            labels(1).TextAlign = ContentAlignment.MiddleLeft
            labels(1).Text = "2"
            TableLayoutPanel1.Controls.Add(labels(1), 0, 1)

            labels(2) = New Label
            labels(2).Size = New Size(30, 20)
            labels(2).TextAlign = ContentAlignment.MiddleLeft
            labels(2).Text = "8"
            TableLayoutPanel1.Controls.Add(labels(2), 0, 2)

            labels(3) = New Label
            labels(3).Size = New Size(30, 20)
            labels(3).TextAlign = ContentAlignment.MiddleLeft
            labels(3).Text = "134"
            TableLayoutPanel1.Controls.Add(labels(3), 0, 3)

            labels(4) = New Label
            labels(4).TextAlign = ContentAlignment.MiddleLeft
            labels(4).Text = "135"
            TableLayoutPanel1.Controls.Add(labels(4), 0, 4)

            labels(5) = New Label
            labels(5).TextAlign = ContentAlignment.MiddleLeft
            labels(5).Text = "136"
            TableLayoutPanel1.Controls.Add(labels(5), 0, 5)

            labels(6) = New Label
            labels(6).TextAlign = ContentAlignment.MiddleLeft
            labels(6).Text = "177"
            TableLayoutPanel1.Controls.Add(labels(6), 0, 6)

            labels(7) = New Label
            labels(7).TextAlign = ContentAlignment.MiddleLeft
            labels(7).Text = "180"
            TableLayoutPanel1.Controls.Add(labels(7), 0, 7)

            labels(8) = New Label
            labels(8).TextAlign = ContentAlignment.MiddleLeft
            labels(8).Text = "141"
            TableLayoutPanel1.Controls.Add(labels(8), 0, 8)

            labels(9) = New Label
            labels(9).Size = New Size(30, 20)
            labels(9).TextAlign = ContentAlignment.MiddleLeft
            labels(9).Text = "139"
            TableLayoutPanel1.Controls.Add(labels(9), 0, 9)

            labels(10) = New Label
            labels(10).Size = New Size(30, 20)
            labels(10).TextAlign = ContentAlignment.MiddleLeft
            labels(10).Text = "140"
            TableLayoutPanel1.Controls.Add(labels(10), 0, 10)

            labels(11) = New Label
            labels(11).TextAlign = ContentAlignment.MiddleLeft
            labels(11).Text = "178"
            TableLayoutPanel1.Controls.Add(labels(11), 0, 11)

            labels(12) = New Label
            labels(12).TextAlign = ContentAlignment.MiddleLeft
            labels(12).Text = "179"
            TableLayoutPanel1.Controls.Add(labels(12), 0, 12)

            labels(13) = New Label
            labels(13).TextAlign = ContentAlignment.MiddleLeft
            labels(13).Text = "142"
            TableLayoutPanel1.Controls.Add(labels(13), 0, 13)

            labels(14) = New Label
            labels(14).TextAlign = ContentAlignment.MiddleLeft
            labels(14).Text = "143"
            TableLayoutPanel1.Controls.Add(labels(14), 0, 14)

            labels(15) = New Label
            labels(15).TextAlign = ContentAlignment.MiddleLeft
            labels(15).Text = "144"
            TableLayoutPanel1.Controls.Add(labels(15), 0, 15)

            labels(16) = New Label
            labels(16).TextAlign = ContentAlignment.MiddleLeft
            labels(16).Text = "145"
            TableLayoutPanel1.Controls.Add(labels(16), 0, 16)

            labels(17) = New Label
            labels(17).TextAlign = ContentAlignment.MiddleLeft
            labels(17).Text = "146"
            TableLayoutPanel1.Controls.Add(labels(17), 0, 17)

            '' =====================================================================================================
            lblDescr(0) = New Label
            ' Each description shares the row index of the number label in column 0 of the same
            ' row.
            lblDescr(0).TextAlign = ContentAlignment.MiddleLeft
            lblDescr(0).Text = "Seria Number"
            TableLayoutPanel1.Controls.Add(lblDescr(0), 1, 0)

            lblDescr(1) = New Label
            lblDescr(1).TextAlign = ContentAlignment.MiddleLeft
            lblDescr(1).Text = "Part Number"
            TableLayoutPanel1.Controls.Add(lblDescr(1), 1, 1)

            lblDescr(2) = New Label
            lblDescr(2).TextAlign = ContentAlignment.MiddleLeft
            lblDescr(2).Text = "Manufacture Info"
            TableLayoutPanel1.Controls.Add(lblDescr(2), 1, 2)

            lblDescr(3) = New Label
            lblDescr(3).Size = New Size(130, 20)
            lblDescr(3).TextAlign = ContentAlignment.MiddleLeft
            lblDescr(3).Text = "Meter Size or Pipe ID"
            TableLayoutPanel1.Controls.Add(lblDescr(3), 1, 3)

            lblDescr(4) = New Label
            lblDescr(4).Size = New Size(130, 20)
            lblDescr(4).TextAlign = ContentAlignment.MiddleLeft
            lblDescr(4).Text = "Meter Full Scale Range"
            TableLayoutPanel1.Controls.Add(lblDescr(4), 1, 4)

            lblDescr(5) = New Label
            lblDescr(5).TextAlign = ContentAlignment.MiddleLeft
            lblDescr(5).Text = "Meter K-Factor"
            TableLayoutPanel1.Controls.Add(lblDescr(5), 1, 5)

            lblDescr(6) = New Label
            lblDescr(6).Size = New Size(130, 20)
            lblDescr(6).TextAlign = ContentAlignment.MiddleLeft
            lblDescr(6).Text = "Fluid Density @ STD"
            TableLayoutPanel1.Controls.Add(lblDescr(6), 1, 6)

            lblDescr(7) = New Label
            lblDescr(7).Size = New Size(130, 20)
            lblDescr(7).TextAlign = ContentAlignment.MiddleLeft
            lblDescr(7).Text = "Customer's Flowing Fluid"
            TableLayoutPanel1.Controls.Add(lblDescr(7), 1, 7)

            lblDescr(8) = New Label
            lblDescr(8).Size = New Size(130, 20)
            lblDescr(8).TextAlign = ContentAlignment.MiddleLeft
            lblDescr(8).Text = "Other Fluid Name"
            TableLayoutPanel1.Controls.Add(lblDescr(8), 1, 8)

            lblDescr(9) = New Label
            lblDescr(9).Size = New Size(130, 20)
            lblDescr(9).TextAlign = ContentAlignment.MiddleLeft
            lblDescr(9).Text = "Low Cut Of Frequency"
            TableLayoutPanel1.Controls.Add(lblDescr(9), 1, 9)

            lblDescr(10) = New Label
            lblDescr(10).Size = New Size(130, 20)
            lblDescr(10).TextAlign = ContentAlignment.MiddleLeft
            lblDescr(10).Text = "High Cut Of Frequency"
            TableLayoutPanel1.Controls.Add(lblDescr(10), 1, 10)

            lblDescr(11) = New Label
            lblDescr(11).Size = New Size(130, 20)
            lblDescr(11).TextAlign = ContentAlignment.MiddleLeft
            lblDescr(11).Text = "Customer's Flowing Temp."
            TableLayoutPanel1.Controls.Add(lblDescr(11), 1, 11)

            lblDescr(12) = New Label
            lblDescr(12).Size = New Size(130, 20)
            lblDescr(12).TextAlign = ContentAlignment.MiddleLeft
            lblDescr(12).Text = "Customer's Flowing Press."
            TableLayoutPanel1.Controls.Add(lblDescr(12), 1, 12)

            lblDescr(13) = New Label
            lblDescr(13).Size = New Size(130, 20)
            lblDescr(13).TextAlign = ContentAlignment.MiddleLeft
            lblDescr(13).Text = "Calibrated By"
            TableLayoutPanel1.Controls.Add(lblDescr(13), 1, 13)

            lblDescr(14) = New Label
            lblDescr(14).Size = New Size(130, 20)
            lblDescr(14).TextAlign = ContentAlignment.MiddleLeft
            lblDescr(14).Text = "Calibrated At"
            TableLayoutPanel1.Controls.Add(lblDescr(14), 1, 14)

            lblDescr(15) = New Label
            lblDescr(15).Size = New Size(130, 20)
            lblDescr(15).TextAlign = ContentAlignment.MiddleLeft
            lblDescr(15).Text = "Calibration Date"
            TableLayoutPanel1.Controls.Add(lblDescr(15), 1, 15)

            lblDescr(16) = New Label
            lblDescr(16).Size = New Size(130, 20)
            lblDescr(16).TextAlign = ContentAlignment.MiddleLeft
            lblDescr(16).Text = "Calibration Due Date"
            TableLayoutPanel1.Controls.Add(lblDescr(16), 1, 16)

            lblDescr(17) = New Label
            lblDescr(17).Size = New Size(130, 20)
            lblDescr(17).TextAlign = ContentAlignment.MiddleLeft
            lblDescr(17).Text = "User Tag Name"
            TableLayoutPanel1.Controls.Add(lblDescr(17), 1, 17)

            '' =====================================================================================================
            txtBoxes(0) = New TextBox
            ' Boxes 0 to 2 are disabled, so the user cannot edit them, yet steps 2 to 4 of the
            ' upload still send their text.
            txtBoxes(0).BackColor = Color.White
            txtBoxes(0).Size = New Size(130, 20)
            txtBoxes(0).Text = ""
            txtBoxes(0).Enabled = False
            TableLayoutPanel1.Controls.Add(txtBoxes(0), 2, 0)

            txtBoxes(1) = New TextBox
            txtBoxes(1).BackColor = Color.White
            txtBoxes(1).Size = New Size(130, 20)
            txtBoxes(1).Text = ""
            txtBoxes(1).Enabled = False
            TableLayoutPanel1.Controls.Add(txtBoxes(1), 2, 1)

            txtBoxes(2) = New TextBox
            txtBoxes(2).BackColor = Color.White
            txtBoxes(2).Size = New Size(130, 20)
            txtBoxes(2).Text = ""
            txtBoxes(2).Enabled = False
            TableLayoutPanel1.Controls.Add(txtBoxes(2), 2, 2)

            txtBoxes(3) = New TextBox
            txtBoxes(3).BackColor = Color.White
            txtBoxes(3).Size = New Size(75, 20)
            txtBoxes(3).Text = ""
            TableLayoutPanel1.Controls.Add(txtBoxes(3), 2, 3)

            txtBoxes(4) = New TextBox
            txtBoxes(4).BackColor = Color.White
            txtBoxes(4).Size = New Size(75, 20)
            txtBoxes(4).Text = ""
            TableLayoutPanel1.Controls.Add(txtBoxes(4), 2, 4)

            txtBoxes(5) = New TextBox
            txtBoxes(5).BackColor = Color.White
            txtBoxes(5).Size = New Size(75, 20)
            txtBoxes(5).Text = ""
            TableLayoutPanel1.Controls.Add(txtBoxes(5), 2, 5)

            txtBoxes(6) = New TextBox
            txtBoxes(6).BackColor = Color.White
            txtBoxes(6).Size = New Size(75, 20)
            txtBoxes(6).Text = ""
            TableLayoutPanel1.Controls.Add(txtBoxes(6), 2, 6)

            txtBoxes(7) = New TextBox
            txtBoxes(7).BackColor = Color.White
            txtBoxes(7).Size = New Size(75, 20)
            ' Unlike boxes 0 to 2, this one is read-only rather than disabled. No step of
            ' Timer1_Tick sends its text.
            txtBoxes(7).ReadOnly = True
            txtBoxes(7).Text = ""
            TableLayoutPanel1.Controls.Add(txtBoxes(7), 2, 7)

            txtBoxes(8) = New TextBox
            txtBoxes(8).BackColor = Color.White
            txtBoxes(8).Size = New Size(130, 20)
            txtBoxes(8).Text = ""
            TableLayoutPanel1.Controls.Add(txtBoxes(8), 2, 8)

            txtBoxes(9) = New TextBox
            txtBoxes(9).BackColor = Color.White
            txtBoxes(9).Size = New Size(75, 20)
            txtBoxes(9).Text = ""
            TableLayoutPanel1.Controls.Add(txtBoxes(9), 2, 9)

            txtBoxes(10) = New TextBox
            txtBoxes(10).BackColor = Color.White
            txtBoxes(10).Size = New Size(75, 20)
            txtBoxes(10).Text = ""
            TableLayoutPanel1.Controls.Add(txtBoxes(10), 2, 10)

            txtBoxes(11) = New TextBox
            txtBoxes(11).BackColor = Color.White
            txtBoxes(11).Size = New Size(75, 20)
            txtBoxes(11).Text = ""
            TableLayoutPanel1.Controls.Add(txtBoxes(11), 2, 11)

            txtBoxes(12) = New TextBox
            txtBoxes(12).BackColor = Color.White
            txtBoxes(12).Size = New Size(75, 20)
            txtBoxes(12).Text = ""
            TableLayoutPanel1.Controls.Add(txtBoxes(12), 2, 12)

            txtBoxes(13) = New TextBox
            txtBoxes(13).BackColor = Color.White
            txtBoxes(13).Size = New Size(130, 20)
            txtBoxes(13).Text = ""
            TableLayoutPanel1.Controls.Add(txtBoxes(13), 2, 13)

            txtBoxes(14) = New TextBox
            txtBoxes(14).BackColor = Color.White
            txtBoxes(14).Size = New Size(130, 20)
            txtBoxes(14).Text = ""
            TableLayoutPanel1.Controls.Add(txtBoxes(14), 2, 14)

            txtBoxes(15) = New TextBox
            txtBoxes(15).BackColor = Color.White
            txtBoxes(15).Size = New Size(75, 20)
            txtBoxes(15).Text = ""
            TableLayoutPanel1.Controls.Add(txtBoxes(15), 2, 15)

            txtBoxes(16) = New TextBox
            txtBoxes(16).BackColor = Color.White
            txtBoxes(16).Size = New Size(75, 20)
            txtBoxes(16).Text = ""
            TableLayoutPanel1.Controls.Add(txtBoxes(16), 2, 16)

            txtBoxes(17) = New TextBox
            txtBoxes(17).BackColor = Color.White
            txtBoxes(17).Size = New Size(130, 20)
            txtBoxes(17).Text = ""
            TableLayoutPanel1.Controls.Add(txtBoxes(17), 2, 17)


            '' =====================================================================================================
            Ulabels(0) = New Label
            ' Unit labels only describe the boxes; nothing here converts typed values or checks
            ' them against these units.
            Ulabels(0).Size = New Size(30, 20)
            Ulabels(0).TextAlign = ContentAlignment.MiddleLeft
            Ulabels(0).Text = ""
            TableLayoutPanel1.Controls.Add(Ulabels(0), 3, 0)

            Ulabels(1) = New Label
            Ulabels(1).Size = New Size(30, 20)
            Ulabels(1).TextAlign = ContentAlignment.MiddleLeft
            Ulabels(1).Text = ""
            TableLayoutPanel1.Controls.Add(Ulabels(1), 3, 1)

            Ulabels(2) = New Label
            Ulabels(2).Size = New Size(30, 20)
            Ulabels(2).TextAlign = ContentAlignment.MiddleLeft
            Ulabels(2).Text = ""
            TableLayoutPanel1.Controls.Add(Ulabels(2), 3, 2)

            Ulabels(3) = New Label
            Ulabels(3).Size = New Size(30, 20)
            Ulabels(3).TextAlign = ContentAlignment.MiddleLeft
            Ulabels(3).Text = "inches"
            TableLayoutPanel1.Controls.Add(Ulabels(3), 3, 3)

            Ulabels(4) = New Label
            Ulabels(4).TextAlign = ContentAlignment.MiddleLeft
            Ulabels(4).Text = "litr/min"
            TableLayoutPanel1.Controls.Add(Ulabels(4), 3, 4)

            Ulabels(5) = New Label
            Ulabels(5).TextAlign = ContentAlignment.MiddleLeft
            Ulabels(5).Text = ""
            TableLayoutPanel1.Controls.Add(Ulabels(5), 3, 5)

            Ulabels(6) = New Label
            Ulabels(6).TextAlign = ContentAlignment.MiddleLeft
            Ulabels(6).Text = "g/cm^3"
            TableLayoutPanel1.Controls.Add(Ulabels(6), 3, 6)

            Ulabels(7) = New Label
            Ulabels(7).TextAlign = ContentAlignment.MiddleLeft
            Ulabels(7).Text = ""
            TableLayoutPanel1.Controls.Add(Ulabels(7), 3, 7)

            Ulabels(8) = New Label
            Ulabels(8).TextAlign = ContentAlignment.MiddleLeft
            Ulabels(8).Text = ""
            TableLayoutPanel1.Controls.Add(Ulabels(8), 3, 8)

            Ulabels(9) = New Label
            Ulabels(9).Size = New Size(30, 20)
            Ulabels(9).TextAlign = ContentAlignment.MiddleLeft
            Ulabels(9).Text = "Hz"
            TableLayoutPanel1.Controls.Add(Ulabels(9), 3, 9)

            Ulabels(10) = New Label
            Ulabels(10).Size = New Size(30, 20)
            Ulabels(10).TextAlign = ContentAlignment.MiddleLeft
            Ulabels(10).Text = "Hz"
            TableLayoutPanel1.Controls.Add(Ulabels(10), 3, 10)

            Ulabels(11) = New Label
            Ulabels(11).TextAlign = ContentAlignment.MiddleLeft
            Ulabels(11).Text = "deg. F"
            TableLayoutPanel1.Controls.Add(Ulabels(11), 3, 11)

            Ulabels(12) = New Label
            Ulabels(12).TextAlign = ContentAlignment.MiddleLeft
            Ulabels(12).Text = "PSIA"
            TableLayoutPanel1.Controls.Add(Ulabels(12), 3, 12)

            Ulabels(13) = New Label
            Ulabels(13).TextAlign = ContentAlignment.MiddleLeft
            Ulabels(13).Text = ""
            TableLayoutPanel1.Controls.Add(Ulabels(13), 3, 13)

            Ulabels(14) = New Label
            Ulabels(14).TextAlign = ContentAlignment.MiddleLeft
            Ulabels(14).Text = ""
            TableLayoutPanel1.Controls.Add(Ulabels(14), 3, 14)

            Ulabels(15) = New Label
            Ulabels(15).TextAlign = ContentAlignment.MiddleLeft
            Ulabels(15).Text = "Date"
            TableLayoutPanel1.Controls.Add(Ulabels(15), 3, 15)

            Ulabels(16) = New Label
            Ulabels(16).TextAlign = ContentAlignment.MiddleLeft
            Ulabels(16).Text = "Date"
            TableLayoutPanel1.Controls.Add(Ulabels(16), 3, 16)

            Ulabels(17) = New Label
            Ulabels(17).TextAlign = ContentAlignment.MiddleLeft
            Ulabels(17).Text = ""
            TableLayoutPanel1.Controls.Add(Ulabels(17), 3, 17)
            ' Set inside the guarded block, so the flag flips only after all 72 controls (18 rows
            ' times 4 columns) are in the panel.
            FormCompLoaded = True
        End If
        '' =====================================================================================================

        ReadyToReadEE = True
        ' Runs on every load, outside the guard, so the values are requested again each time the
        ' dialog opens.
        UpdateParameters()

    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' Lowered before the result is set. Setting DialogResult on a modal form ends ShowDialog
        ' and hides the form.
        ReadyToReadEE = False
        Me.DialogResult = DialogResult.Cancel
    End Sub

    ''' <summary>
    ''' Queues fifteen read requests in a fixed order, with MainForm's bar spanning 1 to 15 to match
    ''' that count. Nothing here waits for replies or advances the bar.
    ''' </summary>
    Private Sub UpdateParameters()

        ' MainForm is the project's default form instance, so these settings act on the main
        ' form's bar, not on this dialog's own ProgressBar1.
        MainForm.ProgressBar1.Visible = True
        MainForm.ProgressBar1.Minimum = 1
        MainForm.ProgressBar1.Maximum = 15
        MainForm.ProgressBar1.Value = 1
        MainForm.ProgressBar1.Step = 1

        ' Sets the main form's queue timer to 200 ms, the same spacing Timer1 uses for uploads;
        ' nothing in this form sets it back.
        MainForm.tmrTxQueue.Interval = 200

        ' The "mr" requests cover the number labels 1, 2, 8 and 141 to 146. Four of the later
        ' requests share prefixes (cs,c / fd / cs,o / fp,c) with write steps in Timer1_Tick that
        ' append values.
        SendComandToTxQueue("mr,1")
        SendComandToTxQueue("mr,2")
        SendComandToTxQueue("mr,8")
        SendComandToTxQueue("mr,141")
        SendComandToTxQueue("mr,142")
        SendComandToTxQueue("mr,143")
        SendComandToTxQueue("mr,144")
        SendComandToTxQueue("mr,145")
        SendComandToTxQueue("mr,146")
        SendComandToTxQueue("mi")
        SendComandToTxQueue("cs,c")
        SendComandToTxQueue("fd")
        SendComandToTxQueue("ff")
        SendComandToTxQueue("cs,o")
        SendComandToTxQueue("fp,c")
    End Sub

    ''' <summary>
    ''' Starts the upload: resets StateCounter, shows this form's bar spanning 1 to 19 for the 19
    ''' steps, and lets Timer1 send one command per tick. Pressing it mid-upload resets StateCounter
    ''' to 0, so the sequence restarts from step 0 and resends earlier steps.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click

        StateCounter = 0
        ' This dialog's own bar, separate from the MainForm bar used by the read requests.
        ProgressBar1.Visible = True
        ProgressBar1.Minimum = 1
        ProgressBar1.Maximum = 19
        ProgressBar1.Value = 1
        ProgressBar1.Step = 1

        ' Setting Enabled to True already starts a WinForms timer; the Start call that follows
        ' leaves it running.
        Timer1.Interval = 200
        Timer1.Enabled = True
        Timer1.Start()

    End Sub

    ''' <summary>
    ''' Each tick sends one command, so commands reach the queue at least 200 ms apart. Stopping
    ''' first makes the interval count from the end of this handler, and keeps ticks from firing
    ''' while MessageBox.Show runs its own message loop in the final branch.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick

        Timer1.Stop()

        ' Steps 0 to 18 each send one command. On the tick after step 18, StateCounter is 19 and
        ' the Else branch finishes the upload.
        If StateCounter < 19 Then
            Select Case StateCounter
                Case 0
                    ' Steps 0 and 1 carry fixed values and go out before any user data.
                    SendComandToTxQueue("mw,1000,1")
                Case 1
                    SendComandToTxQueue("write,9,10962")
                Case 2
                    ' Values are appended exactly as typed, with no trimming or validation, so an
                    ' empty box produces a command ending in a comma, such as "mw,1,".
                    SendComandToTxQueue("mw,1," & txtBoxes(0).Text)
                Case 3
                    SendComandToTxQueue("mw,2," & txtBoxes(1).Text)
                Case 4
                    SendComandToTxQueue("mw,8," & txtBoxes(2).Text)
                Case 5
                    ' Steps 5 to 8 send boxes 3 to 6. Box 7 is skipped, and step 9 resumes with
                    ' box 8.
                    SendComandToTxQueue("cs,s," & txtBoxes(3).Text)
                Case 6
                    SendComandToTxQueue("cs,f," & txtBoxes(4).Text)
                Case 7
                    SendComandToTxQueue("cs,c," & txtBoxes(5).Text)
                Case 8
                    SendComandToTxQueue("fd," & txtBoxes(6).Text)
                Case 9
                    SendComandToTxQueue("mw,141," & txtBoxes(8).Text)
                Case 10
                    ' Two boxes go into one command, joined by a comma: 5 in box 9 and 50 in box
                    ' 10 sends "cs,o,5,50".
                    SendComandToTxQueue("cs,o," & txtBoxes(9).Text & "," & txtBoxes(10).Text)
                Case 11
                    SendComandToTxQueue("fp,c," & txtBoxes(11).Text & "," & txtBoxes(12).Text)
                Case 12
                    SendComandToTxQueue("mw,142," & txtBoxes(13).Text)
                Case 13
                    SendComandToTxQueue("mw,143," & txtBoxes(14).Text)
                Case 14
                    SendComandToTxQueue("mw,144," & txtBoxes(15).Text)
                Case 15
                    SendComandToTxQueue("mw,145," & txtBoxes(16).Text)
                Case 16
                    SendComandToTxQueue("mw,146," & txtBoxes(17).Text)
                Case 17
                    ' Boxes 5 and 3 are sent a second time here, under mw with 6 and 7, after
                    ' their cs,c and cs,s steps, so editing either box changes two commands.
                    SendComandToTxQueue("mw,6," & txtBoxes(5).Text)
                Case 18
                    SendComandToTxQueue("mw,7," & txtBoxes(3).Text)
            End Select
            ' The bar starts at its minimum of 1, so 18 steps reach the maximum of 19. PerformStep
            ' stops at Maximum, leaving the 19th step at 19.
            ProgressBar1.PerformStep()
            StateCounter = StateCounter + 1
            Timer1.Start()
        Else
            ' The timer has been stopped since the top of this tick; Enabled False keeps it off
            ' while the message box is open.
            Timer1.Enabled = False
            ProgressBar1.Visible = False

            ' Chr(13) & Chr(10) is a carriage return and line feed, splitting the message over two
            ' lines. It shows once all 19 commands are handed to the queue; nothing here confirms
            ' the device accepted them.
            MessageBox.Show("Meter Configuration Parameters Table has been Up Loaded to the EEPROM." & Chr(13) & Chr(10) & "Click [OK] to continue.", "System Monitor")
            ReadyToReadEE = False
            ' Ending the dialog rather than closing it keeps this instance and its controls for the next time it is
            ' shown.
            Me.DialogResult = DialogResult.Cancel
        End If

    End Sub

    ''' <summary>
    ''' Fills the calibration date (box 15) and due date (box 16) with today and today plus six
    ''' months.
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click

        Dim Months As Double = 6
        Dim DateCurrent As Date
        Dim DueDate As Date

        ' In this pattern MM is the month (mm would be minutes), and the slash stands for the
        ' culture's date separator, so some locales may show another separator.
        Dim MyDateFormat As String = "dd/MM/yyyy"

        DateCurrent = Date.Now
        Dim DateNow As String = Format(DateCurrent, MyDateFormat)
        ' DateAdd by months keeps the day of month where it can and otherwise clamps to the target
        ' month's last day. The 31st plus six months can land on the 30th, or on the last day of
        ' February.
        DueDate = DateAdd(DateInterval.Month, Months, DateCurrent)
        Dim DateDue As String = Format(DueDate, MyDateFormat)

        ' Upload steps 14 and 15 send these two boxes' text unchanged, so the device receives the
        ' dd/MM/yyyy text as shown.
        txtBoxes(15).Text = DateNow
        txtBoxes(16).Text = DateDue
    End Sub

    ''' <summary>
    ''' Same as Button3_Click with a 12-month interval; Months is the only difference among the
    ''' three date handlers.
    ''' </summary>
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        Dim Months As Double = 12
        Dim DateCurrent As Date
        Dim DueDate As Date

        Dim MyDateFormat As String = "dd/MM/yyyy"

        DateCurrent = Date.Now
        Dim DateNow As String = Format(DateCurrent, MyDateFormat)
        DueDate = DateAdd(DateInterval.Month, Months, DateCurrent)
        Dim DateDue As String = Format(DueDate, MyDateFormat)

        txtBoxes(15).Text = DateNow
        txtBoxes(16).Text = DateDue
    End Sub

    ''' <summary>
    ''' Same steps with a 24-month interval; the same month clamping applies, so a 29th of February
    ''' start lands on the 28th two years later.
    ''' </summary>
    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        Dim Months As Double = 24
        Dim DateCurrent As Date
        Dim DueDate As Date

        Dim MyDateFormat As String = "dd/MM/yyyy"

        DateCurrent = Date.Now
        Dim DateNow As String = Format(DateCurrent, MyDateFormat)
        DueDate = DateAdd(DateInterval.Month, Months, DateCurrent)
        Dim DateDue As String = Format(DueDate, MyDateFormat)

        txtBoxes(15).Text = DateNow
        txtBoxes(16).Text = DateDue
    End Sub

End Class
