' Lets the user view and change three oil parameters of the current device, a density and the
' coefficients K0 and K1, through the shared command queue in ComPorts. GetInstance hands out one
' shared instance. Loading the panel and pressing the reset button both queue a bare "ap" command.
' Execute compares the three text boxes with the values stored for MainForm.CurDevInd, then checks
' that they are numbers within range before queuing "ap,density,K0,K1". The key handlers filter
' typing so the boxes mostly receive digits.
Partial Public Class Oil_Panel

#Region "Interface"

    Public Shared panelInstance As Oil_Panel
    ''' <summary>
    ''' Creates the panel on the first call and returns that same object afterwards; because
    ''' panelInstance is public, setting it to Nothing makes the next call build a fresh panel.
    ''' </summary>
    Public Shared Function GetInstance() As Oil_Panel
        If panelInstance Is Nothing Then
            panelInstance = New Oil_Panel()
        End If
        Return panelInstance
    End Function


#End Region

#Region "Get/Set Data/Values"


#End Region

#Region "Public Methods"

    Public Sub New()
        MyBase.New()

        ' The Me.InitializeComponent call is required for Windows Forms designer 
        'support.
        Me.InitializeComponent()
    End Sub

#End Region

#Region "Initialize Form"
    ''' <summary>
    ''' Stays False until the Load handler has laid out the controls and queued the first "ap"
    ''' request.
    ''' </summary>
    Friend SetUpCompleted As Boolean = False
    Private Sub Oil_Panel_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        SuspendLayout()
        Me.GroupBox2.Text = "Oils: API 2540"
        InitializeUserControls()
        ResumeLayout()
        Me.Update()
        UpdateParameters()
        SetUpCompleted = True
    End Sub

    Private Sub InitializeUserControls()
        Me.MethodNameLabel.Text = ""
        Me.MethodNameLabel.Visible = False
    End Sub

    Private Sub ResetValuesButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ResetValuesButton.Click
        UpdateParameters()
    End Sub

    ''' <summary>
    ''' Sets MainForm's progress bar to a one-step range, matching the single "ap" command queued
    ''' here, which carries no values, unlike the one sent by Execute.
    ''' </summary>
    Private Sub UpdateParameters()
        MainForm.ProgressBar1.Visible = True
        MainForm.ProgressBar1.Minimum = 1
        MainForm.ProgressBar1.Maximum = 1
        MainForm.ProgressBar1.Value = 1
        MainForm.ProgressBar1.Step = 1
        ComPorts.SendComandToTxQueue("ap")
    End Sub

    Private Sub ExececuteMethodButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExececuteMethodButton.Click
        Dim ind As Integer = 0
        ' Val reads the leading number and ignores the rest, so empty text counts as 0 and "12x"
        ' counts as 12. Nothing is sent unless some value differs from the device's stored one and
        ' all three are numbers that pass CheckLimits.
        If (API_Values_Changed(Val(TextBox1.Text), Val(TextBox2.Text), Val(TextBox3.Text))) Then
            ' Pasted text does not raise KeyPress, so this check is where non-numeric text is
            ' caught, and it runs only once a change has been found.
            If Not {TextBox1, TextBox2, TextBox3}.All(Function(t) ComPorts.IsPlainNumber(t.Text)) Then
                MessageBox.Show("Values have to be numbers: " & TextBox1.Text & "   " & TextBox2.Text & "   " & TextBox3.Text & vbCrLf & "Please correct settings and try again!")
            ElseIf (CheckLimits(Val(TextBox1.Text), Val(TextBox2.Text), Val(TextBox3.Text))) Then

                ' The raw text, not the Val result, goes into the command, so "850.50" is sent
                ' exactly as typed.
                Dim Dens As String = TextBox1.Text
                Dim K0 As String = TextBox2.Text
                Dim K1 As String = TextBox3.Text

                ind = ind + 1
                ComPorts.SendComandToTxQueue("ap," & Dens & "," & K0 & "," & K1)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Returns True at the first value that differs from the device's stored string read through
    ''' Val, and False when all three match; stored "850" and typed "850.0" both give 850, so
    ''' nothing is sent.
    ''' </summary>
    Private Function API_Values_Changed(ByVal Density As Double, ByVal K0 As Double, ByVal K1 As Double) As Boolean
        API_Values_Changed = False
        If (Density <> Val(ComPorts.allGiDevices(MainForm.CurDevInd).API_Dens)) Then
            API_Values_Changed = True
            Exit Function
        End If
        If (K0 <> Val(ComPorts.allGiDevices(MainForm.CurDevInd).API_K0)) Then
            API_Values_Changed = True
            Exit Function
        End If
        If (K1 <> Val(ComPorts.allGiDevices(MainForm.CurDevInd).API_K1)) Then
            API_Values_Changed = True
            Exit Function
        End If

    End Function

    ''' <summary>
    ''' Bounds are inclusive: density 99999 passes and 100000 fails, K1 99.9 passes and 100 fails.
    ''' Checking stops at the first failure, so the user sees one message even when several values
    ''' are out of range.
    ''' </summary>
    Private Function CheckLimits(ByVal Density As Double, ByVal K0 As Double, ByVal K1 As Double) As Boolean
        CheckLimits = True
        If (Density < 0F Or Density > 99999.0F) Then
            MessageBox.Show("Oil Density Value is out of the range [0-99999] kg/m^3: " & Density.ToString & vbCrLf & "Please correct settings and try again!")
            CheckLimits = False
            Exit Function
        End If

        If (K0 < 0F Or K0 > 9999.9) Then
            MessageBox.Show("Coefficient K0 Value is out of the range [0.0-9999.9]: " & K0.ToString & vbCrLf & "Please correct settings and try again!")
            CheckLimits = False
            Exit Function
        End If
        If (K1 < 0F Or K1 > 99.9) Then
            MessageBox.Show("Coefficient K1 Value is out of the range [0.0-99.9]: " & K1.ToString & vbCrLf & "Please correct settings and try again!")
            CheckLimits = False
            Exit Function
        End If

    End Function

    ''' <summary>
    ''' Keys.Delete is 46, the same code as the '.' character, so that comparison is what lets a
    ''' decimal point through; code 8 is backspace. Any other non-digit key is swallowed by setting
    ''' Handled.
    ''' </summary>
    Private Sub TextBox1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox1.KeyPress
        ' allow digits, backspace key and decimal point.

        Dim KC As Integer = Asc(e.KeyChar)

        If Not (IsNumeric(Chr(KC))) And KC <> 8 And KC <> Keys.Delete Then

            KC = 0

        End If

        If KC = 0 Then e.Handled = True

    End Sub

    ''' <summary>
    ''' Same filter as TextBox1_KeyPress, applied to the K0 box.
    ''' </summary>
    Private Sub TextBox2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox2.KeyPress
        ' allow digits, backspace key and decimal point.

        Dim KC As Integer = Asc(e.KeyChar)

        If Not (IsNumeric(Chr(KC))) And KC <> 8 And KC <> Keys.Delete Then

            KC = 0

        End If

        If KC = 0 Then e.Handled = True

    End Sub

    ''' <summary>
    ''' Same filter again, applied to the K1 box.
    ''' </summary>
    Private Sub TextBox3_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox3.KeyPress
        ' allow digits, backspace key and decimal point.

        Dim KC As Integer = Asc(e.KeyChar)

        If Not (IsNumeric(Chr(KC))) And KC <> 8 And KC <> Keys.Delete Then

            KC = 0

        End If

        If KC = 0 Then e.Handled = True

    End Sub
#End Region

End Class
