' Builds a four-column, sixteen-row grid of alarm event bits and exchanges them with a device
' through text commands queued on ComPorts. On first load the grid is filled with bit numbers,
' fixed descriptions, "O" status labels and unchecked mask checkboxes. The panel then queues the
' "de" and "dm" query commands. The Update button sends the same queries, Reset sends "de,r", and
' Set packs the sixteen checkboxes into a mask and sends it as "dm," plus a four-digit hex value.
' GetInstance keeps one shared panel, and the FormCompLoaded flag stops the grid from being built
' twice.
Option Explicit On
Public Class AER_Panel


    Inherits TaskPanelBase
    ''' <summary>
    ''' Each array is declared with upper bound 16, which gives 17 slots, but only indices 0 through
    ''' 15 are filled below, so slot 16 stays Nothing.
    ''' </summary>
    Private labels(16) As Label
    Private lblDescr(16) As Label
    ''' <summary>
    ''' Ulabels (column 2) and chkMask (column 3) are Friend, so other code in the assembly can read
    ''' or change the status text and mask checkboxes directly; index i always sits in grid row i.
    ''' </summary>
    Friend Ulabels(16) As Label
    Friend chkMask(16) As CheckBox
    ''' <summary>
    ''' Becomes True only at the end of the Load handler, after the grid is built and the first
    ''' query commands are queued.
    ''' </summary>
    Friend SetUpCompleted As Boolean = False
    ''' <summary>
    ''' Guards InitializeUserControls so the 64 grid controls are created and added only once, even
    ''' if Load runs again.
    ''' </summary>
    Friend FormCompLoaded As Boolean = False
    ''' <summary>
    ''' Holds the single panel handed out by GetInstance; it is Public, so code outside the class
    ''' can also replace it.
    ''' </summary>
    Public Shared panelInstance As AER_Panel

    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Creates the panel on the first call only; every later call returns the same object until
    ''' panelInstance is changed.
    ''' </summary>
    Public Shared Function GetInstance() As AER_Panel
        If panelInstance Is Nothing Then
            panelInstance = New AER_Panel()
        End If
        Return panelInstance
    End Function

    ''' <summary>
    ''' Layout is suspended while the grid controls are added and resumed afterwards, then Update
    ''' paints the panel before the device queries are queued. SetUpCompleted is set last, so it is
    ''' only True once those queries are queued.
    ''' </summary>
    Private Sub AER_Panel_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Me.SuspendLayout()
        Me.GroupBox2.Text = "Alarm Events Register"
        InitializeUserControls()
        Me.ResumeLayout()
        Me.Update()
        UpdateParameters()

        SetUpCompleted = True
    End Sub
    ''' <summary>
    ''' Grid layout used throughout: column 0 holds the bit number, column 1 the description, column
    ''' 2 the status label, column 3 the mask checkbox, and row r is bit r. Some labels get an
    ''' explicit 30x20 or 130x20 size and the rest keep the Label default.
    ''' </summary>
    Private Sub InitializeUserControls()
        MethodNameLabel.Text = ""
        MethodNameLabel.Visible = False

        ' Skipped entirely once FormCompLoaded is True, so a second Load does not add duplicate
        ' controls to TableLayoutPanel1.
        If FormCompLoaded = False Then
            ' Column 0, row 0: the bit number label for bit 0; the next fifteen blocks repeat this
            ' for rows 1 to 15.
            labels(0) = New Label
            labels(0).Size = New Size(30, 20)
            labels(0).TextAlign = ContentAlignment.MiddleLeft
            labels(0).Text = "0"
            TableLayoutPanel1.Controls.Add(labels(0), 0, 0)

            labels(1) = New Label
            labels(1).Size = New Size(30, 20)
            labels(1).TextAlign = ContentAlignment.MiddleLeft
            labels(1).Text = "1"
            TableLayoutPanel1.Controls.Add(labels(1), 0, 1)

            labels(2) = New Label
            labels(2).Size = New Size(30, 20)
            labels(2).TextAlign = ContentAlignment.MiddleLeft
            labels(2).Text = "2"
            TableLayoutPanel1.Controls.Add(labels(2), 0, 2)

            labels(3) = New Label
            labels(3).Size = New Size(30, 20)
            labels(3).TextAlign = ContentAlignment.MiddleLeft
            labels(3).Text = "3"
            TableLayoutPanel1.Controls.Add(labels(3), 0, 3)

            labels(4) = New Label
            labels(4).TextAlign = ContentAlignment.MiddleLeft
            labels(4).Text = "4"
            TableLayoutPanel1.Controls.Add(labels(4), 0, 4)

            labels(5) = New Label
            labels(5).TextAlign = ContentAlignment.MiddleLeft
            labels(5).Text = "5"
            TableLayoutPanel1.Controls.Add(labels(5), 0, 5)

            labels(6) = New Label
            labels(6).TextAlign = ContentAlignment.MiddleLeft
            labels(6).Text = "6"
            TableLayoutPanel1.Controls.Add(labels(6), 0, 6)

            labels(7) = New Label
            labels(7).TextAlign = ContentAlignment.MiddleLeft
            labels(7).Text = "7"
            TableLayoutPanel1.Controls.Add(labels(7), 0, 7)

            labels(8) = New Label
            labels(8).TextAlign = ContentAlignment.MiddleLeft
            labels(8).Text = "8"
            TableLayoutPanel1.Controls.Add(labels(8), 0, 8)

            labels(9) = New Label
            labels(9).Size = New Size(30, 20)
            labels(9).TextAlign = ContentAlignment.MiddleLeft
            labels(9).Text = "9"
            TableLayoutPanel1.Controls.Add(labels(9), 0, 9)

            labels(10) = New Label
            labels(10).Size = New Size(30, 20)
            labels(10).TextAlign = ContentAlignment.MiddleLeft
            labels(10).Text = "10"
            TableLayoutPanel1.Controls.Add(labels(10), 0, 10)

            labels(11) = New Label
            labels(11).TextAlign = ContentAlignment.MiddleLeft
            labels(11).Text = "11"
            TableLayoutPanel1.Controls.Add(labels(11), 0, 11)

            labels(12) = New Label
            labels(12).TextAlign = ContentAlignment.MiddleLeft
            labels(12).Text = "12"
            TableLayoutPanel1.Controls.Add(labels(12), 0, 12)

            labels(13) = New Label
            labels(13).TextAlign = ContentAlignment.MiddleLeft
            labels(13).Text = "13"
            TableLayoutPanel1.Controls.Add(labels(13), 0, 13)

            labels(14) = New Label
            labels(14).TextAlign = ContentAlignment.MiddleLeft
            labels(14).Text = "14"
            TableLayoutPanel1.Controls.Add(labels(14), 0, 14)

            labels(15) = New Label
            labels(15).TextAlign = ContentAlignment.MiddleLeft
            labels(15).Text = "15"
            TableLayoutPanel1.Controls.Add(labels(15), 0, 15)


            ' Descriptions are fixed text, one per bit, placed in column 1 on the same row as the
            ' bit number.
            lblDescr(0) = New Label
            lblDescr(0).TextAlign = ContentAlignment.MiddleLeft
            lblDescr(0).Text = "CPU Temp. High"
            TableLayoutPanel1.Controls.Add(lblDescr(0), 1, 0)

            lblDescr(1) = New Label
            lblDescr(1).TextAlign = ContentAlignment.MiddleLeft
            lblDescr(1).Text = "Frequency > High Limit"
            TableLayoutPanel1.Controls.Add(lblDescr(1), 1, 1)

            lblDescr(2) = New Label
            lblDescr(2).TextAlign = ContentAlignment.MiddleLeft
            lblDescr(2).Text = "High Flow Alarm"
            TableLayoutPanel1.Controls.Add(lblDescr(2), 1, 2)

            lblDescr(3) = New Label
            lblDescr(3).Size = New Size(130, 20)
            lblDescr(3).TextAlign = ContentAlignment.MiddleLeft
            lblDescr(3).Text = "Low Flow Alarm"
            TableLayoutPanel1.Controls.Add(lblDescr(3), 1, 3)

            lblDescr(4) = New Label
            lblDescr(4).Size = New Size(130, 20)
            lblDescr(4).TextAlign = ContentAlignment.MiddleLeft
            lblDescr(4).Text = "High Temp. Alarm"
            TableLayoutPanel1.Controls.Add(lblDescr(4), 1, 4)

            lblDescr(5) = New Label
            lblDescr(5).TextAlign = ContentAlignment.MiddleLeft
            lblDescr(5).Text = "Low Temp. Alarm"
            TableLayoutPanel1.Controls.Add(lblDescr(5), 1, 5)

            lblDescr(6) = New Label
            lblDescr(6).Size = New Size(130, 20)
            lblDescr(6).TextAlign = ContentAlignment.MiddleLeft
            lblDescr(6).Text = "High Pressure Alarm"
            TableLayoutPanel1.Controls.Add(lblDescr(6), 1, 6)

            lblDescr(7) = New Label
            lblDescr(7).Size = New Size(130, 20)
            lblDescr(7).TextAlign = ContentAlignment.MiddleLeft
            lblDescr(7).Text = "Low Pressure Alarm"
            TableLayoutPanel1.Controls.Add(lblDescr(7), 1, 7)

            lblDescr(8) = New Label
            lblDescr(8).Size = New Size(130, 20)
            lblDescr(8).TextAlign = ContentAlignment.MiddleLeft
            lblDescr(8).Text = "Totalizer#1 > Limit"
            TableLayoutPanel1.Controls.Add(lblDescr(8), 1, 8)

            lblDescr(9) = New Label
            lblDescr(9).Size = New Size(130, 20)
            lblDescr(9).TextAlign = ContentAlignment.MiddleLeft
            lblDescr(9).Text = "Totalizer#2 > Limit"
            TableLayoutPanel1.Controls.Add(lblDescr(9), 1, 9)

            lblDescr(10) = New Label
            lblDescr(10).Size = New Size(130, 20)
            lblDescr(10).TextAlign = ContentAlignment.MiddleLeft
            lblDescr(10).Text = "Opt. Pulse Output Queue"
            TableLayoutPanel1.Controls.Add(lblDescr(10), 1, 10)

            lblDescr(11) = New Label
            lblDescr(11).Size = New Size(130, 20)
            lblDescr(11).TextAlign = ContentAlignment.MiddleLeft
            lblDescr(11).Text = "Flow Turbulence"
            TableLayoutPanel1.Controls.Add(lblDescr(11), 1, 11)

            lblDescr(12) = New Label
            lblDescr(12).Size = New Size(130, 20)
            lblDescr(12).TextAlign = ContentAlignment.MiddleLeft
            lblDescr(12).Text = "Flow < Cut Off"
            TableLayoutPanel1.Controls.Add(lblDescr(12), 1, 12)

            lblDescr(13) = New Label
            lblDescr(13).Size = New Size(130, 20)
            lblDescr(13).TextAlign = ContentAlignment.MiddleLeft
            lblDescr(13).Text = "Event Log Overflow"
            TableLayoutPanel1.Controls.Add(lblDescr(13), 1, 13)

            lblDescr(14) = New Label
            lblDescr(14).Size = New Size(130, 20)
            lblDescr(14).TextAlign = ContentAlignment.MiddleLeft
            lblDescr(14).Text = "Data Log Overflow"
            TableLayoutPanel1.Controls.Add(lblDescr(14), 1, 14)

            lblDescr(15) = New Label
            lblDescr(15).Size = New Size(130, 20)
            lblDescr(15).TextAlign = ContentAlignment.MiddleLeft
            lblDescr(15).Text = "System Log Event"
            TableLayoutPanel1.Controls.Add(lblDescr(15), 1, 15)


            ' Every status label starts as "O"; no code in this class changes it afterwards.
            Ulabels(0) = New Label
            Ulabels(0).Size = New Size(30, 20)
            Ulabels(0).TextAlign = ContentAlignment.MiddleLeft
            Ulabels(0).Text = "O"
            TableLayoutPanel1.Controls.Add(Ulabels(0), 2, 0)

            Ulabels(1) = New Label
            Ulabels(1).Size = New Size(30, 20)
            Ulabels(1).TextAlign = ContentAlignment.MiddleLeft
            Ulabels(1).Text = "O"
            TableLayoutPanel1.Controls.Add(Ulabels(1), 2, 1)

            Ulabels(2) = New Label
            Ulabels(2).Size = New Size(30, 20)
            Ulabels(2).TextAlign = ContentAlignment.MiddleLeft
            Ulabels(2).Text = "O"
            TableLayoutPanel1.Controls.Add(Ulabels(2), 2, 2)

            Ulabels(3) = New Label
            Ulabels(3).Size = New Size(30, 20)
            Ulabels(3).TextAlign = ContentAlignment.MiddleLeft
            Ulabels(3).Text = "O"
            TableLayoutPanel1.Controls.Add(Ulabels(3), 2, 3)

            Ulabels(4) = New Label
            Ulabels(4).TextAlign = ContentAlignment.MiddleLeft
            Ulabels(4).Text = "O"
            TableLayoutPanel1.Controls.Add(Ulabels(4), 2, 4)

            Ulabels(5) = New Label
            Ulabels(5).TextAlign = ContentAlignment.MiddleLeft
            Ulabels(5).Text = "O"
            TableLayoutPanel1.Controls.Add(Ulabels(5), 2, 5)

            Ulabels(6) = New Label
            Ulabels(6).TextAlign = ContentAlignment.MiddleLeft
            Ulabels(6).Text = "O"
            TableLayoutPanel1.Controls.Add(Ulabels(6), 2, 6)

            Ulabels(7) = New Label
            Ulabels(7).TextAlign = ContentAlignment.MiddleLeft
            Ulabels(7).Text = "O"
            TableLayoutPanel1.Controls.Add(Ulabels(7), 2, 7)

            Ulabels(8) = New Label
            Ulabels(8).TextAlign = ContentAlignment.MiddleLeft
            Ulabels(8).Text = "O"
            TableLayoutPanel1.Controls.Add(Ulabels(8), 2, 8)

            Ulabels(9) = New Label
            Ulabels(9).Size = New Size(30, 20)
            Ulabels(9).TextAlign = ContentAlignment.MiddleLeft
            Ulabels(9).Text = "O"
            TableLayoutPanel1.Controls.Add(Ulabels(9), 2, 9)

            Ulabels(10) = New Label
            Ulabels(10).Size = New Size(30, 20)
            Ulabels(10).TextAlign = ContentAlignment.MiddleLeft
            Ulabels(10).Text = "O"
            TableLayoutPanel1.Controls.Add(Ulabels(10), 2, 10)

            Ulabels(11) = New Label
            Ulabels(11).TextAlign = ContentAlignment.MiddleLeft
            Ulabels(11).Text = "O"
            TableLayoutPanel1.Controls.Add(Ulabels(11), 2, 11)

            Ulabels(12) = New Label
            Ulabels(12).TextAlign = ContentAlignment.MiddleLeft
            Ulabels(12).Text = "O"
            TableLayoutPanel1.Controls.Add(Ulabels(12), 2, 12)

            Ulabels(13) = New Label
            Ulabels(13).TextAlign = ContentAlignment.MiddleLeft
            Ulabels(13).Text = "O"
            TableLayoutPanel1.Controls.Add(Ulabels(13), 2, 13)

            Ulabels(14) = New Label
            Ulabels(14).TextAlign = ContentAlignment.MiddleLeft
            Ulabels(14).Text = "O"
            TableLayoutPanel1.Controls.Add(Ulabels(14), 2, 14)

            Ulabels(15) = New Label
            Ulabels(15).TextAlign = ContentAlignment.MiddleLeft
            Ulabels(15).Text = "O"
            TableLayoutPanel1.Controls.Add(Ulabels(15), 2, 15)

            ' One unchecked checkbox per row in column 3. Checkbox i supplies bit i when cmdSet
            ' builds the mask.
            For i As Byte = 0 To 15

                chkMask(i) = New CheckBox
                chkMask(i).Checked = False
                TableLayoutPanel1.Controls.Add(chkMask(i), 3, i)
            Next

            ' Set only after all four columns exist, so the guard above sees a complete grid on
            ' any later call.
            FormCompLoaded = True
        End If

    End Sub
    ''' <summary>
    ''' Does not clear anything locally; it repeats the startup queries so the values are read again
    ''' from the device.
    ''' </summary>
    Private Sub ResetValuesButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ResetValuesButton.Click
        UpdateParameters()
    End Sub

    Private Sub ExececuteMethodButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ExececuteMethodButton.Click


    End Sub


    ''' <summary>
    ''' Shows the main form's progress bar with range 1 to 2, starting at 1 with step 1. It then
    ''' queues "de" followed by "dm" in that order. Nothing in this class advances or hides the bar
    ''' again.
    ''' </summary>
    Private Sub UpdateParameters()

        MainForm.ProgressBar1.Visible = True
        MainForm.ProgressBar1.Minimum = 1
        MainForm.ProgressBar1.Maximum = 2
        MainForm.ProgressBar1.Value = 1
        MainForm.ProgressBar1.Step = 1

        ' Queued in this order, "de" before "dm", the same order used at startup and by cmdUpdate.
        ComPorts.SendComandToTxQueue("de")
        ComPorts.SendComandToTxQueue("dm")

    End Sub



    ''' <summary>
    ''' Sends the same two queries as UpdateParameters but leaves the progress bar untouched.
    ''' </summary>
    Private Sub cmdUpdate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdUpdate.Click
        ComPorts.SendComandToTxQueue("de")
        ComPorts.SendComandToTxQueue("dm")
    End Sub

    ''' <summary>
    ''' Sends "de" with the argument "r"; unlike Update and Set, it queues no follow-up query.
    ''' </summary>
    Private Sub cmdReset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdReset.Click
        ComPorts.SendComandToTxQueue("de,r")
    End Sub

    ''' <summary>
    ''' Packs the sixteen checkboxes into an integer mask and sends it as "dm," plus a hex argument
    ''' with four digits.
    ''' </summary>
    Private Sub cmdSet_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSet.Click
        Dim bitValue As Integer
        Dim argValue As String
        Dim i As Integer
        Dim maskValue As Integer = 0
        Dim hexDigits As String

        ' Checkbox i contributes 1 << i when checked and 0 otherwise. For example, with boxes 0
        ' and 4 checked, 1 Or 16 gives 17. With all sixteen checked the mask reaches 65535, which
        ' still fits in an Integer.
        For i = 0 To 15
            If chkMask(i).Checked Then
                bitValue = 1 << i
            Else
                bitValue = 0
            End If
            maskValue = bitValue Or maskValue
        Next


        ' Hex gives uppercase digits without leading zeros, for example 17 becomes "11" and 40960
        ' (bit 15 plus bit 13) becomes "A000". A mask of 0 gives "0".
        hexDigits = Hex(maskValue)

        ' Left-pads the digits to four. For example, "11" takes the two-digit branch and becomes
        ' "0x0011", and "0" becomes "0x0000". Because the mask never exceeds 65535, the Else
        ' branch always receives exactly four digits.
        If Len(hexDigits) = 0 Then
            argValue = "0x0000"
        ElseIf Len(hexDigits) = 1 Then
            argValue = "0x000" & hexDigits
        ElseIf Len(hexDigits) = 2 Then
            argValue = "0x00" & hexDigits
        ElseIf Len(hexDigits) = 3 Then
            argValue = "0x0" & hexDigits
        Else
            argValue = "0x" & hexDigits
        End If

        ' With boxes 0 and 4 checked, the queued command is "dm,0x0011".
        ComPorts.SendComandToTxQueue("dm," & argValue)

    End Sub

End Class
