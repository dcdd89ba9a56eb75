<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class EL_FromFile
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.SuspendLayout()
        '
        'EL_FromFile
        '
        Me.ClientSize = New System.Drawing.Size(520, 420)
        Me.Name = "EL_FromFile"
        Me.Text = "Event Log from File"
        Me.ResumeLayout(False)

    End Sub

End Class
