Imports System.Windows.Forms.DataVisualization

Public Class GD_Panel

    ''' <summary>
    ''' Filled on the first GetInstance call. The public constructor can still make other instances
    ''' that this field never holds.
    ''' </summary>
    Public Shared panelInstance As GD_Panel
    ''' <summary>
    ''' Set only at the end of Load, after the read commands are queued.
    ''' </summary>
    Friend SetUpCompleted As Boolean = False

    Public Sub New()
        InitializeComponent()
    End Sub

    Public Shared Function GetInstance() As GD_Panel
        If panelInstance Is Nothing Then
            panelInstance = New GD_Panel()
        End If
        Return panelInstance
    End Function

    ''' <summary>
    ''' Controls are set while layout is suspended. The reads are queued after Update, and
    ''' SetUpCompleted is set last.
    ''' </summary>
    Private Sub GD_Panel_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        SuspendLayout()
        GroupBox2.Text = "Goyal-Dorais (Other Liquids)"
        InitializeUserControls()
        ResumeLayout()
        Update()
        UpdateParameters()
        SetUpCompleted = True
    End Sub

    Private Sub InitializeUserControls()
        MethodNameLabel.Text = ("")
        MethodNameLabel.Visible = (False)
    End Sub


    Private Sub ExececuteMethodButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExececuteMethodButton.Click
        ' Val reads the leading number and ignores the rest, and an empty box reads as 0. Values
        ' are compared after parsing, so "1.50" equals a stored "1.5" and nothing is sent. The raw
        ' text, not the parsed number, goes out in the command, so each text must be a number.
        If GD_Values_Changed(Val(TextBox1.Text), Val(TextBox2.Text), Val(TextBox3.Text), Val(TextBox4.Text)) Then
            ' Format is checked only after a change is found, and all four boxes must pass. One
            ' bad box blocks the whole "gd" command.
            If Not {TextBox1, TextBox2, TextBox3, TextBox4}.All(Function(t) ComPorts.IsPlainNumber(t.Text)) Then
                MessageBox.Show("Values have to be numbers: " & TextBox1.Text & "   " & TextBox2.Text & "   " & TextBox3.Text & "   " & TextBox4.Text & vbNewLine & "Please correct settings and try again!")
            ElseIf CheckLimits(Val(TextBox1.Text), Val(TextBox2.Text), Val(TextBox3.Text), Val(TextBox4.Text)) Then
                ComPorts.SendComandToTxQueue("gd," & TextBox1.Text & "," & TextBox2.Text & "," & TextBox3.Text & "," & TextBox4.Text)
            End If
        End If
        ' Runs apart from the gd block, so the name is still sent when the numbers were rejected.
        ' A type of 0 needs index 4, and any other type needs index 12. The stored name is updated
        ' right after queueing, so clicking again with the same text sends nothing.
        If TextBox5.Text <> ComPorts.allGiDevices(MainForm.CurDevInd).Other_Fluid_Name Then
            If Val(ComPorts.allGiDevices(MainForm.CurDevInd).FF_Type) = 0 Then
                If Val(ComPorts.allGiDevices(MainForm.CurDevInd).FF_Index) = 4 Then
                    ComPorts.SendComandToTxQueue("mw,141," & TextBox5.Text)
                    ComPorts.allGiDevices(MainForm.CurDevInd).Other_Fluid_Name = TextBox5.Text
                End If
            ElseIf Val(ComPorts.allGiDevices(MainForm.CurDevInd).FF_Index) = 12 Then
                ComPorts.SendComandToTxQueue("mw,141," & TextBox5.Text)
                ComPorts.allGiDevices(MainForm.CurDevInd).Other_Fluid_Name = TextBox5.Text
            End If

        End If


    End Sub

    Private Sub ResetValuesButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ResetValuesButton.Click
        UpdateParameters()
    End Sub

    ''' <summary>
    ''' Three progress steps, one for each read command queued below.
    ''' </summary>
    Private Sub UpdateParameters()
        MainForm.ProgressBar1.Visible = True
        MainForm.ProgressBar1.Minimum = 1
        MainForm.ProgressBar1.Maximum = 3
        MainForm.ProgressBar1.Value = 1
        MainForm.ProgressBar1.Step = 1
        ComPorts.SendComandToTxQueue("mr,141")
        ComPorts.SendComandToTxQueue("ff")
        ComPorts.SendComandToTxQueue("gd")
    End Sub

    ''' <summary>
    ''' Returns True at the first stored field that differs. Returns False only when all four match,
    ''' and then no "gd" command is built.
    ''' </summary>
    Private Function GD_Values_Changed(ByVal MolWeight As Double, ByVal CtitT As Double, ByVal CtitP As Double, ByVal CtitZ As Double) As Boolean
        GD_Values_Changed = False
        If MolWeight <> Val(ComPorts.allGiDevices(MainForm.CurDevInd).GD_MolWaight) Then
            GD_Values_Changed = True
            Exit Function
        End If
        If CtitT <> Val(ComPorts.allGiDevices(MainForm.CurDevInd).GD_CritTempF) Then
            GD_Values_Changed = True
            Exit Function
        End If
        If CtitP <> Val(ComPorts.allGiDevices(MainForm.CurDevInd).GD_CritPresPSIA) Then
            GD_Values_Changed = True
            Exit Function
        End If
        If CtitZ <> Val(ComPorts.allGiDevices(MainForm.CurDevInd).GD_CritCompZc) Then
            GD_Values_Changed = True
            Exit Function
        End If
    End Function

    ''' <summary>
    ''' Bounds are inclusive. A critical temperature of -459 passes and -460 fails, and a Zc of 1
    ''' passes while 1.01 fails. Only the first failing check shows a message.
    ''' </summary>
    Private Function CheckLimits(ByVal MolWeight As Double, ByVal CtitT As Double, ByVal CtitP As Double, ByVal CtitZ As Double) As Boolean
        CheckLimits = True
        If MolWeight < 0 Or MolWeight > 99999 Then
            MessageBox.Show("Molecular Weight Mw Value is out of the range [0-99999] Lb/LbMol: " & MolWeight.ToString & vbNewLine & "Please correct settings and try again!")
            CheckLimits = False
            Exit Function
        End If
        If CtitT < -459 Or CtitT > 99999 Then
            MessageBox.Show("Critical Temperature Value is out of the range [-459-99999] deg F: " & CtitT.ToString & vbNewLine & "Please correct settings and try again!")
            CheckLimits = False
            Exit Function
        End If
        If CtitP < 0 Or CtitP > 99999 Then
            MessageBox.Show("Critical Pressure Value is out of the range [0-99999] PSIA: " & CtitP.ToString & vbNewLine & "Please correct settings and try again!")
            CheckLimits = False
            Exit Function
        End If
        If CtitZ < 0 Or CtitZ > 1 Then
            MessageBox.Show("Critical Compressibility factor Value is out of the range [0.0-1.0]: " & CtitZ.ToString & vbNewLine & "Please correct settings and try again!")
            CheckLimits = False
            Exit Function
        End If
    End Function

    ''' <summary>
    ''' Lets through digits, backspace (8) and the period (46). Setting intKey to Nothing makes it
    ''' 0, and 0 marks the key as blocked. Several periods can still be typed, and only the number
    ''' check in Execute catches them.
    ''' </summary>
    Private Sub TextBox1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox1.KeyPress
        Dim intKey As Integer = Asc(e.KeyChar)

        If (Not IsNumeric(Chr(intKey)) And intKey <> 8 And intKey <> 46) Then
            intKey = Nothing
        End If

        If intKey = Nothing Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Like TextBox1, but it also allows the minus sign (45), because the critical temperature
    ''' range starts at -459.
    ''' </summary>
    Private Sub TextBox2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox2.KeyPress
        Dim intKey As Integer = Asc(e.KeyChar)

        If (Not IsNumeric(Chr(intKey)) And intKey <> 8 And intKey <> 45 And intKey <> 46) Then
            intKey = Nothing
        End If

        If intKey = Nothing Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Same filter as TextBox1, so no minus sign is allowed.
    ''' </summary>
    Private Sub TextBox3_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox3.KeyPress
        Dim intKey As Integer = Asc(e.KeyChar)

        If (Not IsNumeric(Chr(intKey)) And intKey <> 8 And intKey <> 46) Then
            intKey = Nothing
        End If

        If intKey = Nothing Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Same filter as TextBox1. A minus sign here would fail the 0 to 1 range anyway.
    ''' </summary>
    Private Sub TextBox4_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox4.KeyPress
        Dim intKey As Integer = Asc(e.KeyChar)

        If (Not IsNumeric(Chr(intKey)) And intKey <> 8 And intKey <> 46) Then
            intKey = Nothing
        End If

        If intKey = Nothing Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Every key, backspace included, is blocked unless the type is 0 with index 4 or 1 with index
    ''' 12. Types other than 0 or 1 leave the key alone, even though Execute then needs index 12 to
    ''' send the name.
    ''' </summary>
    Private Sub TextBox5_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox5.KeyPress
        Dim intKey As Integer = Asc(e.KeyChar)
        If ((Val(ComPorts.allGiDevices(MainForm.CurDevInd).FF_Type) = 0)) Then
            If (Val(ComPorts.allGiDevices(MainForm.CurDevInd).FF_Index) <> 4) Then
                intKey = Nothing
            End If
        ElseIf ((Val(ComPorts.allGiDevices(MainForm.CurDevInd).FF_Type) = 1)) Then
            If (Val(ComPorts.allGiDevices(MainForm.CurDevInd).FF_Index) <> 12) Then
                intKey = Nothing
            End If
        End If

        If intKey = Nothing Then
            e.Handled = True
        End If
    End Sub

End Class
