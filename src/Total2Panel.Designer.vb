Partial Class Total2Panel
    Inherits TaskPanelBase

    Friend WithEvents RadioButton1 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton2 As System.Windows.Forms.RadioButton
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents lblToalReading As System.Windows.Forms.Label
    Friend WithEvents lblTVEU As System.Windows.Forms.Label
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents lblLFU As System.Windows.Forms.Label
    Friend WithEvents lblHFU As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtAlarmLFL As System.Windows.Forms.TextBox
    Friend WithEvents txtAlarmHFL As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmbFlowAlarmPV As System.Windows.Forms.ComboBox
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Private components As System.ComponentModel.IContainer
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox


    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Total2Panel))
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.RadioButton2 = New System.Windows.Forms.RadioButton()
        Me.RadioButton1 = New System.Windows.Forms.RadioButton()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.lblToalReading = New System.Windows.Forms.Label()
        Me.lblTVEU = New System.Windows.Forms.Label()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.lblLFU = New System.Windows.Forms.Label()
        Me.lblHFU = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtAlarmLFL = New System.Windows.Forms.TextBox()
        Me.txtAlarmHFL = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cmbFlowAlarmPV = New System.Windows.Forms.ComboBox()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.SuspendLayout()
        '
        'DescriptionTextBox
        '
        Me.DescriptionTextBox.Multiline = True
        Me.DescriptionTextBox.Size = New System.Drawing.Size(361, 71)
        Me.DescriptionTextBox.Text = resources.GetString("DescriptionTextBox.Text")
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Button2)
        Me.GroupBox2.Controls.Add(Me.lblToalReading)
        Me.GroupBox2.Controls.Add(Me.lblTVEU)
        Me.GroupBox2.Controls.Add(Me.Button1)
        Me.GroupBox2.Controls.Add(Me.Label4)
        Me.GroupBox2.Controls.Add(Me.lblLFU)
        Me.GroupBox2.Controls.Add(Me.lblHFU)
        Me.GroupBox2.Controls.Add(Me.Label3)
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Controls.Add(Me.txtAlarmLFL)
        Me.GroupBox2.Controls.Add(Me.txtAlarmHFL)
        Me.GroupBox2.Controls.Add(Me.Label1)
        Me.GroupBox2.Controls.Add(Me.cmbFlowAlarmPV)
        Me.GroupBox2.Controls.Add(Me.GroupBox3)
        Me.GroupBox2.Controls.SetChildIndex(Me.ExececuteMethodButton, 0)
        Me.GroupBox2.Controls.SetChildIndex(Me.ResetValuesButton, 0)
        Me.GroupBox2.Controls.SetChildIndex(Me.GroupBox3, 0)
        Me.GroupBox2.Controls.SetChildIndex(Me.cmbFlowAlarmPV, 0)
        Me.GroupBox2.Controls.SetChildIndex(Me.Label1, 0)
        Me.GroupBox2.Controls.SetChildIndex(Me.txtAlarmHFL, 0)
        Me.GroupBox2.Controls.SetChildIndex(Me.txtAlarmLFL, 0)
        Me.GroupBox2.Controls.SetChildIndex(Me.Label2, 0)
        Me.GroupBox2.Controls.SetChildIndex(Me.Label3, 0)
        Me.GroupBox2.Controls.SetChildIndex(Me.lblHFU, 0)
        Me.GroupBox2.Controls.SetChildIndex(Me.lblLFU, 0)
        Me.GroupBox2.Controls.SetChildIndex(Me.Label4, 0)
        Me.GroupBox2.Controls.SetChildIndex(Me.Button1, 0)
        Me.GroupBox2.Controls.SetChildIndex(Me.lblTVEU, 0)
        Me.GroupBox2.Controls.SetChildIndex(Me.lblToalReading, 0)
        Me.GroupBox2.Controls.SetChildIndex(Me.Button2, 0)
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.RadioButton2)
        Me.GroupBox3.Controls.Add(Me.RadioButton1)
        Me.GroupBox3.Location = New System.Drawing.Point(11, 19)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(96, 76)
        Me.GroupBox3.TabIndex = 20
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
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(53, 216)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(108, 23)
        Me.Button2.TabIndex = 46
        Me.Button2.Text = "Restore Totalizer"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'lblToalReading
        '
        Me.lblToalReading.BackColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.lblToalReading.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblToalReading.Location = New System.Drawing.Point(222, 173)
        Me.lblToalReading.Name = "lblToalReading"
        Me.lblToalReading.Size = New System.Drawing.Size(118, 20)
        Me.lblToalReading.TabIndex = 45
        Me.lblToalReading.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblTVEU
        '
        Me.lblTVEU.AutoSize = True
        Me.lblTVEU.Location = New System.Drawing.Point(349, 174)
        Me.lblTVEU.Name = "lblTVEU"
        Me.lblTVEU.Size = New System.Drawing.Size(34, 13)
        Me.lblTVEU.TabIndex = 44
        Me.lblTVEU.Text = "L/min"
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(225, 216)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(108, 23)
        Me.Button1.TabIndex = 43
        Me.Button1.Text = "Reset Totalizer"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(134, 175)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(82, 13)
        Me.Label4.TabIndex = 42
        Me.Label4.Text = "Current Volume:"
        '
        'lblLFU
        '
        Me.lblLFU.AutoSize = True
        Me.lblLFU.Location = New System.Drawing.Point(346, 123)
        Me.lblLFU.Name = "lblLFU"
        Me.lblLFU.Size = New System.Drawing.Size(34, 13)
        Me.lblLFU.TabIndex = 41
        Me.lblLFU.Text = "L/min"
        '
        'lblHFU
        '
        Me.lblHFU.AutoSize = True
        Me.lblHFU.Location = New System.Drawing.Point(346, 79)
        Me.lblHFU.Name = "lblHFU"
        Me.lblHFU.Size = New System.Drawing.Size(34, 13)
        Me.lblHFU.TabIndex = 40
        Me.lblHFU.Text = "%F.S."
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(147, 123)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(69, 13)
        Me.Label3.TabIndex = 37
        Me.Label3.Text = "Limit Volume:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(144, 79)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(114, 13)
        Me.Label2.TabIndex = 36
        Me.Label2.Text = "Start Totalizer @ Flow:"
        '
        'txtAlarmLFL
        '
        Me.txtAlarmLFL.Location = New System.Drawing.Point(222, 120)
        Me.txtAlarmLFL.Name = "txtAlarmLFL"
        Me.txtAlarmLFL.Size = New System.Drawing.Size(118, 20)
        Me.txtAlarmLFL.TabIndex = 39
        Me.txtAlarmLFL.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtAlarmHFL
        '
        Me.txtAlarmHFL.Location = New System.Drawing.Point(261, 76)
        Me.txtAlarmHFL.Name = "txtAlarmHFL"
        Me.txtAlarmHFL.Size = New System.Drawing.Size(79, 20)
        Me.txtAlarmHFL.TabIndex = 38
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(141, 28)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(89, 13)
        Me.Label1.TabIndex = 34
        Me.Label1.Text = "Process Variable:"
        '
        'cmbFlowAlarmPV
        '
        Me.cmbFlowAlarmPV.FormattingEnabled = True
        Me.cmbFlowAlarmPV.Location = New System.Drawing.Point(236, 23)
        Me.cmbFlowAlarmPV.Name = "cmbFlowAlarmPV"
        Me.cmbFlowAlarmPV.Size = New System.Drawing.Size(104, 21)
        Me.cmbFlowAlarmPV.TabIndex = 35
        '
        'Total2Panel
        '
        Me.Name = "Total2Panel"
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
End Class
