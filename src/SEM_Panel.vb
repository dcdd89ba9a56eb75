''' <summary>
''' Edits a 16-bit system events mask register on a device over the serial command queue. The first
''' Load builds a grid with one row per bit, holding the bit number, a description and a checkbox.
''' Later loads skip the build because of the FormCompLoaded guard. On load and on Update the panel
''' queues the bare "sl,m" command. Reset clears every checkbox and sends a zero mask. Set folds the
''' checked boxes into one integer and sends it as four-digit hex after "sl,m,". GetInstance hands
''' out one shared instance. Code elsewhere can read or change chkMask because it is Friend.
''' </summary>
Public Class SEM_Panel
    Inherits TaskPanelBase
    ''' <summary>
    ''' Becomes True only at the very end of Load, after the grid exists and the first "sl,m"
    ''' command has been queued.
    ''' </summary>
    Friend SetUpCompleted As Boolean = False
    ''' <summary>
    ''' Upper bound 16 gives 17 slots per array, but only indices 0 to 15 are filled and index 16
    ''' stays Nothing.
    ''' </summary>
    Dim labels(16) As Label, lblDescr(16) As Label
    ''' <summary>
    ''' Index i is bit i of the mask: cmdSet_Click shifts 1 left by i for each checked box.
    ''' </summary>
    Friend chkMask(16) As CheckBox
    ''' <summary>
    ''' Keeps InitializeUserControls from adding a second set of labels and checkboxes to the table
    ''' if Load runs again on the shared instance.
    ''' </summary>
    Friend FormCompLoaded As Boolean = False
    Public Shared panelInstance As SEM_Panel
    ''' <summary>
    ''' Creates the panel on the first call and returns that same object afterwards, so the arrays
    ''' and flags above persist between uses.
    ''' </summary>
    Public Shared Function GetInstance() As SEM_Panel
        If panelInstance Is Nothing Then
            panelInstance = New SEM_Panel
        End If
        Return panelInstance
    End Function
    ''' <summary>
    ''' Layout is suspended while the grid is filled and then resumed and painted. The device
    ''' command is queued only after that. SetUpCompleted is set last, so it stays False while setup
    ''' is running.
    ''' </summary>
    Private Sub SEM_Panel_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.SuspendLayout()
        Me.GroupBox2.Text = "System Events Mask Register"
        InitializeUserControls()
        Me.ResumeLayout()
        Me.Update()
        UpdateParameters()
        SetUpCompleted = True
    End Sub
    ''' <summary>
    ''' Fills TableLayoutPanel1 so that row i holds bit number i in column 0, its description in
    ''' column 1 and its checkbox in column 3. Column 2 is left empty.
    ''' </summary>
    Private Sub InitializeUserControls()
        ' Clears and hides the method name label, which this panel does not use.
        Me.MethodNameLabel.Text = ""
        Me.MethodNameLabel.Visible = False

        If FormCompLoaded = False Then
            labels(0) = New Label
            ' Some number labels get an explicit 30x20 size and the rest keep the default Label
            ' size, so widths can differ from row to row.
            labels(0).Size = New Size(30, 20)
            labels(0).TextAlign = ContentAlignment.MiddleLeft
            labels(0).Text = "0"
            Me.TableLayoutPanel1.Controls.Add(labels(0), 0, 0)
            labels(1) = New Label
            labels(1).Size = New Size(30, 20)
            labels(1).TextAlign = ContentAlignment.MiddleLeft
            labels(1).Text = "1"
            Me.TableLayoutPanel1.Controls.Add(labels(1), 0, 1)
            labels(2) = New Label
            labels(2).Size = New Size(30, 20)
            labels(2).TextAlign = ContentAlignment.MiddleLeft
            labels(2).Text = "2"
            Me.TableLayoutPanel1.Controls.Add(labels(2), 0, 2)
            labels(3) = New Label
            labels(3).Size = New Size(30, 20)
            labels(3).TextAlign = ContentAlignment.MiddleLeft
            labels(3).Text = "3"
            Me.TableLayoutPanel1.Controls.Add(labels(3), 0, 3)
            labels(4) = New Label
            labels(4).TextAlign = ContentAlignment.MiddleLeft
            labels(4).Text = "4"
            Me.TableLayoutPanel1.Controls.Add(labels(4), 0, 4)
            labels(5) = New Label
            labels(5).TextAlign = ContentAlignment.MiddleLeft
            labels(5).Text = "5"
            Me.TableLayoutPanel1.Controls.Add(labels(5), 0, 5)
            labels(6) = New Label
            labels(6).TextAlign = ContentAlignment.MiddleLeft
            labels(6).Text = "6"
            Me.TableLayoutPanel1.Controls.Add(labels(6), 0, 6)
            labels(7) = New Label
            labels(7).TextAlign = ContentAlignment.MiddleLeft
            labels(7).Text = "7"
            Me.TableLayoutPanel1.Controls.Add(labels(7), 0, 7)
            labels(8) = New Label
            labels(8).TextAlign = ContentAlignment.MiddleLeft
            labels(8).Text = "8"
            Me.TableLayoutPanel1.Controls.Add(labels(8), 0, 8)
            labels(9) = New Label
            labels(9).Size = New Size(30, 20)
            labels(9).TextAlign = ContentAlignment.MiddleLeft
            labels(9).Text = "9"
            Me.TableLayoutPanel1.Controls.Add(labels(9), 0, 9)
            labels(10) = New Label
            labels(10).Size = New Size(30, 20)
            labels(10).TextAlign = ContentAlignment.MiddleLeft
            labels(10).Text = "10"
            Me.TableLayoutPanel1.Controls.Add(labels(10), 0, 10)
            labels(11) = New Label
            labels(11).TextAlign = ContentAlignment.MiddleLeft
            labels(11).Text = "11"
            Me.TableLayoutPanel1.Controls.Add(labels(11), 0, 11)
            labels(12) = New Label
            labels(12).TextAlign = ContentAlignment.MiddleLeft
            labels(12).Text = "12"
            Me.TableLayoutPanel1.Controls.Add(labels(12), 0, 12)
            labels(13) = New Label
            labels(13).TextAlign = ContentAlignment.MiddleLeft
            labels(13).Text = "13"
            Me.TableLayoutPanel1.Controls.Add(labels(13), 0, 13)
            labels(14) = New Label
            labels(14).TextAlign = ContentAlignment.MiddleLeft
            labels(14).Text = "14"
            Me.TableLayoutPanel1.Controls.Add(labels(14), 0, 14)
            labels(15) = New Label
            labels(15).TextAlign = ContentAlignment.MiddleLeft
            labels(15).Text = "15"
            Me.TableLayoutPanel1.Controls.Add(labels(15), 0, 15)


            ' Description text for each bit. Row i here must line up with checkbox i, because the
            ' row position alone ties a meaning to a mask bit.
            lblDescr(0) = New Label
            lblDescr(0).TextAlign = ContentAlignment.MiddleLeft
            lblDescr(0).Text = "CPU Temp. High"
            Me.TableLayoutPanel1.Controls.Add(lblDescr(0), 1, 0)
            lblDescr(1) = New Label
            lblDescr(1).TextAlign = ContentAlignment.MiddleLeft
            lblDescr(1).Text = "Frequency > High Limit"
            Me.TableLayoutPanel1.Controls.Add(lblDescr(1), 1, 1)
            lblDescr(2) = New Label
            lblDescr(2).TextAlign = ContentAlignment.MiddleLeft
            lblDescr(2).Text = "High Flow Alarm"
            Me.TableLayoutPanel1.Controls.Add(lblDescr(2), 1, 2)
            lblDescr(3) = New Label
            lblDescr(3).Size = New Size(130, 20)
            lblDescr(3).TextAlign = ContentAlignment.MiddleLeft
            lblDescr(3).Text = "Low Flow Alarm"
            Me.TableLayoutPanel1.Controls.Add(lblDescr(3), 1, 3)
            lblDescr(4) = New Label
            lblDescr(4).Size = New Size(130, 20)
            lblDescr(4).TextAlign = ContentAlignment.MiddleLeft
            lblDescr(4).Text = "High Temp. Alarm"
            Me.TableLayoutPanel1.Controls.Add(lblDescr(4), 1, 4)
            lblDescr(5) = New Label
            lblDescr(5).TextAlign = ContentAlignment.MiddleLeft
            lblDescr(5).Text = "Low Temp. Alarm"
            Me.TableLayoutPanel1.Controls.Add(lblDescr(5), 1, 5)
            lblDescr(6) = New Label
            lblDescr(6).Size = New Size(130, 20)
            lblDescr(6).TextAlign = ContentAlignment.MiddleLeft
            lblDescr(6).Text = "High Pressure Alarm"
            Me.TableLayoutPanel1.Controls.Add(lblDescr(6), 1, 6)
            lblDescr(7) = New Label
            lblDescr(7).Size = New Size(130, 20)
            lblDescr(7).TextAlign = ContentAlignment.MiddleLeft
            lblDescr(7).Text = "Low Pressure Alarm"
            Me.TableLayoutPanel1.Controls.Add(lblDescr(7), 1, 7)
            lblDescr(8) = New Label
            lblDescr(8).Size = New Size(130, 20)
            lblDescr(8).TextAlign = ContentAlignment.MiddleLeft
            lblDescr(8).Text = "Totalizer#1 > Limit"
            Me.TableLayoutPanel1.Controls.Add(lblDescr(8), 1, 8)
            lblDescr(9) = New Label
            lblDescr(9).Size = New Size(130, 20)
            lblDescr(9).TextAlign = ContentAlignment.MiddleLeft
            lblDescr(9).Text = "Totalizer#2 > Limit"
            Me.TableLayoutPanel1.Controls.Add(lblDescr(9), 1, 9)
            lblDescr(10) = New Label
            lblDescr(10).Size = New Size(130, 20)
            lblDescr(10).TextAlign = ContentAlignment.MiddleLeft
            lblDescr(10).Text = "Opt. Pulse Output Queue"
            Me.TableLayoutPanel1.Controls.Add(lblDescr(10), 1, 10)
            lblDescr(11) = New Label
            lblDescr(11).Size = New Size(130, 20)
            lblDescr(11).TextAlign = ContentAlignment.MiddleLeft
            lblDescr(11).Text = "Flow Turbulence"
            Me.TableLayoutPanel1.Controls.Add(lblDescr(11), 1, 11)
            lblDescr(12) = New Label
            lblDescr(12).Size = New Size(130, 20)
            lblDescr(12).TextAlign = ContentAlignment.MiddleLeft
            lblDescr(12).Text = "Flow < Cut Off"
            Me.TableLayoutPanel1.Controls.Add(lblDescr(12), 1, 12)
            lblDescr(13) = New Label
            lblDescr(13).Size = New Size(130, 20)
            lblDescr(13).TextAlign = ContentAlignment.MiddleLeft
            lblDescr(13).Text = "Event Log Overflow"
            Me.TableLayoutPanel1.Controls.Add(lblDescr(13), 1, 13)
            lblDescr(14) = New Label
            lblDescr(14).Size = New Size(130, 20)
            lblDescr(14).TextAlign = ContentAlignment.MiddleLeft
            lblDescr(14).Text = "Data Log Overflow"
            Me.TableLayoutPanel1.Controls.Add(lblDescr(14), 1, 14)
            lblDescr(15) = New Label
            lblDescr(15).Size = New Size(130, 20)
            lblDescr(15).TextAlign = ContentAlignment.MiddleLeft
            lblDescr(15).Text = "System Log Event"
            Me.TableLayoutPanel1.Controls.Add(lblDescr(15), 1, 15)

            ' A Byte counter is enough for 0 to 15. Each checkbox goes to column 3 of row i2 and
            ' starts unchecked, since 0 converts to False.
            For i2 As Byte = 0 To 15
                chkMask(i2) = New CheckBox
                chkMask(i2).Checked = 0
                Me.TableLayoutPanel1.Controls.Add(chkMask(i2), 3, i2)
            Next
            ' Set only after all 48 controls are added, so a failure part way through would allow
            ' a rebuild on the next load.
            FormCompLoaded = True
        End If

    End Sub
    ''' <summary>
    ''' Minimum, Maximum and Value are all 1, so the progress bar shows full for this single-command
    ''' request. The bare "sl,m" command is then queued with no value, unlike Set and Reset.
    ''' </summary>
    Private Sub UpdateParameters()

        MainForm.ProgressBar1.Visible = True
        MainForm.ProgressBar1.Minimum = 1
        MainForm.ProgressBar1.Maximum = 1
        MainForm.ProgressBar1.Value = 1
        MainForm.ProgressBar1.Step = 1
        ComPorts.SendComandToTxQueue("sl,m")

    End Sub
    ''' <summary>
    ''' Re-queues the same bare "sl,m" command as the load does, but leaves the progress bar alone.
    ''' </summary>
    Private Sub cmdUpdate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdUpdate.Click

        ComPorts.SendComandToTxQueue("sl,m")
    End Sub

    ''' <summary>
    ''' Clears the checkboxes first so the screen already matches the all-zero mask that is sent
    ''' next.
    ''' </summary>
    Private Sub cmdReset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdReset.Click
        Dim sDataWrite As String
        For i1 As Integer = 0 To 15
            chkMask(i1).Checked = 0
        Next

        sDataWrite = "0x0000"
        ComPorts.SendComandToTxQueue("sl,m," & sDataWrite)
    End Sub

    ''' <summary>
    ''' Builds the mask one bit at a time. For example, boxes 0 and 3 checked give 1 Or 8 = 9. Hex
    ''' gives "9", which is padded to "0x0009". With all 16 checked the total is 65535, giving
    ''' "FFFF" and "0x" &amp; "FFFF".
    ''' </summary>
    Private Sub cmdSet_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSet.Click
        Dim i As Integer
        Dim sDataWrite, sHex As String
        Dim orValue As Integer, total As Integer
        total = 0

        For i = 0 To 15
            ' The result of 1 << i is at most 32768 for i = 15, so total never exceeds 65535 and
            ' fits easily in an Integer.
            If chkMask(i).Checked = True Then orValue = 1 << i Else orValue = 0
            total = orValue Or total
        Next
        ' Hex returns uppercase digits with no leading zeros. For 0 it returns "0", a length of 1,
        ' so the length-0 branch below is not reached for any total.
        sHex = Hex(total)

        ' Left-pads to exactly four hex digits. Because total is at most FFFF, the Else branch
        ' only ever sees four characters.
        If Len(sHex) = 0 Then
            sDataWrite = "0x0000"
        ElseIf Len(sHex) = 1 Then
            sDataWrite = "0x000" & sHex
        ElseIf Len(sHex) = 2 Then
            sDataWrite = "0x00" & sHex
        ElseIf Len(sHex) = 3 Then
            sDataWrite = "0x0" & sHex
        Else
            sDataWrite = "0x" & sHex
        End If

        ' Queues the write. This reuses the "sl,m" command of the read, with the padded hex value
        ' added after a comma.
        ComPorts.SendComandToTxQueue("sl,m," & sDataWrite)
    End Sub

End Class
