<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DT_Panel
    Inherits VortexCommunicationUtility.TaskPanelBase

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.txtDate = New System.Windows.Forms.TextBox
        Me.txtTime = New System.Windows.Forms.TextBox
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'txtDate
        '
        Me.txtDate.Location = New System.Drawing.Point(20, 20)
        Me.txtDate.Name = "txtDate"
        Me.txtDate.TabIndex = 0
        Me.GroupBox2.Controls.Add(Me.txtDate)
        '
        'txtTime
        '
        Me.txtTime.Location = New System.Drawing.Point(20, 46)
        Me.txtTime.Name = "txtTime"
        Me.txtTime.TabIndex = 1
        Me.GroupBox2.Controls.Add(Me.txtTime)
        '
        'DT_Panel
        '
        Me.Name = "DT_Panel"
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtDate As System.Windows.Forms.TextBox
    Friend WithEvents txtTime As System.Windows.Forms.TextBox

End Class
