' Lets the user choose the measuring units of the current device (volume flow, flow conditions,
' mass flow, temperature, pressure, density) and queues unit commands for it through ComPorts. On
' load, each combo is filled once and set to the unit stored in ComPorts.allGiDevices for
' MainForm.CurDevInd. UpdateParameters then queues the unit queries and sets the combos again.
' SetUpCompleted and panelInstance gate every selection handler, so only a later change by the
' user sends a command. A background worker, driven by the directory, recurse and wildCards
' fields, fills searchResults with matching folder paths.
Imports System.Collections.ObjectModel
Imports System.ComponentModel
Imports System.IO
Imports Microsoft.VisualBasic.FileIO


Public Class FindDirectoriesPanel
    Inherits TaskPanelBase

#Region "Class-Level Fields"

    ''' <summary>
    ''' Filled only by GetInstance. Every selection handler exits while this is Nothing, so a panel
    ''' built with New alone never sends unit commands.
    ''' </summary>
    Public Shared panelInstance As FindDirectoriesPanel

    ''' <summary>
    ''' The ReadOnlyCollection that the 
    ''' background worker returns.
    ''' </summary>
    ''' <remarks></remarks>
    Private searchResults As ReadOnlyCollection(Of String)

    ''' <summary>
    ''' Root folder, subfolder flag and wildcard patterns that DoWork passes to GetDirectories.
    ''' </summary>
    Private directory As String
    Private recurse As Boolean
    Private wildCards As String()

    ''' <summary>
    ''' Set to True only as the last step of Load. Until then the handlers exit, so the selections
    ''' that Load and UpdateParameters make are not sent back to the device.
    ''' </summary>
    Friend SetUpCompleted As Boolean = False

#End Region

#Region "Constructor"
    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

#End Region

