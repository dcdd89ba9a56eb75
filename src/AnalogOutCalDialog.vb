''' <summary>
''' Calibrates two 4-20 mA analog outputs by queuing text commands through SendComandToTxQueue and
''' using meter readings that the operator types in. btnStartCal1 (channel 1) or Button2 (channel 2)
''' sets ChannelNumber, queues test mode and a raw output of 4000, then starts Timer1. Timer1's tick
''' waits, asks for the span reading, queues a raw 400 and starts Timer2. Timer2's tick asks for the
''' offset reading, computes scale and offset, and writes them to mw,32/33 or mw,34/35.
''' ChannelNumber and AOspan1Reading carry state from the first tick to the second, so Timer2 must
''' follow Timer1 for the same channel.
''' </summary>
Public Class AnalogOutCalDialog
    ''' <summary>
    ''' Both channels use these fields, despite the "1" in their names. Timer1_Tick sets the span
    ''' and Timer2_Tick reads it, so a second calibration started between the two ticks would
    ''' overwrite it.
    ''' </summary>
    Public AOspan1Reading, AOoffset1Reading As Double
    ''' <summary>
    ''' Results of the calculation in Timer2_Tick for whichever channel was last calibrated, kept in
    ''' fields so they outlive the tick.
    ''' </summary>
    Public Out1_Scale_mA As Double
    Public Out1_Offset_mA As Double

    Public ChannelNumber As Integer
    ''' <summary>
    ''' Step index from 0 to 5 shared by cmdTest1 and cmdTest2, so a click on one also advances the
    ''' sequence of the other.
    ''' </summary>
    Public OutCurrentInd As Integer
    ''' <summary>
    ''' Hides the progress indicator until a calibration runs and makes channel 1 the default.
    ''' </summary>
    Private Sub AnalogOutCalDialog_Load(sender As System.Object, e As System.EventArgs) Handles Me.Load

        OutCurrentInd = 0
        Label7.Visible = False
        ProgressBar1.Visible = False
        ChannelNumber = 1
    End Sub

    ''' <summary>
    ''' Sends n to the same setting that write,4,Y switches into test mode, then hides the form.
    ''' Ending the dialog with a result, not Close, keeps the instance and its fields.
    ''' </summary>
    Private Sub Button1_Click(sender As System.Object, e As System.EventArgs) Handles Button1.Click
        SendComandToTxQueue("write,4,n")
        Me.DialogResult = DialogResult.Cancel

    End Sub

    Private Sub btnStartCal1_Click(sender As System.Object, e As System.EventArgs) Handles btnStartCal1.Click
        Dim response As MsgBoxResult

        ' Both tick handlers branch on ChannelNumber to pick labels, group box and command
        ' numbers, so it must be set before the timer starts.
        ChannelNumber = 1

        response = MsgBox("Make Sure 4-20 mA channel #1 is connected to AmpMetr!" & vbCrLf & _
                          "Click [OK] when done.", _
                          MsgBoxStyle.OkCancel Or MsgBoxStyle.DefaultButton2 Or MsgBoxStyle.Information, _
                          "Click [OK] to calibrate, [Cancel] to Quit")

        If response = MsgBoxResult.Ok Then
            ' Disabling the group box blocks a restart while the timers run. Each path that ends
            ' the sequence in the ticks enables it again.
            GroupBox1.Enabled = False
            Label7.Visible = True
            ' The order is mw,1000,1, then test mode, then a raw 4000 on output 0. Timer2's
            ' formula depends on this 4000.
            SendComandToTxQueue("mw,1000,1")
            SendComandToTxQueue("write,4,Y") '' Enable test mode 
            SendComandToTxQueue("write,0,4000")
            ProgressBar1.Visible = True
            ProgressBar1.Minimum = 1
            ProgressBar1.Maximum = 10
            ProgressBar1.Value = 1
            ProgressBar1.Step = 1

            Timer1.Enabled = True
            Timer1.Start()

        End If
    End Sub

    Private Sub Timer1_Tick(sender As System.Object, e As System.EventArgs) Handles Timer1.Tick
        Dim Message, Title, [Default] As String
        Dim Myvalue As Object



        Title = If(ChannelNumber = 1, "Measure Span current of Analog Output #1", "Measure Span current of Analog Output #2")
        Message = "Enter AmpMeter Reading in mA." & vbCrLf & "Click [OK] when done, Click [Cancel] to Quit"
        [Default] = ""


        ' The timer stops first so this tick runs only once. The ten one-second sleeps block the
        ' UI thread for about ten seconds. The value starts at 1, so the tenth PerformStep is held
        ' at Maximum.
        Timer1.Stop()                                                          '' stop timer
        Threading.Thread.Sleep(1000)
        ProgressBar1.PerformStep()
        Threading.Thread.Sleep(1000)
        ProgressBar1.PerformStep()
        Threading.Thread.Sleep(1000)
        ProgressBar1.PerformStep()
        Threading.Thread.Sleep(1000)
        ProgressBar1.PerformStep()
        Threading.Thread.Sleep(1000)
        ProgressBar1.PerformStep()
        Threading.Thread.Sleep(1000)
        ProgressBar1.PerformStep()
        Threading.Thread.Sleep(1000)
        ProgressBar1.PerformStep()
        Threading.Thread.Sleep(1000)
        ProgressBar1.PerformStep()
        Threading.Thread.Sleep(1000)
        ProgressBar1.PerformStep()
        Threading.Thread.Sleep(1000)
        ProgressBar1.PerformStep()
        ProgressBar1.Visible = False
        Label7.Visible = False

        Beep()

        Myvalue = InputBox(Message, Title, [Default])                          ''ask for Value
        ' Cancel, or an empty entry, ends the sequence for this channel. Its group box is enabled
        ' again and nothing more is queued.
        If Myvalue Is "" Then                                                  ''user clicked Cancel
            If ChannelNumber = 1 Then GroupBox1.Enabled = True Else GroupBox2.Enabled = True
            Return
        End If

        ' Val reads only the leading number, so "19.8" gives 19.8 and text such as "abc" gives 0.
        AOspan1Reading = Val(Myvalue)
        ' The span must be above 16 mA to go on. A lower reading, including 0 from unreadable
        ' text, ends the sequence without sending anything.
        If AOspan1Reading > 16 Then
            If ChannelNumber = 1 Then lblSpanC1.Text = Myvalue Else lblSpanC2.Text = Myvalue
            ' The raw output drops to 400 before the second wait, so the offset reading is taken
            ' at a tenth of the span's raw 4000.
            If ChannelNumber = 1 Then SendComandToTxQueue("write,0,400") Else SendComandToTxQueue("write,1,400")

            ProgressBar1.Visible = True
            ProgressBar1.Minimum = 1
            ProgressBar1.Maximum = 10
            ProgressBar1.Value = 1
            ProgressBar1.Step = 1
            Timer2.Enabled = True
            Timer2.Start()                                                     '' start wait-for-stabilization timer
            Label7.Visible = True
        Else
            ' Failure path: the indicator is hidden and the group box enabled again, so the
            ' operator can restart.
            Label7.Visible = False
            Timer1.Stop()
            If ChannelNumber = 1 Then GroupBox1.Enabled = True Else GroupBox2.Enabled = True
        End If
    End Sub

    Private Sub Timer2_Tick(sender As System.Object, e As System.EventArgs) Handles Timer2.Tick
        Dim Message, Title, [Default] As String
        Dim Myvalue As Object
        Dim offset_string As String

        Timer2.Stop()

        Threading.Thread.Sleep(1000)
        ProgressBar1.PerformStep()
        Threading.Thread.Sleep(1000)
        ProgressBar1.PerformStep()
        Threading.Thread.Sleep(1000)
        ProgressBar1.PerformStep()
        Threading.Thread.Sleep(1000)
        ProgressBar1.PerformStep()
        Threading.Thread.Sleep(1000)
        ProgressBar1.PerformStep()
        Threading.Thread.Sleep(1000)
        ProgressBar1.PerformStep()
        Threading.Thread.Sleep(1000)
        ProgressBar1.PerformStep()
        Threading.Thread.Sleep(1000)
        ProgressBar1.PerformStep()
        Threading.Thread.Sleep(1000)
        ProgressBar1.PerformStep()
        Threading.Thread.Sleep(1000)
        ProgressBar1.PerformStep()

        ProgressBar1.Visible = False
        Label7.Visible = False

        Beep()

        Title = If(ChannelNumber = 1, "Measure Offset current of Analog Output #1", "Measure Offset current of Analog Output #2")
        Message = "Enter AmpMeter Reading in mA." & vbCrLf & "Click [OK] when done, Click [Cancel] to Quit"
        [Default] = ""


        ' Cancel here also leaves the channel as it was. The span reading is kept, but no
        ' calibration values are sent.
        Myvalue = InputBox(Message, Title, [Default])
        If Myvalue Is "" Then
            If ChannelNumber = 1 Then GroupBox1.Enabled = True Else GroupBox2.Enabled = True
            Return
        End If


        AOoffset1Reading = Val(Myvalue)
        '' here we check for possible disconnect
        If AOoffset1Reading < 8 Then

            ' The span is above 16 and the offset below 8, so the denominator below is always more
            ' than 8 and cannot be zero or negative.
            If ChannelNumber = 1 Then
                lblOffsetC1.Text = Myvalue
            Else
                lblOffsetC2.Text = Myvalue
            End If

            ' 3600 is the gap between the two raw values written, 4000 and 400. Span/10 matches
            ' 400 being a tenth of 4000. Example: span 20.2 and offset 2.1 give scale 3600/18.1 =
            ' 198.895, and offset (2.02 - 2.1) * 198.895 = -15.91, which rounds to -16. Span 20.0
            ' and offset 2.0 give scale 200 and offset 0.
            Out1_Scale_mA = 3600 / (AOspan1Reading - AOoffset1Reading)
            Out1_Offset_mA = ((AOspan1Reading / 10) - AOoffset1Reading) * Out1_Scale_mA
            ' The offset is sent as a whole number, rounded away from zero, so -15.5 becomes -16
            ' rather than -15.
            offset_string = System.Math.Round(Out1_Offset_mA, 0, MidpointRounding.AwayFromZero).ToString()


            If ChannelNumber = 1 Then
                lblSpanV1.Text = Out1_Scale_mA.ToString
                lblOffsetV1.Text = offset_string
                ' The invariant culture keeps the decimal point as '.' in the command whatever the
                ' locale, while the labels use the current culture. Channel 1 uses mw,32/33 and
                ' channel 2 uses mw,34/35.
                SendComandToTxQueue("mw,32," + Out1_Scale_mA.ToString(Globalization.CultureInfo.InvariantCulture))
                SendComandToTxQueue("mw,33," + offset_string)
            Else
                lblSpanV2.Text = Out1_Scale_mA.ToString
                lblOffsetV2.Text = offset_string
                SendComandToTxQueue("mw,34," + Out1_Scale_mA.ToString(Globalization.CultureInfo.InvariantCulture))
                SendComandToTxQueue("mw,35," + offset_string)
            End If

            If ChannelNumber = 1 Then
                MessageBox.Show("Analog 4-20mA Output channel #1 Calibration has been completed." & vbCrLf & "Click [OK] to continue.")
                GroupBox1.Enabled = True
            Else
                MessageBox.Show("Analog 4-20mA Output channel #2 Calibration has been completed." & vbCrLf & "Click [OK] to continue.")
                GroupBox2.Enabled = True
            End If
        Else
            ' An offset of 8 mA or more leaves the device unchanged and ends the sequence without
            ' a completion message.
            ProgressBar1.Visible = False
            Label7.Visible = False
            If ChannelNumber = 1 Then GroupBox1.Enabled = True Else GroupBox2.Enabled = True
            Return
        End If

    End Sub

    Private Sub Button2_Click(sender As System.Object, e As System.EventArgs) Handles Button2.Click
        Dim response As MsgBoxResult

        ChannelNumber = 2

        response = MsgBox("Make Sure 4-20 mA channel #2 is connected to AmpMetr!" & vbCrLf & _
                          "Click [OK] when done.", _
                          MsgBoxStyle.OkCancel Or MsgBoxStyle.DefaultButton2 Or MsgBoxStyle.Information, _
                          "Click [OK] to calibrate, [Cancel] to Quit")

        If response = MsgBoxResult.Ok Then
            Label7.Visible = True
            GroupBox2.Enabled = False
            SendComandToTxQueue("mw,1000,1")
            SendComandToTxQueue("write,4,Y") '' Enable test mode 
            SendComandToTxQueue("write,1,4000")
            ProgressBar1.Visible = True
            ProgressBar1.Minimum = 1
            ProgressBar1.Maximum = 10
            ProgressBar1.Value = 1
            ProgressBar1.Step = 1

            Timer1.Enabled = True
            Timer1.Start()                                                     '' start wait-for-stabilization timer

        End If
    End Sub

    Private Sub txtAOut1_KeyPress(sender As System.Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txtAOut1.KeyPress
        Dim keyascii As Integer
        Dim AO1_value As Double

        keyascii = Asc(e.KeyChar)

        ' Only digits, backspace (8) and period (46) pass into the box. Enter (13) sends the
        ' value, and any other key is swallowed by setting Handled.
        If IsNumeric(Chr(keyascii)) = False And keyascii <> 8 And keyascii <> 46 Then
            If keyascii = 13 Then       '' if enter pressed
                AO1_value = Val(txtAOut1.Text)
                ' The text is sent exactly as typed, not the parsed number, and only when it
                ' parses to at least 0 and below 25. For example, "12.5" queues write,5,12.5.
                If AO1_value >= 0 And AO1_value < 25 Then SendComandToTxQueue("write,5," + txtAOut1.Text)

            Else
                keyascii = 0
            End If
        End If
        If keyascii = 0 Then e.Handled = True
    End Sub

    Private Sub txtAOut2_KeyPress(sender As System.Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txtAOut2.KeyPress
        Dim keyascii As Integer
        Dim AO2_value As Double

        keyascii = Asc(e.KeyChar)

        If IsNumeric(Chr(keyascii)) = False And keyascii <> 8 And keyascii <> 46 Then
            If keyascii = 13 Then       '' if enter pressed
                AO2_value = Val(txtAOut2.Text)
                ' Same rules as txtAOut1_KeyPress, sent to write,6 for the second output.
                If AO2_value >= 0 And AO2_value < 25 Then SendComandToTxQueue("write,6," + txtAOut2.Text)

            Else
                keyascii = 0
            End If
        End If
        If keyascii = 0 Then e.Handled = True
    End Sub

    Private Sub cmdTest1_Click(sender As System.Object, e As System.EventArgs) Handles cmdTest1.Click

        ' The cycle is 1,2,3,4,5,0, so the first click after load gives 4.0 mA and the sixth gives
        ' 0.0.
        OutCurrentInd = OutCurrentInd + 1
        If OutCurrentInd > 5 Then OutCurrentInd = 0

        Select Case OutCurrentInd
            Case 0
                SendComandToTxQueue("write,5,0.0")
                txtAOut1.Text = "0.0"
            Case 1
                SendComandToTxQueue("write,5,4.0")
                txtAOut1.Text = "4.0"
            Case 2
                SendComandToTxQueue("write,5,8.0")
                txtAOut1.Text = "8.0"
            Case 3
                SendComandToTxQueue("write,5,12.0")
                txtAOut1.Text = "12.0"
            Case 4
                SendComandToTxQueue("write,5,16.0")
                txtAOut1.Text = "16.0"
            Case 5
                SendComandToTxQueue("write,5,20.0")
                txtAOut1.Text = "20.0"
        End Select
    End Sub


    Private Sub cmdTest2_Click(sender As System.Object, e As System.EventArgs) Handles cmdTest2.Click
        ' This advances the same OutCurrentInd as cmdTest1, so after one cmdTest1 click the first
        ' click here gives 8.0, not 4.0.
        OutCurrentInd = OutCurrentInd + 1
        If OutCurrentInd > 5 Then OutCurrentInd = 0

        Select Case OutCurrentInd
            Case 0
                SendComandToTxQueue("write,6,0.0")
                txtAOut2.Text = "0.0"
            Case 1
                SendComandToTxQueue("write,6,4.0")
                txtAOut2.Text = "4.0"
            Case 2
                SendComandToTxQueue("write,6,8.0")
                txtAOut2.Text = "8.0"
            Case 3
                SendComandToTxQueue("write,6,12.0")
                txtAOut2.Text = "12.0"
            Case 4
                SendComandToTxQueue("write,6,16.0")
                txtAOut2.Text = "16.0"
            Case 5
                SendComandToTxQueue("write,6,20.0")
                txtAOut2.Text = "20.0"
        End Select
    End Sub

    Private Sub TextBox1_KeyPress(sender As System.Object, e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox1.KeyPress
        Dim keyascii As Integer
        Dim Value As Integer

        keyascii = Asc(e.KeyChar)

        ' Unlike the output boxes, a minus sign (45) is allowed here because offsets can be
        ' negative.
        If IsNumeric(Chr(keyascii)) = False And keyascii <> 8 And keyascii <> 45 And keyascii <> 46 Then
            If keyascii = 13 Then       '' if enter pressed
                If Val(TextBox1.Text) >= -50 And Val(TextBox1.Text) < 50 Then           ''are limits correct
                    ' CInt rounds .5 to the nearest even number, so 12.5 sends 12 and 13.5 sends
                    ' 14. Writing mw,33 replaces the channel 1 offset that Timer2_Tick stored.
                    Value = CInt(Val(TextBox1.Text))
                    SendComandToTxQueue("mw,33," + Value.ToString)
                    lblOffsetV1.Text = Value.ToString
                End If
            Else
                keyascii = 0
            End If
        End If
        If keyascii = 0 Then e.Handled = True
    End Sub

    Private Sub Button3_Click(sender As System.Object, e As System.EventArgs) Handles Button3.Click
        Dim Value As Integer
        ' Same range check and rounding as pressing Enter in TextBox1, so the button and the key
        ' have the same effect.
        If Val(TextBox1.Text) >= -50 And Val(TextBox1.Text) < 50 Then           ''are limits correct
            Value = CInt(Val(TextBox1.Text))
            SendComandToTxQueue("mw,33," + Value.ToString)
            lblOffsetV1.Text = Value.ToString
        End If

    End Sub

    Private Sub Button4_Click(sender As System.Object, e As System.EventArgs) Handles Button4.Click
        Dim Value As Integer
        ' Channel 2 version of Button3. It writes mw,35, the offset that Timer2_Tick sets for the
        ' second output.
        If Val(TextBox2.Text) >= -50 And Val(TextBox2.Text) < 50 Then           ''are limits correct
            Value = CInt(Val(TextBox2.Text))
            SendComandToTxQueue("mw,35," + Value.ToString)
            lblOffsetV2.Text = Value.ToString
        End If
    End Sub

    Private Sub TextBox2_KeyPress(sender As System.Object, e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox2.KeyPress
        Dim keyascii As Integer
        Dim Value As Integer

        keyascii = Asc(e.KeyChar)

        ' Same key filter as TextBox1: digits, backspace, minus and period pass, and Enter applies
        ' the offset through mw,35.
        If IsNumeric(Chr(keyascii)) = False And keyascii <> 8 And keyascii <> 45 And keyascii <> 46 Then
            If keyascii = 13 Then       '' if enter pressed
                If Val(TextBox2.Text) >= -50 And Val(TextBox2.Text) < 50 Then           ''are limits correct
                    Value = CInt(Val(TextBox2.Text))
                    SendComandToTxQueue("mw,35," + Value.ToString)
                    lblOffsetV2.Text = Value.ToString
                End If
            Else
                keyascii = 0
            End If
        End If
        If keyascii = 0 Then e.Handled = True

    End Sub
End Class
