' Loads a tab-separated .epr file into CF_Export.myValue, lists it, then uploads addresses 20 to
' 218 to the device. Button3 parses the file by line order and sets Array_Loaded on success.
' Button1 checks that flag and looks for ERROR entries from index 20 onward, then starts Timer1.
' Timer1 queues one "mw,address,value" command per tick and closes the dialog after the last one.
' The values live in the public myValue array on the CF_Export default instance, so both forms
' share them.
Imports System.IO

Public Class CF_Import
    Public EE_Address As Integer
    ''' <summary>
    ''' Counts lines without a tab plus missing lines, but only for addresses 0 to 218.
    ''' </summary>
    Public FileReadError As Integer
    Public Array_Loaded As Boolean = False

    Private Sub CF_Import_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        EE_Address = 0
        FileReadError = 0
        lblError.Visible = False
        Array_Loaded = False
        TextBox1.Text = ""
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Timer1.Enabled = False
        Me.DialogResult = DialogResult.Cancel
    End Sub

    ''' <summary>
    ''' Each opened file overwrites CF_Export.myValue by position: line n goes to address n-1.
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Dim myStream As Stream = Nothing
        Dim openDialog As OpenFileDialog = New OpenFileDialog()
        Dim strLine As String
        Dim strTab As String = vbTab
        Dim delimPos As Integer
        Dim strLine_txt As String
        Dim i As Integer
        EE_Address = 0
        FileReadError = 0

        openDialog.InitialDirectory = "c:\"
        openDialog.Filter = "EEPROM Files (*.EPR)|*.epr|All Files (*.*)|*.*"
        openDialog.FilterIndex = 1
        openDialog.RestoreDirectory = True

        If openDialog.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            ' Cleared before parsing, so a read that throws leaves the upload blocked.
            Array_Loaded = False
            Try
                myStream = openDialog.OpenFile()
                If (myStream IsNot Nothing) Then
                    Using reader As StreamReader = New StreamReader(myStream)
                        Do
                            strLine = reader.ReadLine
                            ' InStr is 1-based, so for "5<TAB>12" delimPos is 2 and Mid from 3
                            ' yields "12"; the number before the tab is not used.
                            delimPos = InStr(strLine, strTab)
                            If delimPos > 0 Then
                                CF_Export.myValue(EE_Address) = Mid(strLine, delimPos + 1)
                            Else
                                ' A line with no tab is stored as ERROR and counted. Past the end
                                ' of the file strLine is Nothing, where InStr gives 0, so a file
                                ' with fewer than 219 lines marks every missing address ERROR.
                                If EE_Address < 219 Then
                                    CF_Export.myValue(EE_Address) = "ERROR"
                                    FileReadError = FileReadError + 1
                                End If
                            End If
                            EE_Address = EE_Address + 1
                        Loop While (strLine IsNot Nothing Or EE_Address < 219)
                    End Using

                    ' Cleared so that appending starts from an empty box when a second file is
                    ' opened.
                    TextBox1.Text = ""
                    'load and display EEPROM set values
                    For i = 0 To 218
                        If CF_Export.myValue(i) = "ERROR" Then
                            TextBox1.ForeColor = Color.Red
                        End If

                        strLine_txt = i & vbTab & CF_Export.myValue(i) & vbCrLf
                        TextBox1.AppendText(strLine_txt)
                        TextBox1.ScrollToCaret()
                        ' The box has one text colour, so it stays red once an ERROR line is listed.
                        If FileReadError = 0 Then TextBox1.ForeColor = Color.Black
                    Next i

                    ' The label stays hidden when the file parsed cleanly, and it is not reset
                    ' between files within one showing.
                    If FileReadError > 0 Then
                        lblError.Visible = True
                        lblError.Text = "Read Errors: " & FileReadError.ToString
                    End If

                    Array_Loaded = True

                End If
            Catch Ex As Exception
                ' Any read failure ends up here with Array_Loaded still False, so Button1 refuses
                ' the upload.
                MessageBox.Show("Cannot read file from disk. Original error: " & Ex.Message)
            Finally
                If (myStream IsNot Nothing) Then
                    myStream.Close()
                End If
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Addresses 0 to 19 are never written by this form, so file values there are only displayed.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click

        ' An ERROR (a line without a tab, or one missing from the file) at an address that would
        ' be uploaded stops the upload.
        If Array_Loaded = True And Array.IndexOf(CF_Export.myValue, "ERROR", 20) < 0 Then
            ProgressBar1.Visible = True
            ProgressBar1.Minimum = 1
            ' The upload covers 199 addresses, 20 to 218, and stepping from 1 with a maximum of
            ' 198 fills the bar.
            ProgressBar1.Maximum = 198
            ProgressBar1.Value = 1
            ProgressBar1.Step = 1
            Label1.Visible = True
            Label1.Text = "0 %"

            ' Timer1 starts at the first writable address, matching the search start used in the
            ' check above.
            EE_Address = 20

            ' At 200 ms per command, 199 writes take about 40 seconds.
            Timer1.Interval = 200
            Timer1.Enabled = True
            Timer1.Start()
        Else
            MessageBox.Show("Meter Configuration Parameters have not been Loaded from *.EPR file!" & vbCrLf &
                            "Please try [Open File] again! Click [OK] to continue.", "System Monitor")

        End If

    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick

        Timer1.Stop()

        If EE_Address < 219 Then
            ' Address 20 shows 0, address 119 shows 99/198*100 = 50, and address 218 shows 100.
            Dim percent As Integer = CInt((EE_Address - 20) / 198 * 100)
            Label1.Text = percent.ToString & " %"
            ' mw command Format is EEPROM "mw,address,value", where address = 20 to 218
            ' Example: write data value 3 to EEPROM address 20 = "mw,20,3"

            Call SendComandToTxQueue("mw," + EE_Address.ToString + "," + CF_Export.myValue(EE_Address))
            ' After address 218 is queued, this reaches 219 and the next tick ends the upload.
            EE_Address = EE_Address + 1
            ProgressBar1.PerformStep()
            Timer1.Start()
        Else
            ' Stop. Nothing more to do here
            Timer1.Enabled = False
            ProgressBar1.Visible = False
            MessageBox.Show("Meter Configuration Parameters Table has been Up Loaded to the EEPROM." & vbCrLf &
                            "Click [OK] to continue.", "System Monitor")
            ' The success message appears once every command is queued, not when the device
            ' confirms the writes.
            Me.DialogResult = DialogResult.Cancel
        End If

    End Sub
End Class
