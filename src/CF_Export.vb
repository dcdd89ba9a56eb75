' Reads the device's 219 EEPROM addresses, lists them and saves them to a file. Loading the form
' resets state and starts Timer1, which queues one "mr,address" command per tick for addresses 0
' to 218. Once Timer2 fires, it lists myIndex and myValue as tab-separated rows and sets
' EE_Loaded, which the save button requires. The save button writes the same rows to a file.
' myValue is public and is also filled by CF_Import.
Imports System.IO

Public Class CF_Export
    ''' <summary>
    ''' An upper bound of 219 gives 220 slots, and every loop here uses indices 0 to 218.
    ''' </summary>
    Public myIndex(219) As String
    Public myValue(219) As String
    Public EE_Export_Active As Boolean = False
    Public EE_Address As Integer
    ''' <summary>
    ''' Only Timer2 sets this to True, so saving is refused until the table has been listed.
    ''' </summary>
    Public EE_Loaded As Boolean = False

    ''' <summary>
    ''' Load is raised on every showing, so each opening starts a new read.
    ''' </summary>
    Private Sub CF_Export_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        EE_Export_Active = True
        EE_Address = 0
        Timer1.Enabled = False
        Timer2.Enabled = False
        TextBox1.Text = ""

        Call LoadEEtoArray()
    End Sub

    ''' <summary>
    ''' Disabling Timer1 first stops further read commands from being queued after the dialog
    ''' closes.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        EE_Export_Active = False
        Timer1.Enabled = False
        Me.DialogResult = DialogResult.Cancel
    End Sub

    ''' <summary>
    ''' Returns True at once; the reads happen on later Timer1 ticks, so the result does not mean
    ''' any data arrived.
    ''' </summary>
    Private Function LoadEEtoArray() As Boolean
        ' Loads Data stored in EEPROM
        ' Set up progress bar
        Dim success As Boolean

        success = True
        EE_Loaded = False

        ProgressBar1.Visible = True
        ProgressBar1.Minimum = 1
        ProgressBar1.Maximum = 219
        ProgressBar1.Value = 1
        ProgressBar1.Step = 1
        Label1.Visible = True
        Label1.Text = "0 %"

        EE_Address = 0

        ' At 125 ms per command, the 219 reads take about 27 seconds.
        Timer1.Interval = 125
        Timer1.Enabled = True
        Timer1.Start()

        LoadEEtoArray = success
    End Function

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ' Stopping the timer during the tick means the next interval is only counted once this
        ' command has been queued and the timer is restarted.
        Timer1.Stop()

        If EE_Address < 219 Then
            ' Division is floating point and CInt rounds, so address 109 gives 109/218*100 = 50
            ' and address 218 gives 100.
            dim percent as Integer = CInt(EE_Address / 218 * 100)
            Label1.Text = percent.ToString & " %"
            ' mr command Format is EEPROM "mr,address", where address = 0 to 218
            ' Example: retrieve the EEPROM data for address 20 = "mr,20"
            Call SendComandToTxQueue("mr," + EE_Address.ToString())
            ' When this reaches 219, the next tick takes the Else branch and disables the timer.
            EE_Address = EE_Address + 1
            ProgressBar1.PerformStep()
            Timer1.Start()
        Else
            ' Stop. Nothing more to do here
            Timer1.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Each row is index, tab, value, so the text box matches the saved file's layout.
    ''' </summary>
    Private Sub Timer2_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer2.Tick
        Dim strLine As String
        Dim j As Integer
        ProgressBar1.Visible = False
        Label1.Visible = False

        For j = 0 To 218
            strLine = myIndex(j) & vbTab & myValue(j) & vbCrLf
            TextBox1.AppendText(strLine)
            TextBox1.ScrollToCaret()
        Next j
        EE_Loaded = True
        Timer2.Stop()
        Timer2.Enabled = False
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim myStream As Stream
        Dim saveDialog As SaveFileDialog = New SaveFileDialog()

        If EE_Loaded = True Then

            saveDialog.Filter = "EEPROM Files (*.EPR)|*.epr|All Files (*.*)|*.*"
            saveDialog.FilterIndex = 1
            saveDialog.RestoreDirectory = True
            ' The suggested file name is the value stored at address 1.
            saveDialog.FileName = myValue(1)

            If saveDialog.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                myStream = saveDialog.OpenFile()
                If (myStream IsNot Nothing) Then
                    Using writer As StreamWriter = New StreamWriter(myStream)
                        For i As Integer = 0 To 218
                            ' The format is "index<TAB>value"; CF_Import keeps only the text after
                            ' the first tab.
                            writer.WriteLine(myIndex(i) & vbTab & myValue(i))
                        Next
                        writer.Close()
                    End Using

                    myStream.Close()
                    MessageBox.Show("Meter Configuration Parameters Table has been Saved." & vbCrLf &
                                    "Click [OK] to continue.", "System Monitor")
                End If
            End If

        Else
            MessageBox.Show("Meter Configuration Parameters have not been Loaded from EEPROM!" & vbCrLf &
                            "Please try again! Click [OK] to continue.", "System Monitor")
        End If

        ' Either branch closes the dialog with Cancel, including when nothing was loaded.
        EE_Export_Active = False
        Me.DialogResult = DialogResult.Cancel
    End Sub
End Class
