<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SEL_Panel
    Inherits VortexCommunicationUtility.TaskPanelBase

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblSEL_CI = New System.Windows.Forms.Label
        Me.lblSEL_RC = New System.Windows.Forms.Label
        Me.NumericUpDown1 = New System.Windows.Forms.NumericUpDown
        Me.lblDate = New System.Windows.Forms.Label
        Me.lblTime = New System.Windows.Forms.Label
        Me.lblEventCode = New System.Windows.Forms.Label
        Me.lblEventDesc = New System.Windows.Forms.Label
        Me.RadioButton1 = New System.Windows.Forms.RadioButton
        Me.RadioButton2 = New System.Windows.Forms.RadioButton
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblSEL_CI
        '
        Me.lblSEL_CI.Location = New System.Drawing.Point(20, 20)
        Me.lblSEL_CI.Name = "lblSEL_CI"
        Me.lblSEL_CI.TabIndex = 0
        Me.GroupBox2.Controls.Add(Me.lblSEL_CI)
        '
        'lblSEL_RC
        '
        Me.lblSEL_RC.Location = New System.Drawing.Point(20, 46)
        Me.lblSEL_RC.Name = "lblSEL_RC"
        Me.lblSEL_RC.TabIndex = 1
        Me.GroupBox2.Controls.Add(Me.lblSEL_RC)
        '
        'NumericUpDown1
        '
        Me.NumericUpDown1.Location = New System.Drawing.Point(20, 72)
        Me.NumericUpDown1.Name = "NumericUpDown1"
        Me.NumericUpDown1.TabIndex = 2
        Me.GroupBox2.Controls.Add(Me.NumericUpDown1)
        '
        'lblDate
        '
        Me.lblDate.Location = New System.Drawing.Point(20, 98)
        Me.lblDate.Name = "lblDate"
        Me.lblDate.TabIndex = 3
        Me.GroupBox2.Controls.Add(Me.lblDate)
        '
        'lblTime
        '
        Me.lblTime.Location = New System.Drawing.Point(20, 124)
        Me.lblTime.Name = "lblTime"
        Me.lblTime.TabIndex = 4
        Me.GroupBox2.Controls.Add(Me.lblTime)
        '
        'lblEventCode
        '
        Me.lblEventCode.Location = New System.Drawing.Point(20, 150)
        Me.lblEventCode.Name = "lblEventCode"
        Me.lblEventCode.TabIndex = 5
        Me.GroupBox2.Controls.Add(Me.lblEventCode)
        '
        'lblEventDesc
        '
        Me.lblEventDesc.Location = New System.Drawing.Point(20, 176)
        Me.lblEventDesc.Name = "lblEventDesc"
        Me.lblEventDesc.TabIndex = 6
        Me.GroupBox2.Controls.Add(Me.lblEventDesc)
        '
        'RadioButton1
        '
        Me.RadioButton1.Location = New System.Drawing.Point(20, 202)
        Me.RadioButton1.Name = "RadioButton1"
        Me.RadioButton1.TabIndex = 7
        Me.GroupBox2.Controls.Add(Me.RadioButton1)
        '
        'RadioButton2
        '
        Me.RadioButton2.Location = New System.Drawing.Point(20, 228)
        Me.RadioButton2.Name = "RadioButton2"
        Me.RadioButton2.TabIndex = 8
        Me.GroupBox2.Controls.Add(Me.RadioButton2)
        '
        'SEL_Panel
        '
        Me.Name = "SEL_Panel"
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblSEL_CI As System.Windows.Forms.Label
    Friend WithEvents lblSEL_RC As System.Windows.Forms.Label
    Friend WithEvents NumericUpDown1 As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblDate As System.Windows.Forms.Label
    Friend WithEvents lblTime As System.Windows.Forms.Label
    Friend WithEvents lblEventCode As System.Windows.Forms.Label
    Friend WithEvents lblEventDesc As System.Windows.Forms.Label
    Friend WithEvents RadioButton1 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton2 As System.Windows.Forms.RadioButton

End Class
