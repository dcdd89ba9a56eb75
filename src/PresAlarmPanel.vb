' Provides a pressure alarm settings panel for the currently selected device. On load it queues a
' "pa,s" request. The execute button validates the typed PSI limits, then queues a "pa,..."
' command only for each setting that differs from the values cached in allGiDevices for
' MainForm.CurDevInd. The limits are converted to pascals before they are sent. GetInstance lets
' callers share one panel, and SetUpCompleted becomes true only after load has queued its first
' request.
Partial Public Class PresAlarmPanel

    Public Shared panelInstance As PresAlarmPanel
    Private searchResults As System.Collections.ObjectModel.ReadOnlyCollection(Of String)
    Private directory As String
    Private recurse As Boolean
    Private wildCards() As String

    Friend SetUpCompleted As Boolean = False

    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Creates the panel on the first call and returns that same object afterwards. Because
    ''' panelInstance is public, code that sets it to Nothing makes the next call build a new panel.
    ''' </summary>
    Public Shared Function GetInstance() As PresAlarmPanel
        If panelInstance Is Nothing Then
            panelInstance = New PresAlarmPanel
        End If
        Return panelInstance
    End Function

    Private Sub PresAlarmPanel_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.SuspendLayout()
        Me.GroupBox2.Text = "Pressure Alarm"
        ExececuteMethodButton.Visible = True
        InitializeUserControls()
        Me.ResumeLayout()
        Me.Update()

        ' The request is queued only after layout has resumed and the form has updated;
        ' SetUpCompleted is set after it.
        UpdateParameters()
        SetUpCompleted = True
    End Sub

    Private Sub InitializeUserControls()
        MethodNameLabel.Text = ""
        MethodNameLabel.Visible = False
    End Sub

    Private Sub UpdateParameters()
        ' Both load and the reset button come here, so resetting only re-requests settings; this
        ' class never writes the text boxes itself.
        SendComandToTxQueue("pa,s")
    End Sub

    Private Sub txtAlarmHPL_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtAlarmHPL.KeyPress
        Dim KeyAscii As Integer = Asc(e.KeyChar)
        ' Lets digits, backspace (8) and the period (46) through; any other key is set to 0 and
        ' then swallowed via e.Handled.
        If Not (IsNumeric(Chr(KeyAscii))) And KeyAscii <> 8 And KeyAscii <> 46 Then
            ' Backspace key = 8 
            'user enter (.) in numeric textbox 
            KeyAscii = 0
        End If

        If KeyAscii = 0 Then
            e.Handled = True
        End If
    End Sub

    Private Sub txtAlarmLPL_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtAlarmLPL.KeyPress
        Dim KeyAscii As Integer = Asc(e.KeyChar)
        ' Uses the same key filter as the high-limit box.
        If Not (IsNumeric(Chr(KeyAscii))) And KeyAscii <> 8 And KeyAscii <> 46 Then
            ' Backspace key = 8 
            'user enter (.) in numeric textbox 
            KeyAscii = 0
        End If

        If KeyAscii = 0 Then
            e.Handled = True
        End If
    End Sub

    Private Sub ExececuteMethodButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ExececuteMethodButton.Click
        Dim cmd As String
        Dim newval_d As Double
        Dim newval_s As String
        If CheckLimits(txtAlarmHPL.Text, txtAlarmLPL.Text) Then
            ' Comparing with the cached device value means an unchanged limit queues nothing.
            If Val(txtAlarmHPL.Text) <> Val(allGiDevices(MainForm.CurDevInd).HighPresAlarmLimit) Then
                ' 6894.757 Pa per PSI; 100 PSI gives 689475.7, which is formatted with invariant
                ' culture as "689475.7", and a zero value hits the format's zero section and
                ' becomes "0".
                newval_d = Val(txtAlarmHPL.Text) * 6894.757 'convert to Pa
                newval_s = newval_d.ToString("#######.#;;0", Globalization.CultureInfo.InvariantCulture)
                SendComandToTxQueue("pa,h," + newval_s)
            End If
            If Val(txtAlarmLPL.Text) <> Val(allGiDevices(MainForm.CurDevInd).LowPresAlarmLimit) Then
                newval_d = Val(txtAlarmLPL.Text) * 6894.757 'convert to Pa
                newval_s = newval_d.ToString("#######.#;;0", Globalization.CultureInfo.InvariantCulture)
                SendComandToTxQueue("pa,l," + newval_s)
            End If
            ' A checked RadioButton1 means "E", otherwise "D"; it is queued only when it differs
            ' from PresAlarmMode.
            If RadioButton1.Checked Then
                cmd = "E"
            Else
                cmd = "D"
            End If
            If allGiDevices(MainForm.CurDevInd).PresAlarmMode <> cmd Then
                SendComandToTxQueue("pa," + cmd)
            End If
            If NumericUpDown1.Value <> Val(allGiDevices(MainForm.CurDevInd).PresAlarmDelay) Then
                ' & turns the Decimal into text with the current culture, unlike the limits, which
                ' use invariant culture.
                SendComandToTxQueue("pa,a," & NumericUpDown1.Value)
            End If
            ' The latch state is sent as "1" or "0".
            If CheckBox3.Checked <> allGiDevices(MainForm.CurDevInd).PresAlarmLatch Then
                If CheckBox3.Checked Then
                    cmd = "1"
                Else
                    cmd = "0"
                End If
                SendComandToTxQueue("pa,b," + cmd)
            End If
        End If

    End Sub

    Private Sub ResetValuesButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ResetValuesButton.Click
        UpdateParameters()
    End Sub

    ''' <summary>
    ''' Val reads only the leading number, so empty text counts as 0. Each limit must be between 0
    ''' and 1000 PSI inclusive, and low must be strictly below high. For example, high "50" with low
    ''' "50" fails the last check, and "1200" fails the first. The first failed rule shows one
    ''' message box and returns False.
    ''' </summary>
    Private Function CheckLimits(ByVal HiLimit As String, ByVal LowLimit As String) As Boolean
        Dim HiLimit_d As Double, LowLimit_d As Double
        CheckLimits = True
        HiLimit_d = Val(HiLimit)
        LowLimit_d = Val(LowLimit)
        If (HiLimit_d > 1000) Or (LowLimit_d > 1000) Then
            MessageBox.Show("Pressure Alarm Limits Values more than 1000 PSI: " + HiLimit + "   " + LowLimit + vbNewLine + "Please correct settings and try again!")
            Return False
        ElseIf (HiLimit_d < 0) Or (LowLimit_d < 0) Then
            MessageBox.Show("Pressure Alarm Limits Values less than 0 PSI: " + HiLimit + "   " + LowLimit + vbNewLine + "Please correct settings and try again!")
            Return False
        End If
        'if low limit more or if lowlimit = hilimit 
        If LowLimit_d >= HiLimit_d Then
            MessageBox.Show("Value of the High Alarm Limit has to be more than Values of the Low Alarm Limit: " + HiLimit + "   " + LowLimit + vbNewLine + "Please correct settings and try again!")
            Return False
        End If
        Return True
    End Function

End Class
