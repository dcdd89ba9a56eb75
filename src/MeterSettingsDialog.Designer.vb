<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MeterSettingsDialog
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.TaskTree = New System.Windows.Forms.TreeView
        Me.PanelHost = New System.Windows.Forms.Panel
        Me.CloseButton = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'TaskTree
        '
        Me.TaskTree.Dock = System.Windows.Forms.DockStyle.Left
        Me.TaskTree.HideSelection = False
        Me.TaskTree.Location = New System.Drawing.Point(0, 0)
        Me.TaskTree.Name = "TaskTree"
        Me.TaskTree.Size = New System.Drawing.Size(200, 490)
        Me.TaskTree.TabIndex = 0
        '
        'PanelHost
        '
        Me.PanelHost.AutoScroll = True
        Me.PanelHost.Location = New System.Drawing.Point(206, 3)
        Me.PanelHost.Name = "PanelHost"
        Me.PanelHost.Size = New System.Drawing.Size(414, 452)
        Me.PanelHost.TabIndex = 1
        '
        'CloseButton
        '
        Me.CloseButton.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.CloseButton.Location = New System.Drawing.Point(533, 459)
        Me.CloseButton.Name = "CloseButton"
        Me.CloseButton.Size = New System.Drawing.Size(75, 23)
        Me.CloseButton.TabIndex = 2
        Me.CloseButton.Text = "Close"
        Me.CloseButton.UseVisualStyleBackColor = True
        '
        'MeterSettingsDialog
        '
        Me.CancelButton = Me.CloseButton
        Me.ClientSize = New System.Drawing.Size(624, 490)
        Me.Controls.Add(Me.CloseButton)
        Me.Controls.Add(Me.PanelHost)
        Me.Controls.Add(Me.TaskTree)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "MeterSettingsDialog"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Meter Settings"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TaskTree As System.Windows.Forms.TreeView
    Friend WithEvents PanelHost As System.Windows.Forms.Panel
    Friend WithEvents CloseButton As System.Windows.Forms.Button

End Class
