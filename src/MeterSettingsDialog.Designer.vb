<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MeterSettingsDialog
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.SuspendLayout()
        '
        'MeterSettingsDialog
        '
        Me.ClientSize = New System.Drawing.Size(620, 480)
        Me.Name = "MeterSettingsDialog"
        Me.Text = "Meter Settings"
        Me.ResumeLayout(False)

    End Sub

End Class
