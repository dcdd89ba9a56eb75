Public Class FF_Panel
    Inherits VortexCommunicationUtility.TaskPanelBase


    Public Shared panelInstance As VortexCommunicationUtility.FF_Panel
    Friend SetUpCompleted As Boolean = False

    Public Sub New()
        InitializeComponent()
    End Sub

    Public Shared Function GetInstance() As VortexCommunicationUtility.FF_Panel
        'Function is used to guarantee that there's only single instance of this Control
        'Usuage: InstanceName=ControlName.GetInstance()

        If panelInstance Is Nothing Then panelInstance = New FF_Panel
        Return panelInstance
    End Function

    Private Sub FF_Panel_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.SuspendLayout()
        Me.GroupBox2.Text = "Flowing Fluid"
        'Set visibility for the Run buttons to false, must be overriden in the inheriting class
        ExececuteMethodButton.Visible = False
        InitializeUserControls()
        Me.ResumeLayout()
        Me.Update()
        UpdateParameters()
        ' Set only after the initial requests are queued.
        SetUpCompleted = True
    End Sub
    Private Sub InitializeUserControls()
        MethodNameLabel.Text = ""
        MethodNameLabel.Visible = False

        ' Items are added only when the list is empty, so a repeated Load does not duplicate them.
        If ComboBox1.Items.Count = 0 Then
            ComboBox1.Items.AddRange(New String() {"Water", "Ammonia", "Chlorine", "Oil", "Other Liquid"})
            ComboBox1.SelectedItem = "Water"
        End If

        If ComboBox2.Items.Count = 0 Then
            ComboBox2.Items.AddRange(New String() {"Natural Gas", "Steam", "Air", "Argon", "Ammonia", "CO", "CO2", "Helium", "Hydrogen", "Methane", "Nitrogen", "Oxygen", "Other Gas"})
            ComboBox2.SelectedItem = "Natural Gas"
        End If
    End Sub
    Private Sub ResetValuesButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ResetValuesButton.Click
        UpdateParameters()
    End Sub
    Private Sub UpdateParameters()
        'adds/ request the missing data in the transmitter queue
        MainForm.ProgressBar1.Visible = True
        MainForm.ProgressBar1.Minimum = 1
        MainForm.ProgressBar1.Maximum = 2
        MainForm.ProgressBar1.Value = 1
        MainForm.ProgressBar1.Step = 1

        ' Requests the flowing fluid and then the density, queued in that order.
        ComPorts.SendComandToTxQueue("ff")
        ComPorts.SendComandToTxQueue("fd")
    End Sub

    Private Sub ExececuteMethodButton_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles ExececuteMethodButton.Leave
        ExececuteMethodButton.Visible = True
    End Sub

    Private Sub ComboBox1_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBox1.SelectionChangeCommitted
        Dim liquidCode As String
        ' The selected index, not the text, is sent as the liquid code, so reordering or inserting
        ' items in the liquid list changes what the device receives.
        liquidCode = ComboBox1.SelectedIndex.ToString '"Water", "Ammonia", "Chlorine", "Oil", "Other Liquid"
        'send command and request confirmation for the change
        ComPorts.SendComandToTxQueue("ff,0," + liquidCode)
    End Sub

    Private Sub ComboBox2_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBox2.SelectionChangeCommitted
        Dim gasCode As String
        ' The gas code is likewise the list position, e.g. "Steam" sends "ff,1,1"; keep this list
        ' order in step with the device.
        gasCode = ComboBox2.SelectedIndex.ToString '  "Natural Gas", "Steam", "Air", "Argon", "Ammonia", "CO", "CO2" , "Helium", "Hydrogen", "Methane", "Nitrogen", "Oxygen", "Other Gas"
        'send command and request confirmation for the change
        ComPorts.SendComandToTxQueue("ff,1," + gasCode)
    End Sub

    Private Sub txtFDatSTD_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtFDatSTD.KeyPress
        Dim KeyAsi As Integer
        KeyAsi = Asc(e.KeyChar)
        ' Digits, backspace (8) and "." (&H2E) pass through; Enter sends the value; any other key
        ' is swallowed by setting KeyAsi to 0.
        If Not (IsNumeric(Chr(KeyAsi))) And KeyAsi <> 8 And KeyAsi <> &H2E Then
            If KeyAsi = 13 Then
                'Only numeric entries and backspace are allowed
                'Enter is pressed -> check data is in permitted range -> entry is sent to device
                If Val(ComPorts.allGiDevices(MainForm.CurDevInd).FD_at_STD) <> Val(txtFDatSTD.Text) Then
                    ' Accepts 0 up to but not including 100, so 99.999 is sent and 100 is
                    ' rejected.
                    If ComPorts.IsPlainNumber(txtFDatSTD.Text) AndAlso Val(txtFDatSTD.Text) >= 0 And Val(txtFDatSTD.Text) < 100 Then
                        ComPorts.SendComandToTxQueue("fd," + txtFDatSTD.Text)
                    Else
                        MessageBox.Show("Fluid Density Value is out of the range [0-99.999] g/cm3: " + txtFDatSTD.Text + vbNewLine + "Please correct settings and try again!")
                    End If
                End If
            Else
                'or just exit without entering 
                KeyAsi = 0
            End If
        End If

        If KeyAsi = 0 Then
            e.Handled = True
        End If
    End Sub

End Class
