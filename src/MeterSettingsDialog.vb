''' <summary>
''' Shows the meter's task panels one at a time, chosen from a tree grouped as the device's tabs.
''' Panels are reached only through their GetInstance, created when first shown, and never
''' disposed: the ComPorts reply parsers keep writing to them for the rest of the run.
''' </summary>
Public Class MeterSettingsDialog

    Private Sub MeterSettingsDialog_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If TaskTree.Nodes.Count > 0 Then Exit Sub
        Dim group As TreeNode
        group = TaskTree.Nodes.Add("General")
        AddTask(group, "General Information", Function() CopyFilePanel.GetInstance())
        AddTask(group, "Date and Time", Function() DT_Panel.GetInstance())
        group = TaskTree.Nodes.Add("Range / Calibration")
        AddTask(group, "Calibration Parameters", Function() CalibrationPanel.GetInstance())
        group = TaskTree.Nodes.Add("Units")
        AddTask(group, "Measuring Units", Function() FindDirectoriesPanel.GetInstance())
        group = TaskTree.Nodes.Add("Fluid Modelling")
        AddTask(group, "Flowing Fluid", Function() FF_Panel.GetInstance())
        AddTask(group, "Flowing Units Conditions", Function() FUC_Panel.GetInstance())
        AddTask(group, "Other Liquids", Function() GD_Panel.GetInstance())
        AddTask(group, "Oils", Function() Oil_Panel.GetInstance())
        AddTask(group, "Natural Gas", Function() NG_Panel.GetInstance())
        AddTask(group, "Other Gas", Function() OtherGasPanel.GetInstance())
        group = TaskTree.Nodes.Add("Alarms")
        AddTask(group, "Flow Alarm", Function() FlowAlarmPanel.GetInstance())
        AddTask(group, "Temperature Alarm", Function() TempAlarmPanel.GetInstance())
        AddTask(group, "Pressure Alarm", Function() PresAlarmPanel.GetInstance())
        AddTask(group, "Alarm Events Register", Function() AER_Panel.GetInstance())
        group = TaskTree.Nodes.Add("Totalizers")
        AddTask(group, "Totalizer #1", Function() Total1Panel.GetInstance())
        AddTask(group, "Totalizer #2", Function() Total2Panel.GetInstance())
        group = TaskTree.Nodes.Add("Outputs")
        AddTask(group, "Pulse Output", Function() PulseOutput.GetInstance())
        AddTask(group, "Analog 4-20 mA #1", Function() AOut1Panel.GetInstance())
        AddTask(group, "Analog 4-20 mA #2", Function() AOut2Panel.GetInstance())
        AddTask(group, "Digital Outputs", Function() OptOutPanel.GetInstance())
        group = TaskTree.Nodes.Add("DSP")
        AddTask(group, "PWM DSP Parameters", Function() PWM_DSP_Panel.GetInstance())
        AddTask(group, "FFT DSP Parameters", Function() FFT_DSP_Panel.GetInstance())
        group = TaskTree.Nodes.Add("Display")
        AddTask(group, "Local Display", Function() LCD_Panel.GetInstance())
        group = TaskTree.Nodes.Add("Logs")
        AddTask(group, "System Event Log", Function() SEL_Panel.GetInstance())
        AddTask(group, "System Events Mask", Function() SEM_Panel.GetInstance())
        AddTask(group, "Data Logger", Function() DataLog_Panel.GetInstance())
        TaskTree.ExpandAll()
    End Sub

    Private Sub AddTask(ByVal group As TreeNode, ByVal caption As String, ByVal getPanel As Func(Of TaskPanelBase))
        group.Nodes.Add(New TreeNode(caption) With {.Tag = getPanel})
    End Sub

    ''' <summary>
    ''' Shows the chosen task's panel in place of the one shown before, which is only removed.
    ''' </summary>
    Private Sub TaskTree_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles TaskTree.AfterSelect
        Dim getPanel = TryCast(e.Node.Tag, Func(Of TaskPanelBase))
        If getPanel Is Nothing Then Exit Sub
        Dim panel As TaskPanelBase = getPanel()
        PanelHost.Controls.Clear()
        panel.Location = New Point(0, 0)
        PanelHost.Controls.Add(panel)
    End Sub

    Private Sub MeterSettingsDialog_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        PanelHost.Controls.Clear()
        ' The dialog is shown again later: choosing the same task then shows its panel again.
        TaskTree.SelectedNode = Nothing
    End Sub

End Class
