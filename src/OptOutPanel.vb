' Assigns a function to each of two optically isolated digital outputs of the current device, with
' one combo box per output. GetInstance hands out one shared instance. Loading the panel fills
' both boxes with the same fourteen choices and queues "o,1,s" and "o,2,s"; the reset button
' queues them again. Committing a choice turns its list position into a short code and queues
' "o,<output>,<code>" only when that code differs from the one stored for MainForm.CurDevInd.
Partial Public Class OptOutPanel

#Region "Interface"

    Public Shared panelInstance As OptOutPanel
    ''' <summary>
    ''' Creates the panel on the first call and returns that same object on every later call until
    ''' panelInstance is cleared.
    ''' </summary>
    Public Shared Function GetInstance() As OptOutPanel
        If panelInstance Is Nothing Then
            panelInstance = New OptOutPanel()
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
    ''' Stays False until the Load handler has filled the boxes and queued both output queries.
    ''' </summary>
    Friend SetUpCompleted As Boolean = False
    Private Sub OptOutPanel_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        SuspendLayout()
        Me.GroupBox2.Text = "Digital Optically Isolated Outputs Assignment"
        ' A choice is sent as soon as it is committed, so the Execute button is hidden when the
        ' panel loads.
        Me.ExececuteMethodButton.Visible = False
        InitializeUserControls()
        ResumeLayout()
        Me.Update()
        UpdateParameters()
        SetUpCompleted = True
    End Sub

    Private Sub InitializeUserControls()
        Me.MethodNameLabel.Text = ""
        Me.MethodNameLabel.Visible = False
        ' Items are added only when a box is empty, so loading the panel again does not duplicate
        ' the list. The item order must match the Select Case indices in the commit handlers.
        If (Me.cmbOptOut1.Items.Count = 0) Then
            cmbOptOut1.Items.AddRange(New Object() {"Disabled", "Low Flow Alarm", "High Flow Alarm", "Range Between H & L Flow", "Tot#1 reading > limit", "Tot#2 reading > limit", _
                                                    "Low Temp. Alarm", "High Temp. Alarm", "Range between H & L Temp", "Low Pres. Alarm", "High Pres. Alarm", "Range between H & L Pres", _
                                                    "Diagnostic Events", "Manual On"})
            cmbOptOut1.SelectedItem = "Disabled"
        End If
        If (Me.cmbOptOut2.Items.Count = 0) Then
            cmbOptOut2.Items.AddRange(New Object() {"Disabled", "Low Flow Alarm", "High Flow Alarm", "Range Between H & L Flow", "Tot#1 reading > limit", "Tot#2 reading > limit", _
                                                    "Low Temp. Alarm", "High Temp. Alarm", "Range between H & L Temp", "Low Pres. Alarm", "High Pres. Alarm", "Range between H & L Pres", _
                                                    "Diagnostic Events", "Manual On"})
            cmbOptOut2.SelectedItem = "Disabled"
        End If

    End Sub

    Private Sub cmbOptOut1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbOptOut1.SelectedIndexChanged


    End Sub

    ''' <summary>
    ''' SelectionChangeCommitted fires for user choices, not when code sets SelectedItem, so filling
    ''' the list at load sends nothing. For example, index 4 "Tot#1 reading &gt; limit" gives "T1",
    ''' and index -1 (no selection) falls to Case Else and gives "D".
    ''' </summary>
    Private Sub cmbOptOut1_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbOptOut1.SelectionChangeCommitted
        Dim assignCode As String
        Select Case Me.cmbOptOut1.SelectedIndex
            Case 0
                assignCode = "D"
            Case 1
                assignCode = "FL"
            Case 2
                assignCode = "FH"
            Case 3
                assignCode = "FR"
            Case 4
                assignCode = "T1"
            Case 5
                assignCode = "T2"
            Case 6
                assignCode = "TL"
            Case 7
                assignCode = "TH"
            Case 8
                assignCode = "TR"
            Case 9
                assignCode = "PL"
            Case 10
                assignCode = "PH"
            Case 11
                assignCode = "PR"
            Case 12
                assignCode = "DE"
            Case 13
                assignCode = "M"
            Case Else
                assignCode = "D"
        End Select

        ' Comparing with the stored DigOptOut1 avoids queuing a command when the user picks the
        ' assignment the output already has.
        If (ComPorts.allGiDevices(MainForm.CurDevInd).DigOptOut1 <> assignCode) Then
            ComPorts.SendComandToTxQueue("o,1," & assignCode)
        End If
    End Sub

    ''' <summary>
    ''' Same index-to-code mapping for output 2, checked against DigOptOut2 before anything is
    ''' queued.
    ''' </summary>
    Private Sub cmbOptOut2_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbOptOut2.SelectionChangeCommitted
        Dim assignCode As String
        Select Case Me.cmbOptOut2.SelectedIndex
            Case 0
                assignCode = "D"
            Case 1
                assignCode = "FL"
            Case 2
                assignCode = "FH"
            Case 3
                assignCode = "FR"
            Case 4
                assignCode = "T1"
            Case 5
                assignCode = "T2"
            Case 6
                assignCode = "TL"
            Case 7
                assignCode = "TH"
            Case 8
                assignCode = "TR"
            Case 9
                assignCode = "PL"
            Case 10
                assignCode = "PH"
            Case 11
                assignCode = "PR"
            Case 12
                assignCode = "DE"
            Case 13
                assignCode = "M"
            Case Else
                assignCode = "D"
        End Select

        If (ComPorts.allGiDevices(MainForm.CurDevInd).DigOptOut2 <> assignCode) Then
            ComPorts.SendComandToTxQueue("o,2," & assignCode)
        End If
    End Sub

    Private Sub ResetValuesButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ResetValuesButton.Click
        UpdateParameters()
    End Sub

    Private Sub ExececuteMethodButton_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles ExececuteMethodButton.Leave
        ExececuteMethodButton.Visible = True
    End Sub

    ''' <summary>
    ''' A progress bar Maximum of 2 matches the two queries queued below, one per output.
    ''' </summary>
    Private Sub UpdateParameters()
        MainForm.ProgressBar1.Visible = True
        MainForm.ProgressBar1.Minimum = 1
        MainForm.ProgressBar1.Maximum = 2
        MainForm.ProgressBar1.Value = 1
        MainForm.ProgressBar1.Step = 1

        ComPorts.SendComandToTxQueue("o,1,s")
        ComPorts.SendComandToTxQueue("o,2,s")
    End Sub

#End Region

End Class
