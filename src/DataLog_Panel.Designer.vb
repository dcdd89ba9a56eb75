<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DataLog_Panel
    Inherits VortexCommunicationUtility.TaskPanelBase

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.RadioButton1 = New System.Windows.Forms.RadioButton
        Me.RadioButton2 = New System.Windows.Forms.RadioButton
        Me.ComboBox1 = New System.Windows.Forms.ComboBox
        Me.NumericUpDown1 = New System.Windows.Forms.NumericUpDown
        Me.ComboBox2 = New System.Windows.Forms.ComboBox
        Me.NumericUpDown2 = New System.Windows.Forms.NumericUpDown
        Me.ComboBox3 = New System.Windows.Forms.ComboBox
        Me.ComboBox4 = New System.Windows.Forms.ComboBox
        Me.lblDL_CI = New System.Windows.Forms.Label
        Me.lblDL_ROC = New System.Windows.Forms.Label
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'RadioButton1
        '
        Me.RadioButton1.Location = New System.Drawing.Point(20, 20)
        Me.RadioButton1.Name = "RadioButton1"
        Me.RadioButton1.TabIndex = 0
        Me.GroupBox2.Controls.Add(Me.RadioButton1)
        '
        'RadioButton2
        '
        Me.RadioButton2.Location = New System.Drawing.Point(20, 46)
        Me.RadioButton2.Name = "RadioButton2"
        Me.RadioButton2.TabIndex = 1
        Me.GroupBox2.Controls.Add(Me.RadioButton2)
        '
        'ComboBox1
        '
        Me.ComboBox1.Location = New System.Drawing.Point(20, 72)
        Me.ComboBox1.Name = "ComboBox1"
        Me.ComboBox1.TabIndex = 2
        Me.GroupBox2.Controls.Add(Me.ComboBox1)
        '
        'NumericUpDown1
        '
        Me.NumericUpDown1.Location = New System.Drawing.Point(20, 98)
        Me.NumericUpDown1.Name = "NumericUpDown1"
        Me.NumericUpDown1.TabIndex = 3
        Me.GroupBox2.Controls.Add(Me.NumericUpDown1)
        '
        'ComboBox2
        '
        Me.ComboBox2.Location = New System.Drawing.Point(20, 124)
        Me.ComboBox2.Name = "ComboBox2"
        Me.ComboBox2.TabIndex = 4
        Me.GroupBox2.Controls.Add(Me.ComboBox2)
        '
        'NumericUpDown2
        '
        Me.NumericUpDown2.Location = New System.Drawing.Point(20, 150)
        Me.NumericUpDown2.Name = "NumericUpDown2"
        Me.NumericUpDown2.TabIndex = 5
        Me.GroupBox2.Controls.Add(Me.NumericUpDown2)
        '
        'ComboBox3
        '
        Me.ComboBox3.Location = New System.Drawing.Point(20, 176)
        Me.ComboBox3.Name = "ComboBox3"
        Me.ComboBox3.TabIndex = 6
        Me.GroupBox2.Controls.Add(Me.ComboBox3)
        '
        'ComboBox4
        '
        Me.ComboBox4.Location = New System.Drawing.Point(20, 202)
        Me.ComboBox4.Name = "ComboBox4"
        Me.ComboBox4.TabIndex = 7
        Me.GroupBox2.Controls.Add(Me.ComboBox4)
        '
        'lblDL_CI
        '
        Me.lblDL_CI.Location = New System.Drawing.Point(20, 228)
        Me.lblDL_CI.Name = "lblDL_CI"
        Me.lblDL_CI.TabIndex = 8
        Me.GroupBox2.Controls.Add(Me.lblDL_CI)
        '
        'lblDL_ROC
        '
        Me.lblDL_ROC.Location = New System.Drawing.Point(20, 254)
        Me.lblDL_ROC.Name = "lblDL_ROC"
        Me.lblDL_ROC.TabIndex = 9
        Me.GroupBox2.Controls.Add(Me.lblDL_ROC)
        '
        'DataLog_Panel
        '
        Me.Name = "DataLog_Panel"
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents RadioButton1 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton2 As System.Windows.Forms.RadioButton
    Friend WithEvents ComboBox1 As System.Windows.Forms.ComboBox
    Friend WithEvents NumericUpDown1 As System.Windows.Forms.NumericUpDown
    Friend WithEvents ComboBox2 As System.Windows.Forms.ComboBox
    Friend WithEvents NumericUpDown2 As System.Windows.Forms.NumericUpDown
    Friend WithEvents ComboBox3 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox4 As System.Windows.Forms.ComboBox
    Friend WithEvents lblDL_CI As System.Windows.Forms.Label
    Friend WithEvents lblDL_ROC As System.Windows.Forms.Label

End Class
