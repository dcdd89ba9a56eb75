''' <summary>
''' Singleton task panel that shows general information for the device at MainForm.CurDevInd.
''' Loading the panel, or pressing reset, runs InitializeUserControls, which sets the description
''' label and calls UpdateParameters. UpdateParameters queues five read commands through ComPorts
''' and then copies the fields stored in ComPorts.allGiDevices for that index into the labels. The
''' labels are filled straight after the commands are queued, so they show whatever that entry holds
''' at that moment. The execute button is hidden on load and shown again when it loses focus.
''' </summary>
Public Class CopyFilePanel
    Inherits VortexCommunicationUtility.TaskPanelBase
    Public Shared panelInstance As CopyFilePanel
    Private Sub New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub
    ''' <summary>
    ''' The constructor is private, so this is the only way to get the panel; the Nothing check
    ''' creates it on first call and returns the same instance afterwards.
    ''' </summary>
    Public Shared Function GetInstance() As CopyFilePanel
        If panelInstance Is Nothing Then
            'Create unique instance of panel...
            panelInstance = New CopyFilePanel()
        End If
        Return panelInstance
    End Function
    Private Sub CopyFilePanel_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        InitializeUserControls()
        ExececuteMethodButton.Visible = False
        GroupBox2.Text = "General Information"
    End Sub

    Private Sub InitializeUserControls()

        ' Description Text
        MethodNameLabel.Text = "Description: " + MainForm.myDeviceName(MainForm.CurDevInd)
        ' Initialize Parameter's values
        UpdateParameters()
    End Sub
    Private Sub ResetValuesButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ResetValuesButton.Click
        ' InitializeUserControls already calls UpdateParameters, so a reset queues the five
        ' commands twice.
        InitializeUserControls()
        UpdateParameters()
    End Sub
    Private Sub ExececuteMethodButton_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles ExececuteMethodButton.Leave
        ExececuteMethodButton.Visible = True
    End Sub
    Private Sub UpdateParameters()
        MainForm.ProgressBar1.Visible = True
        ' Range is 1 to 6 with step 1; this method sets Value to 1 and never steps it.
        MainForm.ProgressBar1.Minimum = 1
        MainForm.ProgressBar1.Maximum = 6
        MainForm.ProgressBar1.Value = 1
        MainForm.ProgressBar1.Step = 1

        ComPorts.SendComandToTxQueue("mi") ' Read all General Flowmeter information from the flowmeter
        ComPorts.SendComandToTxQueue("mr,1") ' Read Serial number from the flowmeter
        ComPorts.SendComandToTxQueue("ff") 'Flowing fluid
        ComPorts.SendComandToTxQueue("mr,146") ' T/P option
        ComPorts.SendComandToTxQueue("mr,2")

        ' Each label reads the entry at MainForm.CurDevInd, so that index must be valid in
        ' allGiDevices.
        lblSerialNumber.Text = ComPorts.allGiDevices(MainForm.CurDevInd).SerialNumber
        lblModelNumber.Text = ComPorts.allGiDevices(MainForm.CurDevInd).ModelNumber
        lblTagNumber.Text = ComPorts.allGiDevices(MainForm.CurDevInd).UserTagNumber
        lblFlowingFluid.Text = ComPorts.allGiDevices(MainForm.CurDevInd).FlowingFluid
        lblMeterSize.Text = ComPorts.allGiDevices(MainForm.CurDevInd).MeterSize
        lblMeterFullScale.Text = ComPorts.allGiDevices(MainForm.CurDevInd).FullScaleFlow
        lblTPOption.Text = ComPorts.allGiDevices(MainForm.CurDevInd).TPoption

    End Sub
End Class
