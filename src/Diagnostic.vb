' Lets the operator poll a device and write test values to it by turning each control's state into
' a comma-separated command string passed to ComPorts.SendComandToTxQueue. Eleven numbered "read"
' rows are built on first load, and the boxes ticked among them decide which "read,n" commands
' Timer1 queues on every tick. CheckBox_Click, Load and Button2 keep ComNum, ComNumHold, ReadInd
' and the timer interval in step with those boxes. The other buttons, boxes and text fields each
' queue a single read or write when the operator acts on them.
Imports System.IO.Ports

Public Class Diagnostic
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Guards InitializeUserControls so rows are added to TableLayoutPanel1 only once, even if Load
    ''' runs again.
    ''' </summary>
    Friend FormCompLoaded As Boolean = False
    ''' <summary>
    ''' The arrays hold 17 slots, but every loop in this form uses only indexes 0 to 10.
    ''' </summary>
    Friend labels(16) As Windows.Forms.Label
    Friend lblDescr(16) As Windows.Forms.Label
    Friend chkMask(16) As Windows.Forms.CheckBox
    ''' <summary>
    ''' Copy of the tick states that Timer1_Tick uses to choose which "read,n" commands to queue.
    ''' </summary>
    Friend ReadInd(16) As Boolean
    ''' <summary>
    ''' Number of ticked rows, from 0 to 11. It sets the polling interval, and a zero count keeps
    ''' the timer from restarting after a tick.
    ''' </summary>
    Friend ComNum As Integer = 0
    ''' <summary>
    ''' Count from the previous recount. CheckBox_Click uses it to start the timer only when the
    ''' count rises from zero.
    ''' </summary>
    Friend ComNumHold As Integer = 0

    ''' <summary>
    ''' Only chkMask(0) to chkMask(10) are read, so those entries are built first, on the first
    ''' load.
    ''' </summary>
    Private Sub Diagnostic_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If Not FormCompLoaded Then InitializeUserControls()
        ComNum = 0
        ' Same recount as CheckBox_Click, so a form shown again starts with the mask and interval
        ' the boxes still hold.
        For jj As Byte = 0 To 10
            If (chkMask(jj).Checked = True) Then
                ReadInd(jj) = True
                ComNum = ComNum + 1
            Else
                ReadInd(jj) = False
            End If
        Next

        ComNumHold = ComNum

        Timer1.Enabled = True
        ' Spreads polling out as more reads are selected: for example, 4 ticked gives 1000 ms, 7
        ' gives 2000 ms, and 10 or 11 give 3000 ms.
        If ComNum < 5 Then
            Timer1.Interval = 1000 '<------ Timer interval defined in milliseconds
        ElseIf ComNum < 10 Then
            Timer1.Interval = 2000 '<------ Timer interval defined in milliseconds
        Else
            Timer1.Interval = 3000 '<------ Timer interval defined in milliseconds
        End If

        ' With nothing ticked the timer is enabled but not started here. The first tick in
        ' CheckBox_Click starts it.
        If ComNum > 0 Then Timer1.Start() 'starting timer

    End Sub

    ''' <summary>
    ''' Builds the eleven read rows in TableLayoutPanel1: the read number, the label that shows
    ''' the reply (lblDescr) and the tick box that selects the row for polling (chkMask). Sets
    ''' FormCompLoaded, so the rows are built once and read replies reach lblDescr.
    ''' </summary>
    Private Sub InitializeUserControls()
        For jj As Integer = 0 To 10
            labels(jj) = New Label
            labels(jj).TextAlign = ContentAlignment.MiddleLeft
            labels(jj).Text = "read," & jj
            TableLayoutPanel1.Controls.Add(labels(jj), 0, jj)

            lblDescr(jj) = New Label
            lblDescr(jj).Size = New Size(180, 20)
            lblDescr(jj).TextAlign = ContentAlignment.MiddleLeft
            lblDescr(jj).Text = ""
            TableLayoutPanel1.Controls.Add(lblDescr(jj), 1, jj)

            chkMask(jj) = New CheckBox
            chkMask(jj).Size = New Size(20, 20)
            ' Only the Click event is wired, so setting Checked from code, as Button2 does, does
            ' not recount.
            AddHandler chkMask(jj).Click, AddressOf CheckBox_Click
            TableLayoutPanel1.Controls.Add(chkMask(jj), 2, jj)
        Next
        FormCompLoaded = True
    End Sub

    ''' <summary>
    ''' Ending the dialog rather than closing it keeps the mask selections for the next time the form is shown. The
    ''' timer is stopped so no reads are queued while the form is hidden.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Timer1.Stop()
        Timer1.Enabled = False
        Me.DialogResult = DialogResult.Cancel

    End Sub

    ''' <summary>
    ''' Each later showing restarts the polling that Button1 stopped, also where Load does not run
    ''' again for it; the tick stops it again if no read is selected.
    ''' </summary>
    Private Sub Diagnostic_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.VisibleChanged
        If Me.Visible AndAlso FormCompLoaded Then Timer1.Start()
    End Sub

    ''' <summary>
    ''' Recounts the ticked rows after any box click and sets the interval with the same thresholds
    ''' as Load.
    ''' </summary>
    Friend Sub CheckBox_Click(ByVal sender As Object, ByVal e As EventArgs)
        ComNum = 0
        For jj As Byte = 0 To 10
            If (chkMask(jj).Checked = True) Then
                ReadInd(jj) = True
                ComNum = ComNum + 1
            Else
                ReadInd(jj) = False
            End If
        Next

        If ComNum < 5 Then
            Timer1.Interval = 1000 '<------ Timer interval defined in milliseconds
        ElseIf ComNum < 10 Then
            Timer1.Interval = 2000 '<------ Timer interval defined in milliseconds
        Else
            Timer1.Interval = 3000 '<------ Timer interval defined in milliseconds
        End If

        ' The timer is started only on a change from zero selected reads to some. If reads were
        ' already selected, the running timer keeps its cycle.
        If ComNum > 0 AndAlso ComNumHold = 0 Then Timer1.Start() 'starting timer
        ' Must follow the start check so that the next click compares against this count.
        ComNumHold = ComNum
    End Sub


    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick

        ' Stopping first means the interval restarts from this tick, and the timer stays stopped
        ' when no read is selected.
        Timer1.Stop()

        ' While the ComPorts tail index is above 17, nothing is queued and the tick just waits one
        ' more interval. For example, at index 18 the reads are skipped until a later tick finds
        ' it at 17 or below.
        If ComPorts.TxQueueTailIndex > 17 Then
            Timer1.Start()
        Else

            ' Queues one "read,n" for each selected row, in row order. With rows 2 and 5 ticked,
            ' this queues "read,2" and then "read,5".
            For jj = 0 To 10
                If (ReadInd(jj) = True) Then
                    ComPorts.SendComandToTxQueue("read," & jj)
                End If
            Next

            ' Checked after queueing, so a mask cleared through CheckBox_Click lets the timer stop
            ' here.
            If ComNum > 0 Then Timer1.Start()

        End If
    End Sub

   
    ''' <summary>
    ''' These four buttons queue one-off reads numbered 11 to 14, outside the 0 to 10 rows that the
    ''' timer polls.
    ''' </summary>
    Private Sub btnVFUstatus_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnVFUstatus.Click
        ComPorts.SendComandToTxQueue("read,11")
    End Sub

    Private Sub btnADUstatus_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnADUstatus.Click
        ComPorts.SendComandToTxQueue("read,12")
    End Sub

    Private Sub btnRTC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRTC.Click
        ComPorts.SendComandToTxQueue("read,13")
    End Sub

    Private Sub btnTPoption_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTPoption.Click
        ComPorts.SendComandToTxQueue("read,14")
    End Sub

    ''' <summary>
    ''' Digits and backspace (8) pass through. Enter (13) checks the whole text and queues
    ''' "write,0,value", and any other key is swallowed.
    ''' </summary>
    Private Sub txtDAC1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDAC1.KeyPress
        Dim keyAscii As Integer = Asc(e.KeyChar)

        ' IsNumeric on a single character accepts only digits. Enter falls through this branch and
        ' is not marked handled.
        If IsNumeric(Chr(keyAscii)) = False And keyAscii <> 8 Then
            If keyAscii = 13 Then
                ' The range check uses < 4096, so "4095" queues "write,0,4095" and "4096" shows
                ' the message without queueing.
                If ComPorts.IsPlainNumber(txtDAC1.Text) AndAlso Val(txtDAC1.Text) >= 0 And Val(txtDAC1.Text) < 4096 Then
                    ComPorts.SendComandToTxQueue("write,0," & txtDAC1.Text)
                Else
                    MessageBox.Show("DAC1 Value is out of the range [0-4095] counts: " & txtDAC1.Text & vbCrLf & "Please correct settings and try again!")
                End If
            Else
                ' Zero marks the key as rejected so the line below suppresses it.
                keyAscii = 0
            End If
        End If
        If keyAscii = 0 Then e.Handled = True

    End Sub

    Private Sub txtDAC2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDAC2.KeyPress
        Dim keyAscii As Integer = Asc(e.KeyChar)

        If IsNumeric(Chr(keyAscii)) = False And keyAscii <> 8 Then
            If keyAscii = 13 Then
                If ComPorts.IsPlainNumber(txtDAC2.Text) AndAlso Val(txtDAC2.Text) >= 0 And Val(txtDAC2.Text) < 4096 Then
                    ComPorts.SendComandToTxQueue("write,1," & txtDAC2.Text)
                Else
                    MessageBox.Show("DAC2 Value is out of the range [0-4095] counts: " & txtDAC2.Text & vbCrLf & "Please correct settings and try again!")
                End If
            Else
                keyAscii = 0
            End If
        End If
        If keyAscii = 0 Then e.Handled = True

    End Sub

    ''' <summary>
    ''' Checked sends 0 and unchecked sends 1 for output 2, the reverse of CheckBox4. CheckBox2
    ''' follows the same rule for output 3.
    ''' </summary>
    Private Sub CheckBox1_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBox1.CheckedChanged
        If CheckBox1.Checked = True Then
            ComPorts.SendComandToTxQueue("write,2,0")
        Else
            ComPorts.SendComandToTxQueue("write,2,1")
        End If
        
    End Sub

    Private Sub CheckBox2_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBox2.CheckedChanged
        If CheckBox2.Checked = True Then
            ComPorts.SendComandToTxQueue("write,3,0")
        Else
            ComPorts.SendComandToTxQueue("write,3,1")
        End If
    End Sub

    ''' <summary>
    ''' Each change of state queues exactly one write, with Y for checked and N for unchecked.
    ''' </summary>
    Private Sub CheckBox3_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBox3.CheckedChanged
        If CheckBox3.Checked = True Then
            ComPorts.SendComandToTxQueue("write,4,Y")
        Else
            ComPorts.SendComandToTxQueue("write,4,N")
        End If
    End Sub

    Private Sub txtmACh1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtmACh1.KeyPress
        Dim keyAscii As Integer = Asc(e.KeyChar)

        ' Also lets the decimal point (46) through, because milliamp values may be fractional. The
        ' upper bound of 24 is inclusive.
        If IsNumeric(Chr(keyAscii)) = False And keyAscii <> 8 And keyAscii <> 46 Then
            If keyAscii = 13 Then
                If ComPorts.IsPlainNumber(txtmACh1.Text) AndAlso Val(txtmACh1.Text) >= 0 And Val(txtmACh1.Text) <= 24 Then
                    ComPorts.SendComandToTxQueue("write,5," & txtmACh1.Text)
                Else
                    MessageBox.Show("4-20 mA Channel #1 Value is out of the range [0-24.0] mA: " & txtmACh1.Text & vbCrLf & "Please correct settings and try again!")
                End If
            Else
                keyAscii = 0
            End If
        End If
        If keyAscii = 0 Then
            e.Handled = True
        End If
    End Sub

    Private Sub txtmACh2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtmACh2.KeyPress
        Dim keyAscii As Integer = Asc(e.KeyChar)

        If IsNumeric(Chr(keyAscii)) = False And keyAscii <> 8 And keyAscii <> 46 Then
            If keyAscii = 13 Then
               If ComPorts.IsPlainNumber(txtmACh2.Text) AndAlso Val(txtmACh2.Text) >= 0 And Val(txtmACh2.Text) <= 24 Then
                    ComPorts.SendComandToTxQueue("write,6," & txtmACh2.Text)
                Else
                    MessageBox.Show("4-20 mA Channel #2 Value is out of the range [0-24.0] mA: " & txtmACh2.Text & vbCrLf & "Please correct settings and try again!")
                End If
            Else
                keyAscii = 0
            End If
        End If
        If keyAscii = 0 Then
            e.Handled = True
        End If
    End Sub

    Private Sub txtDPch1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDPch1.KeyPress
        Dim keyAscii As Integer = Asc(e.KeyChar)

        If IsNumeric(Chr(keyAscii)) = False And keyAscii <> 8 Then
            If keyAscii = 13 Then
                ' DP values must be whole counts from 0 to 255, so the decimal point is rejected
                ' as a keystroke.
                If ComPorts.IsPlainNumber(txtDPch1.Text) AndAlso Val(txtDPch1.Text) >= 0 And Val(txtDPch1.Text) < 256 Then
                    ComPorts.SendComandToTxQueue("write,7," & txtDPch1.Text)
                Else
                    MessageBox.Show("DP channel #1 Value is out of the range [0-255] counts: " & txtDPch1.Text & vbCrLf & "Please correct settings and try again!")
                End If
            Else
                keyAscii = 0
            End If
        End If
        If keyAscii = 0 Then e.Handled = True
    End Sub

    Private Sub txtDPch2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDPch2.KeyPress
        Dim keyAscii As Integer = Asc(e.KeyChar)

        If IsNumeric(Chr(keyAscii)) = False And keyAscii <> 8 Then
            If keyAscii = 13 Then
                If ComPorts.IsPlainNumber(txtDPch2.Text) AndAlso Val(txtDPch2.Text) >= 0 And Val(txtDPch2.Text) < 256 Then
                    ComPorts.SendComandToTxQueue("write,8," & txtDPch2.Text)
                Else
                    MessageBox.Show("DP channel #2 Value is out of the range [0-255] counts: " & txtDPch2.Text & vbCrLf & "Please correct settings and try again!")
                End If
            Else
                keyAscii = 0
            End If
        End If
        If keyAscii = 0 Then e.Handled = True
    End Sub

    ''' <summary>
    ''' Sends 1 when checked and 0 when unchecked.
    ''' </summary>
    Private Sub CheckBox4_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBox4.CheckedChanged
        If CheckBox4.Checked = True Then
            ComPorts.SendComandToTxQueue("write,10,1")
        Else
            ComPorts.SendComandToTxQueue("write,10,0")
        End If
    End Sub

    Private Sub txtVortexFreq_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtVortexFreq.KeyPress
        Dim keyAscii As Integer = Asc(e.KeyChar)

        If IsNumeric(Chr(keyAscii)) = False And keyAscii <> 8 And keyAscii <> 46 Then
            If keyAscii = 13 Then
                ' Accepts from 0 to 4000 Hz inclusive, and a decimal point is allowed, so "4000.0"
                ' is queued as "write,12,4000.0".
                If ComPorts.IsPlainNumber(txtVortexFreq.Text) AndAlso Val(txtVortexFreq.Text) >= 0 And Val(txtVortexFreq.Text) <= 4000 Then
                    ComPorts.SendComandToTxQueue("write,12," & txtVortexFreq.Text)
                Else
                    MessageBox.Show("Vortex Frequency Value is out of the range [0-4000.0] Hz: " & txtVortexFreq.Text & vbCrLf & "Please correct settings and try again!")
                End If
            Else
                keyAscii = 0
            End If
        End If
        If keyAscii = 0 Then e.Handled = True
    End Sub

    ''' <summary>
    ''' CheckedChanged runs both when the button becomes checked and when it becomes unchecked, so
    ''' each transition queues one write.
    ''' </summary>
    Private Sub RadioButton1_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RadioButton1.CheckedChanged
        If RadioButton1.Checked = True Then
            ComPorts.SendComandToTxQueue("write,11,Y")
        Else
            ComPorts.SendComandToTxQueue("write,11,N")
        End If

    End Sub

    ''' <summary>
    ''' Checked sends 0 and unchecked sends 1 for item 14.
    ''' </summary>
    Private Sub RadioButton3_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RadioButton3.CheckedChanged
        If RadioButton3.Checked = True Then
            ComPorts.SendComandToTxQueue("write,14,0")
        Else
            ComPorts.SendComandToTxQueue("write,14,1")
        End If
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        ' Unchecking from code does not raise Click, so ComNum and ComNumHold are reset here
        ' rather than in CheckBox_Click.
        ComNum = 0
        For jj As Byte = 0 To 10
            chkMask(jj).Checked = False
        Next

        ComNum = 0
        ' Setting ComNumHold to zero lets the next ticked box restart polling through
        ' CheckBox_Click.
        ComNumHold = ComNum
        Timer1.Interval = 1000 '<------ Timer interval defined in milliseconds
        ' The timer stops at once, without waiting for a tick to find an empty mask.
        Timer1.Stop()

    End Sub

    ''' <summary>
    ''' Clears only the displayed replies. No command is queued, and the polling mask is unchanged.
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button3.Click
        For jj As Byte = 0 To 10
            lblDescr(jj).Text = ""
        Next
        lblVFUstatus.Text = ""
        lblADUstatus.Text = ""
        lblRTC.Text = ""
        lblTPoption.Text = ""

    End Sub

End Class
