<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class TempAlarmPanel
    Inherits VortexCommunicationUtility.TaskPanelBase

    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents RadioButton2 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton1 As System.Windows.Forms.RadioButton
    Friend WithEvents NumericUpDown1 As System.Windows.Forms.NumericUpDown
    Friend WithEvents txtAlarmLTL As System.Windows.Forms.TextBox
    Friend WithEvents txtAlarmHTL As System.Windows.Forms.TextBox
    Friend WithEvents CheckBox3 As System.Windows.Forms.CheckBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents lblLTU As System.Windows.Forms.Label
    Friend WithEvents lblHTU As System.Windows.Forms.Label

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Private Sub InitializeComponent()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.RadioButton2 = New System.Windows.Forms.RadioButton()
        Me.RadioButton1 = New System.Windows.Forms.RadioButton()
        Me.NumericUpDown1 = New System.Windows.Forms.NumericUpDown()
        Me.txtAlarmLTL = New System.Windows.Forms.TextBox()
        Me.txtAlarmHTL = New System.Windows.Forms.TextBox()
        Me.CheckBox3 = New System.Windows.Forms.CheckBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.lblLTU = New System.Windows.Forms.Label()
        Me.lblHTU = New System.Windows.Forms.Label()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        CType(Me.NumericUpDown1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'DescriptionTextBox
        '
        Me.DescriptionTextBox.Multiline = True
        Me.DescriptionTextBox.Size = New System.Drawing.Size(361, 67)
        Me.DescriptionTextBox.Text = "Sets / reads the status of the temperature alarms. High alarm value has to be mor" & _
    "e than Low alarm value. Adjust desired settings and click ""Set Values"" button to " & _
    "upload new values to the meter."
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.lblLTU)
        Me.GroupBox2.Controls.Add(Me.lblHTU)
        Me.GroupBox2.Controls.Add(Me.Label5)
        Me.GroupBox2.Controls.Add(Me.CheckBox3)
        Me.GroupBox2.Controls.Add(Me.NumericUpDown1)
        Me.GroupBox2.Controls.Add(Me.txtAlarmLTL)
        Me.GroupBox2.Controls.Add(Me.txtAlarmHTL)
        Me.GroupBox2.Controls.Add(Me.GroupBox3)
        Me.GroupBox2.Controls.Add(Me.Label3)
        Me.GroupBox2.Controls.Add(Me.Label4)
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Controls.SetChildIndex(Me.ExececuteMethodButton, 0)
        Me.GroupBox2.Controls.SetChildIndex(Me.ResetValuesButton, 0)
        Me.GroupBox2.Controls.SetChildIndex(Me.Label2, 0)
        Me.GroupBox2.Controls.SetChildIndex(Me.Label4, 0)
        Me.GroupBox2.Controls.SetChildIndex(Me.Label3, 0)
        Me.GroupBox2.Controls.SetChildIndex(Me.GroupBox3, 0)
        Me.GroupBox2.Controls.SetChildIndex(Me.txtAlarmHTL, 0)
        Me.GroupBox2.Controls.SetChildIndex(Me.txtAlarmLTL, 0)
        Me.GroupBox2.Controls.SetChildIndex(Me.NumericUpDown1, 0)
        Me.GroupBox2.Controls.SetChildIndex(Me.CheckBox3, 0)
        Me.GroupBox2.Controls.SetChildIndex(Me.Label5, 0)
        Me.GroupBox2.Controls.SetChildIndex(Me.lblHTU, 0)
        Me.GroupBox2.Controls.SetChildIndex(Me.lblLTU, 0)
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(134, 92)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(117, 13)
        Me.Label3.TabIndex = 15
        Me.Label3.Text = "Low Temperature Limit:"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(134, 144)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(70, 13)
        Me.Label4.TabIndex = 16
        Me.Label4.Text = "Action Delay:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(132, 49)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(119, 13)
        Me.Label2.TabIndex = 14
        Me.Label2.Text = "High Temperature Limit:"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.RadioButton2)
        Me.GroupBox3.Controls.Add(Me.RadioButton1)
        Me.GroupBox3.Location = New System.Drawing.Point(11, 29)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(96, 76)
        Me.GroupBox3.TabIndex = 17
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Mode"
        '
        'RadioButton2
        '
        Me.RadioButton2.AutoSize = True
        Me.RadioButton2.Checked = True
        Me.RadioButton2.Location = New System.Drawing.Point(16, 43)
        Me.RadioButton2.Name = "RadioButton2"
        Me.RadioButton2.Size = New System.Drawing.Size(66, 17)
        Me.RadioButton2.TabIndex = 1
        Me.RadioButton2.TabStop = True
        Me.RadioButton2.Text = "Disabled"
        Me.RadioButton2.UseVisualStyleBackColor = True
        '
        'RadioButton1
        '
        Me.RadioButton1.AutoSize = True
        Me.RadioButton1.Location = New System.Drawing.Point(16, 20)
        Me.RadioButton1.Name = "RadioButton1"
        Me.RadioButton1.Size = New System.Drawing.Size(64, 17)
        Me.RadioButton1.TabIndex = 0
        Me.RadioButton1.Text = "Enabled"
        Me.RadioButton1.UseVisualStyleBackColor = True
        '
        'NumericUpDown1
        '
        Me.NumericUpDown1.Location = New System.Drawing.Point(257, 142)
        Me.NumericUpDown1.Maximum = New Decimal(New Integer() {3600, 0, 0, 0})
        Me.NumericUpDown1.Name = "NumericUpDown1"
        Me.NumericUpDown1.Size = New System.Drawing.Size(79, 20)
        Me.NumericUpDown1.TabIndex = 20
        '
        'txtAlarmLTL
        '
        Me.txtAlarmLTL.Location = New System.Drawing.Point(257, 89)
        Me.txtAlarmLTL.Name = "txtAlarmLTL"
        Me.txtAlarmLTL.Size = New System.Drawing.Size(79, 20)
        Me.txtAlarmLTL.TabIndex = 19
        '
        'txtAlarmHTL
        '
        Me.txtAlarmHTL.Location = New System.Drawing.Point(257, 46)
        Me.txtAlarmHTL.Name = "txtAlarmHTL"
        Me.txtAlarmHTL.Size = New System.Drawing.Size(79, 20)
        Me.txtAlarmHTL.TabIndex = 18
        '
        'CheckBox3
        '
        Me.CheckBox3.AutoSize = True
        Me.CheckBox3.Location = New System.Drawing.Point(257, 199)
        Me.CheckBox3.Name = "CheckBox3"
        Me.CheckBox3.Size = New System.Drawing.Size(53, 17)
        Me.CheckBox3.TabIndex = 21
        Me.CheckBox3.Text = "Latch"
        Me.CheckBox3.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(354, 144)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(26, 13)
        Me.Label5.TabIndex = 22
        Me.Label5.Text = "Sec"
        '
        'lblLTU
        '
        Me.lblLTU.AutoSize = True
        Me.lblLTU.Location = New System.Drawing.Point(346, 92)
        Me.lblLTU.Name = "lblLTU"
        Me.lblLTU.Size = New System.Drawing.Size(38, 13)
        Me.lblLTU.TabIndex = 24
        Me.lblLTU.Text = "deg. C"
        '
        'lblHTU
        '
        Me.lblHTU.AutoSize = True
        Me.lblHTU.Location = New System.Drawing.Point(346, 49)
        Me.lblHTU.Name = "lblHTU"
        Me.lblHTU.Size = New System.Drawing.Size(38, 13)
        Me.lblHTU.TabIndex = 23
        Me.lblHTU.Text = "deg. C"
        '
        'TempAlarmPanel
        '
        Me.Name = "TempAlarmPanel"
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        CType(Me.NumericUpDown1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
