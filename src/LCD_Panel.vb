' Serves as the settings panel for a device's local display: a display mode choice, a screen
' interval time and a 13-bit mask chosen through check boxes. On load it builds its grid of labels
' and check boxes, then queues read commands 26, 28 and 29 for the device's current values. Each
' user edit becomes a write command of the form "mw,<number>,<value>" passed to
' SendComandToTxQueue. The same value is stored on the allGiDevices entry at MainForm.CurDevInd.
' GetInstance hands out one shared panel, so reopening it reuses the controls already built.
Imports System.Data.SqlClient
Imports System.IO.Ports
Imports System.Globalization.CultureInfo


Public Class LCD_Panel
    Inherits TaskPanelBase

    Friend SetUpCompleted As Boolean = False

    ''' <summary>
    ''' Shared instance that GetInstance creates on its first call and returns on every later call.
    ''' </summary>
    Public Shared panelInstance As LCD_Panel
    ''' <summary>
    ''' Only indices 0 to 12 are filled by InitializeUserControls, so element 13 of these arrays
    ''' stays Nothing.
    ''' </summary>
    Dim labels(0 To 13) As Label
    Dim lblDescr(0 To 13) As Label
    Friend chkMask(0 To 13) As CheckBox
    Friend FormCompLoaded As Boolean = False
    Public Shared Function GetInstance() As LCD_Panel
        If panelInstance Is Nothing Then
            panelInstance = New LCD_Panel
        End If
        Return panelInstance
    End Function

    ''' <summary>
    ''' Builds the controls inside a suspended layout so the added rows are laid out in one pass,
    ''' then queues the reads. SetUpCompleted becomes True only after both steps have run.
    ''' </summary>
    Private Sub LCD_Panel_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        SuspendLayout()

        GroupBox2.Text = "Local Display Configuration"

        ExececuteMethodButton.Visible = False
        ResetValuesButton.Visible = False
        InitializeUserControls()

        ResumeLayout()
        Update()

        UpdateParameters()

        SetUpCompleted = True

    End Sub
    ''' <summary>
    ''' Each of these two buttons is hidden on load and shown again when focus leaves it.
    ''' </summary>
    Private Sub ExececuteMethodButton_Leave(sender As Object, e As EventArgs) Handles ExececuteMethodButton.Leave
        ExececuteMethodButton.Visible = True
    End Sub
    Private Sub ResetValuesButton_Leave(sender As Object, e As EventArgs) Handles ResetValuesButton.Leave
        ResetValuesButton.Visible = True
    End Sub


    ''' <summary>
    ''' Lets digits and backspace through unchanged. Enter commits the current value, and every
    ''' other key is swallowed.
    ''' </summary>
    Private Sub NumericUpDown1_KeyPress(sender As Object, e As KeyPressEventArgs) Handles NumericUpDown1.KeyPress

        Dim KeyAscii As Integer = Asc(e.KeyChar)

        ' Chr(8) is backspace, so it is let through for editing even though it is not numeric.
        If Not IsNumeric(Chr(KeyAscii)) And KeyAscii <> 8 Then
            If KeyAscii = 13 Then  ' enter key
                ' Range 1 to 300 inclusive. For example, 45 sends "mw,29,45" and stores "45" as
                ' LCD_ScreenTime, while 0 or 301 shows the message and sends nothing.
                If (NumericUpDown1.Value >= 1) And (NumericUpDown1.Value <= 300) Then
                    SendComandToTxQueue("mw,29," + NumericUpDown1.Value.ToString)
                    allGiDevices(MainForm.CurDevInd).LCD_ScreenTime = NumericUpDown1.Value.ToString


                Else
                    MessageBox.Show("Local Display Screen Interval time is out of range [1-300]: " + NumericUpDown1.Value.ToString + Chr(13) + Chr(10) + "Please correct settings and try again!")
                End If

            Else
                ' Zero marks the key as rejected for the check below. Enter never reaches this
                ' line, so it is not marked handled.
                KeyAscii = 0
            End If
        End If


        If KeyAscii = 0 Then
            e.Handled = True
        End If


    End Sub


    ''' <summary>
    ''' Fills the combo box and the grid. Both parts are guarded, so a second call adds no duplicate
    ''' items or controls.
    ''' </summary>
    Private Sub InitializeUserControls()
        Dim ii As Byte
        MethodNameLabel.Text = ""
        MethodNameLabel.Visible = False

        If ComboBox1.Items.Count = 0 Then
            ComboBox1.Items.AddRange(New Object() {"Static", "Dynamic"})
            ' Setting the selection in code does not raise SelectionChangeCommitted, so this
            ' default sends no command to the device.
            ComboBox1.SelectedItem = "Static"
        End If

        ' Column 0 holds the row numbers, column 1 the descriptions and column 3 the check boxes.
        ' Row ii in each column matches bit ii of the mask that Button2_Click builds.
        If Not FormCompLoaded Then
            labels(0) = New Label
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

            '-----------------
            lblDescr(0) = New Label
            lblDescr(0).TextAlign = ContentAlignment.MiddleLeft
            lblDescr(0).Text = "Vol Flow / Total#1"
            Me.TableLayoutPanel1.Controls.Add(lblDescr(0), 1, 0)

            lblDescr(1) = New Label
            lblDescr(1).TextAlign = ContentAlignment.MiddleLeft
            lblDescr(1).Text = "Vol Flow / Total#2"
            Me.TableLayoutPanel1.Controls.Add(lblDescr(1), 1, 1)

            lblDescr(2) = New Label
            lblDescr(2).Size = New Size(170, 20)
            lblDescr(2).TextAlign = ContentAlignment.MiddleLeft
            lblDescr(2).Text = "Mass Flow / Total#1"
            Me.TableLayoutPanel1.Controls.Add(lblDescr(2), 1, 2)

            lblDescr(3) = New Label
            lblDescr(3).Size = New Size(170, 20)
            lblDescr(3).TextAlign = ContentAlignment.MiddleLeft
            lblDescr(3).Text = "Mass Flow / Total#2"
            Me.TableLayoutPanel1.Controls.Add(lblDescr(3), 1, 3)

            lblDescr(4) = New Label
            lblDescr(4).Size = New Size(170, 20)
            lblDescr(4).TextAlign = ContentAlignment.MiddleLeft
            lblDescr(4).Text = "Total#1 / Total#2"
            Me.TableLayoutPanel1.Controls.Add(lblDescr(4), 1, 4)

            lblDescr(5) = New Label
            lblDescr(5).Size = New Size(170, 20)
            lblDescr(5).TextAlign = ContentAlignment.MiddleLeft
            lblDescr(5).Text = "Vol Flow / TempPress"
            Me.TableLayoutPanel1.Controls.Add(lblDescr(5), 1, 5)

            lblDescr(6) = New Label
            lblDescr(6).Size = New Size(170, 20)
            lblDescr(6).TextAlign = ContentAlignment.MiddleLeft
            lblDescr(6).Text = "Mass Flow / TempPress"
            Me.TableLayoutPanel1.Controls.Add(lblDescr(6), 1, 6)

            lblDescr(7) = New Label
            lblDescr(7).Size = New Size(170, 20)
            lblDescr(7).TextAlign = ContentAlignment.MiddleLeft
            lblDescr(7).Text = "Vol Flow / Mass Flow"
            Me.TableLayoutPanel1.Controls.Add(lblDescr(7), 1, 7)

            lblDescr(8) = New Label
            lblDescr(8).Size = New Size(170, 20)
            lblDescr(8).TextAlign = ContentAlignment.MiddleLeft
            lblDescr(8).Text = "Falm Stat/Talm Stat Palm Stat"
            Me.TableLayoutPanel1.Controls.Add(lblDescr(8), 1, 8)

            lblDescr(9) = New Label
            lblDescr(9).Size = New Size(170, 20)
            lblDescr(9).TextAlign = ContentAlignment.MiddleLeft
            lblDescr(9).Text = "Vol Flow / RMS1 RMS2"
            Me.TableLayoutPanel1.Controls.Add(lblDescr(9), 1, 9)

            lblDescr(10) = New Label
            lblDescr(10).Size = New Size(170, 20)
            lblDescr(10).TextAlign = ContentAlignment.MiddleLeft
            lblDescr(10).Text = "Mass Flow / Density"
            Me.TableLayoutPanel1.Controls.Add(lblDescr(10), 1, 10)

            lblDescr(11) = New Label
            lblDescr(11).Size = New Size(170, 20)
            lblDescr(11).TextAlign = ContentAlignment.MiddleLeft
            lblDescr(11).Text = "Flow Velocity / DateTime"
            Me.TableLayoutPanel1.Controls.Add(lblDescr(11), 1, 11)

            lblDescr(12) = New Label
            lblDescr(12).Size = New Size(170, 20)
            lblDescr(12).TextAlign = ContentAlignment.MiddleLeft
            lblDescr(12).Text = "F:PC F:PWM / F:AWD F:FFT"
            Me.TableLayoutPanel1.Controls.Add(lblDescr(12), 1, 12)


            ' One check box per row 0 to 12, all starting unchecked.
            For ii = 0 To 12
                chkMask(ii) = New CheckBox
                chkMask(ii).Checked = False
                Me.TableLayoutPanel1.Controls.Add(chkMask(ii), 3, ii)
            Next

            ' The user cannot toggle box 0, so bit 0 of the mask follows whatever Checked value
            ' the code gives that box.
            chkMask(0).Enabled = False


            ' Set last, so the rows above are created only once for the life of the panel.
            FormCompLoaded = True

        End If

    End Sub

    ''' <summary>
    ''' Shows the main form's progress bar and queues three read requests. Its range of 1 to 3 with
    ''' a step of 1 matches those three requests.
    ''' </summary>
    Private Sub UpdateParameters()

        MainForm.ProgressBar1.Visible = True
        MainForm.ProgressBar1.Minimum = 1
        MainForm.ProgressBar1.Maximum = 3
        MainForm.ProgressBar1.Value = 1
        MainForm.ProgressBar1.Step = 1

        ' 26, 28 and 29 are the same numbers that the write handlers use for display mode, mask
        ' and screen time.
        SendComandToTxQueue("mr,26")
        SendComandToTxQueue("mr,28")
        SendComandToTxQueue("mr,29")

    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        UpdateParameters()
    End Sub

    ''' <summary>
    ''' Builds the mask by setting bit ii for each checked box ii. With boxes 2, 3 and 5 checked,
    ''' the total is 4 + 8 + 32 = 44 and "mw,28,44" is sent. With none checked, 0 is sent.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click

        Dim orValue As Integer
        Dim total As Integer
        Dim ii As Integer

        total = 0
        For ii = 0 To 12
            If chkMask(ii).Checked Then
                orValue = 1 << ii

            Else
                orValue = 0
            End If
            ' OR accumulates the bits. Each box adds a distinct power of two, so the result equals
            ' the sum of the checked bits.
            total = orValue Or total
        Next

        SendComandToTxQueue("mw,28," & total)
        ' The stored mask is the integer just sent, so the local record matches the command.
        allGiDevices(MainForm.CurDevInd).LCD_Mask = total

    End Sub

    Private Sub NumericUpDown1_ValueChanged(sender As Object, e As EventArgs) Handles NumericUpDown1.ValueChanged

    End Sub

    ''' <summary>
    ''' Sends whatever value the control holds when it is clicked, which includes clicks on its spin
    ''' arrows. Unlike the Enter-key path, it does not check the 1 to 300 range first.
    ''' </summary>
    Private Sub NumericUpDown1_Click(sender As Object, e As EventArgs) Handles NumericUpDown1.Click
        SendComandToTxQueue("mw,29," + NumericUpDown1.Value.ToString)
        allGiDevices(MainForm.CurDevInd).LCD_ScreenTime = NumericUpDown1.Value.ToString

    End Sub

    ''' <summary>
    ''' Raised only for selections the user commits, not for changes made in code.
    ''' </summary>
    Private Sub ComboBox1_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles ComboBox1.SelectionChangeCommitted
        Dim tempSM As String

        ' Index 0 ("Static") maps to "0" and any other index ("Dynamic") maps to "1". That string
        ' is both sent as command 26 and stored as LCD_SM.
        If ComboBox1.SelectedIndex = 0 Then
            tempSM = "0"
        Else
            tempSM = "1"

        End If

        SendComandToTxQueue("mw,26," + tempSM)
        allGiDevices(MainForm.CurDevInd).LCD_SM = tempSM


    End Sub
End Class