#Region "Initialization"

    ''' <summary>
    ''' Creates the panel on the first call and returns that same object on every later call.
    ''' </summary>
    Public Shared Function GetInstance() As FindDirectoriesPanel
        If panelInstance Is Nothing Then
            panelInstance = New FindDirectoriesPanel()
        End If
        Return panelInstance
    End Function


    Private Sub FindDirectories_Load(ByVal sender As Object,
                            ByVal e As System.EventArgs) _
        Handles MyBase.Load
        Me.SuspendLayout()

        GroupBox2.Text = "Measuring Units"

        ExececuteMethodButton.Visible = False

        InitializeUserControls()

        ' Combos for Volumetric and Mass Flow, Temperature, Pressure, Density
        If cmbVolUnits.Items.Count = 0 Then
            ' SelectedItem and the handler comparisons use exact text, so these trailing spaces
            ' are significant. For example, "m^3/sec " has one space and "litr/sec" has none. The
            ' handlers cut each item at its first space before sending it.
            cmbVolUnits.Items.AddRange(New String() {"%FS     ", "litr/sec", "litr/min", "litr/hr ", "litr/day", "m^3/sec ", "m^3/min ", "m^3/hr  ", "m^3/day ", "f^3/sec ", "f^3/min ", "f^3/hr  ", "f^3/day ", "gal/sec ", "gal/min ", "gal/hr  ", "gal/day ", "Igal/sec", "Igal/min", "Igal/hr ", "Igal/day", "MilL/sec", "MilL/min", "MilL/hr ", "MilL/day", "bbl/sec ", "bbl/min ", "bbl/hr  ", "bbl/day ", "VolUser "})
        End If
        ' Len of Nothing or "" is 0, so a device with no stored unit falls back to the default
        ' item.
        If Len(ComPorts.allGiDevices(MainForm.CurDevInd).VolFlowUnits) > 0 Then
            cmbVolUnits.SelectedItem = ComPorts.allGiDevices(MainForm.CurDevInd).VolFlowUnits
        Else
            cmbVolUnits.SelectedItem = "%FS     "
        End If
        If cmbMassUnits.Items.Count = 0 Then
            cmbMassUnits.Items.AddRange(New String() {"gram/sec", "gram/min", "gram/hr ", "gram/day", "kg/sec  ", "kg/min  ", "kg/hr   ", "kg/day  ", "lb/sec  ", "lb/min  ", "lb/hr   ", "lb/day  ", "Mton/sec", "Mton/min", "Mton/hr ", "Mton/day", "Ston/sec", "Ston/min", "Ston/hr ", "Ston/day", "Lton/sec", "Lton/min", "Lton/hr ", "Lton/day"})
        End If
        If Len(ComPorts.allGiDevices(MainForm.CurDevInd).MassFlowUnits) > 0 Then
            cmbMassUnits.SelectedItem = ComPorts.allGiDevices(MainForm.CurDevInd).MassFlowUnits
        Else
            cmbMassUnits.SelectedItem = "gram/sec"
        End If
        If cmbVolUnitsConditions.Items.Count = 0 Then
            ' S=standard 60
            ' A=actual
            ' N=norm 0
            cmbVolUnitsConditions.Items.AddRange(New String() {"S", "A", "N"})
        End If

        If Len(ComPorts.allGiDevices(MainForm.CurDevInd).FlowUnitsConditions) > 0 Then
            cmbVolUnitsConditions.SelectedItem = ComPorts.allGiDevices(MainForm.CurDevInd).FlowUnitsConditions
        Else
            cmbVolUnitsConditions.SelectedItem = "S"
        End If
        If cmbTempUnits.Items.Count = 0 Then
            cmbTempUnits.Items.AddRange(New String() {"deg F  ", "deg C  ", "Kelvin ", "Rankine"})
        End If
        If Len(ComPorts.allGiDevices(MainForm.CurDevInd).TempUnits) > 0 Then
            cmbTempUnits.SelectedItem = ComPorts.allGiDevices(MainForm.CurDevInd).TempUnits
        Else
            cmbTempUnits.SelectedItem = "deg F  "
        End If

        If cmbPresUnits.Items.Count = 0 Then
            cmbPresUnits.Items.AddRange(New String() {"PSI    ", "BAR    ", "mBAR   ", "inHg   ", "mmHg   ", "kPa    ", "MPa    ", "ATM    ", "gcm2   ", "kgc2   ", "Torr   "})
        End If
        If Len(ComPorts.allGiDevices(MainForm.CurDevInd).PressUnits) > 0 Then
            cmbPresUnits.SelectedItem = ComPorts.allGiDevices(MainForm.CurDevInd).PressUnits
        Else
            ' The pressure default is "inHg   ", not the first item in the list.
            cmbPresUnits.SelectedItem = "inHg   "
        End If

        If cmbDensUnits.Items.Count = 0 Then
            cmbDensUnits.Items.AddRange(New String() {"g/cm^3 ", "kg/m^3 ", "g/litr ", "kg/litr", "lb/ft^3", "lb/gal ", "lb/in^3"})
        End If
        If Len(ComPorts.allGiDevices(MainForm.CurDevInd).DensityUnits) > 0 Then
            cmbDensUnits.SelectedItem = ComPorts.allGiDevices(MainForm.CurDevInd).DensityUnits
        Else
            cmbDensUnits.SelectedItem = "g/cm^3 "
        End If
        Me.ResumeLayout()
        Me.Update()

        ' This runs before SetUpCompleted is set, so the combo changes it makes raise the
        ' handlers, but they exit without sending.
        UpdateParameters()
        SetUpCompleted = True
    End Sub

    Private Sub InitializeUserControls()
        ' The method name label is blanked and hidden.
        MethodNameLabel.Text = ""
        MethodNameLabel.Visible = False
    End Sub

#End Region


#Region "UI Event Handlers"

    Private Sub ExececuteMethodButton_Click(ByVal sender As System.Object,
                                            ByVal e As System.EventArgs) _
        Handles ExececuteMethodButton.Click

    End Sub

    Private Sub ResetValuesButton_Click(ByVal sender As System.Object,
                                        ByVal e As System.EventArgs) _
        Handles ResetValuesButton.Click

        ' Resetting queries the device again and sets every combo to its stored unit. Each handler
        ' then finds the selection equal to that stored value and sends nothing.
        UpdateParameters()
    End Sub

#End Region

#Region "Background Worker Event Handlers"

    Private Sub BackgroundWorker1_DoWork(ByVal sender As System.Object,
                                         ByVal e As System.ComponentModel.DoWorkEventArgs) _
        Handles BackgroundWorker1.DoWork
        ' Any exception from GetDirectories, such as one for a missing folder, is shown in a
        ' message box. In that case searchResults keeps its previous value.
        Try
            If recurse Then
                ' Recurse through all directories, starting at the one provided
                ' that match the wildcards provided.
                searchResults = My.Computer.FileSystem.GetDirectories(directory,
                                                                      Microsoft.VisualBasic.FileIO.SearchOption.SearchAllSubDirectories,
                                                                      wildCards)
            Else
                ' Retrieve only those directories at top level of directory provided
                ' that match the wildcards.
                searchResults = My.Computer.FileSystem.GetDirectories(directory,
                                                                      Microsoft.VisualBasic.FileIO.SearchOption.SearchTopLevelOnly,
                                                                      wildCards)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    Private Sub BackgroundWorker1_RunWorkerCompleted(ByVal sender As System.Object,
                                                     ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) _
        Handles BackgroundWorker1.RunWorkerCompleted
        ' Both Nothing and an empty collection take the empty branch.
        If searchResults Is Nothing OrElse searchResults.Count < 1 Then

        Else
            For Each dirPath As String In searchResults
            Next
        End If
    End Sub

#End Region

#Region "Unit Selection Event Handlers"

    Private Sub GroupBox2_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles GroupBox2.Leave

    End Sub

    Private Sub UpdateParameters()
        ' The progress bar is set to run from 1 to 7 in steps of 1, starting at 1.
        MainForm.ProgressBar1.Visible = True
        MainForm.ProgressBar1.Minimum = 1
        MainForm.ProgressBar1.Maximum = 7
        MainForm.ProgressBar1.Value = 1
        MainForm.ProgressBar1.Step = 1
        ' Six queries are queued in this order: volume units, flow conditions, mass, temperature,
        ' pressure, density.
        ComPorts.SendComandToTxQueue("u,v")
        ComPorts.SendComandToTxQueue("fc")
        ComPorts.SendComandToTxQueue("u,m")
        ComPorts.SendComandToTxQueue("u,t")
        ComPorts.SendComandToTxQueue("u,p")
        ComPorts.SendComandToTxQueue("u,d")


        ' A value that matches no item text exactly does not select anything.
        cmbVolUnits.SelectedItem = ComPorts.allGiDevices(MainForm.CurDevInd).VolFlowUnits
        ' Unlike Load, there is no fallback here. A stored value that is Nothing or does not match
        ' an item's padded text exactly leaves the combo without the intended selection.
        cmbVolUnitsConditions.SelectedItem = ComPorts.allGiDevices(MainForm.CurDevInd).FlowUnitsConditions
        cmbMassUnits.SelectedItem = ComPorts.allGiDevices(MainForm.CurDevInd).MassFlowUnits
        cmbTempUnits.SelectedItem = ComPorts.allGiDevices(MainForm.CurDevInd).TempUnits
        cmbPresUnits.SelectedItem = ComPorts.allGiDevices(MainForm.CurDevInd).PressUnits
        cmbDensUnits.SelectedItem = ComPorts.allGiDevices(MainForm.CurDevInd).DensityUnits
        cmbMassUnits.SelectedItem = ComPorts.allGiDevices(MainForm.CurDevInd).MassFlowUnits

    End Sub

    Private Sub cmbVolUnits_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cmbVolUnits.SelectedIndexChanged
        ' Parse the name to prevent garbage characters from reaching to device

        Dim delimPos As Integer
        Dim delimiter As String
        Dim panelNotLoaded As Boolean = (panelInstance Is Nothing)
        delimiter = " "
        ' The handler exits during setup, when the panel was not created through GetInstance, when
        ' nothing is selected, or when the selection already equals the stored device unit. The
        ' last case keeps the handler from resending the unit the device already has.
        If SetUpCompleted = False OrElse panelNotLoaded = True OrElse cmbVolUnits.SelectedIndex < 0 _
        OrElse cmbVolUnits.SelectedItem.ToString = ComPorts.allGiDevices(MainForm.CurDevInd).VolFlowUnits Then Exit Sub

        ' InStr is 1-based and returns 0 when there is no space. For "f^3/hr  " it returns 7, Left
        ' takes 6 characters, and the queued command is "u,v,f^3/hr". For "litr/sec" it returns 0,
        ' so the whole text is sent.
        delimPos = InStr(cmbVolUnits.SelectedItem.ToString, delimiter)
        If delimPos > 0 Then
            ComPorts.SendComandToTxQueue("u,v," + Strings.Left(cmbVolUnits.SelectedItem.ToString, delimPos - 1))
        Else
            ComPorts.SendComandToTxQueue("u,v," + cmbVolUnits.SelectedItem.ToString)
        End If
    End Sub

    Private Sub cmbMassUnits_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbMassUnits.SelectedIndexChanged
        Dim delimPos As Integer
        Dim delimiter As String
        Dim panelNotLoaded As Boolean = (panelInstance Is Nothing)
        delimiter = " "
        If SetUpCompleted = False OrElse panelNotLoaded = True OrElse cmbMassUnits.SelectedIndex < 0 _
        OrElse cmbMassUnits.SelectedItem.ToString = ComPorts.allGiDevices(MainForm.CurDevInd).MassFlowUnits Then Exit Sub

        ' This is the same trimming as for volume units, with the prefix "u,m,". For example,
        ' "kg/sec  " becomes "u,m,kg/sec".
        delimPos = InStr(cmbMassUnits.SelectedItem.ToString, delimiter)
        If delimPos > 0 Then
            ComPorts.SendComandToTxQueue("u,m," + Strings.Left(cmbMassUnits.SelectedItem.ToString, delimPos - 1))
        Else
            ComPorts.SendComandToTxQueue("u,m," + cmbMassUnits.SelectedItem.ToString)
        End If
    End Sub


    Private Sub cmbTempUnits_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbTempUnits.SelectedIndexChanged
        Dim TailStr As String
        Dim panelNotLoaded As Boolean = (panelInstance Is Nothing)
        TailStr = "F"
        ' The guard compares the padded item text, such as "deg C  ", with the stored TempUnits. A
        ' stored single letter would never match, so the letter would be queued again on every
        ' selection.
        If SetUpCompleted = False OrElse panelNotLoaded = True OrElse cmbTempUnits.SelectedIndex < 0 _
        OrElse cmbTempUnits.SelectedItem.ToString = ComPorts.allGiDevices(MainForm.CurDevInd).TempUnits Then Exit Sub
        ' Temperature sends a letter chosen by index rather than the item text: 0 deg F gives F, 1
        ' deg C gives C, 2 Kelvin gives K, 3 Rankine gives R. Reordering the items in Load would
        ' change which letter is sent.
        Select Case cmbTempUnits.SelectedIndex
            Case 0
                TailStr = "F"
            Case 1
                TailStr = "C"
            Case 2
                TailStr = "K"
            Case 3
                TailStr = "R"
        End Select
        ComPorts.SendComandToTxQueue("u,t," + TailStr)

    End Sub

    Private Sub cmbPresUnits_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbPresUnits.SelectedIndexChanged
        Dim delimPos As Integer
        Dim delimiter As String
        Dim panelNotLoaded As Boolean = (panelInstance Is Nothing)
        delimiter = " "
        If SetUpCompleted = False OrElse panelNotLoaded = True OrElse cmbPresUnits.SelectedIndex < 0 _
        OrElse cmbPresUnits.SelectedItem.ToString = ComPorts.allGiDevices(MainForm.CurDevInd).PressUnits Then Exit Sub
        ' For example, "PSI    " has its first space at position 4, so the queued command is
        ' "u,p,PSI".
        delimPos = InStr(cmbPresUnits.SelectedItem.ToString, delimiter)
        If delimPos > 0 Then
            ComPorts.SendComandToTxQueue("u,p," + Strings.Left(cmbPresUnits.SelectedItem.ToString, delimPos - 1))
        Else
            ComPorts.SendComandToTxQueue("u,p," + cmbPresUnits.SelectedItem.ToString)
        End If

    End Sub

    Private Sub cmbDensUnits_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbDensUnits.SelectedIndexChanged
        Dim delimPos As Integer
        Dim delimiter As String
        Dim panelNotLoaded As Boolean = (panelInstance Is Nothing)
        delimiter = " "
        If SetUpCompleted = False OrElse panelNotLoaded = True OrElse cmbDensUnits.SelectedIndex < 0 _
        OrElse cmbDensUnits.SelectedItem.ToString = ComPorts.allGiDevices(MainForm.CurDevInd).DensityUnits Then Exit Sub
        ' "g/cm^3 " is cut to "g/cm^3". "lb/ft^3" and "kg/litr" contain no space and are sent
        ' whole, for example "u,d,lb/ft^3".
        delimPos = InStr(cmbDensUnits.SelectedItem.ToString, delimiter)
        If delimPos > 0 Then
            ComPorts.SendComandToTxQueue("u,d," + Strings.Left(cmbDensUnits.SelectedItem.ToString, delimPos - 1))
        Else
            ComPorts.SendComandToTxQueue("u,d," + cmbDensUnits.SelectedItem.ToString)
        End If
    End Sub

    Private Sub cmbVolUnitsConditions_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbVolUnitsConditions.SelectedIndexChanged
        Dim panelNotLoaded As Boolean = (panelInstance Is Nothing)
        If SetUpCompleted = False OrElse panelNotLoaded = True OrElse cmbVolUnitsConditions.SelectedIndex < 0 _
            OrElse cmbVolUnitsConditions.SelectedItem.ToString = ComPorts.allGiDevices(MainForm.CurDevInd).FlowUnitsConditions Then Exit Sub
        ' The letter is sent as is, for example "fc,A" when "A" is chosen.
        ComPorts.SendComandToTxQueue("fc," + cmbVolUnitsConditions.SelectedItem.ToString)

    End Sub
#End Region

End Class
