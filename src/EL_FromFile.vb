Imports System.IO

''' <summary>
''' Tools › Event Log › Load from File: the twin of DL_FromFile for the file EL_FromEE saves. Load
''' lists the file in TextBox1, the number of event records in Label3 and the number of bad lines
''' in lblError.
''' </summary>
Public Class EL_FromFile

    Friend FileReadError As Integer = 0
    Friend RecInd As Integer = 0

    Private Sub EL_FromFile_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        TextBox1.Text = ""
        Label3.Text = ""
        lblError.Text = ""
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Label3.Text = ""
        Me.DialogResult = DialogResult.Cancel
    End Sub

    ''' <summary>
    ''' Reads the "Device Info:SN,Event Log," header, then the records: index, date, time, code and
    ''' description, tab-separated. Any other line is listed as it is and counted as a read error.
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Dim openFileDialog1 As New OpenFileDialog()
        Dim RecOneLine As String

        openFileDialog1.Filter = "Vortex Event Log Files (*.VEL)|*.vel|All Files (*.*)|*.*"
        openFileDialog1.FilterIndex = 1
        openFileDialog1.RestoreDirectory = True

        If openFileDialog1.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            RecInd = 0
            FileReadError = 0
            TextBox1.Text = ""
            Label3.Text = ""
            lblError.Text = ""
            Try
                Using EL_reader As New StreamReader(openFileDialog1.OpenFile())
                    RecOneLine = EL_reader.ReadLine()
                    If InStr(RecOneLine, ":") = 0 Then
                        MessageBox.Show("Not Supported format of the Event Log File: Delimiter ':' is missing" & vbCrLf & "Select only file with .VEL extension!Click [OK] to continue.", "System Monitor")
                        Exit Sub
                    End If
                    Do While RecOneLine IsNot Nothing
                        TextBox1.AppendText(RecOneLine & vbCrLf)
                        RecOneLine = EL_reader.ReadLine()
                        If RecOneLine Is Nothing Then Exit Do
                        If RecOneLine.Split(ControlChars.Tab).Length = 5 Then
                            RecInd = RecInd + 1
                        Else
                            FileReadError = FileReadError + 1
                        End If
                    Loop
                End Using
            Catch Ex As Exception
                MessageBox.Show("Cannot read file from disk. Original error: " & Ex.Message)
            End Try
            Label3.Text = RecInd.ToString
            lblError.Text = "Read Errors: " & FileReadError
        End If
    End Sub

End Class
