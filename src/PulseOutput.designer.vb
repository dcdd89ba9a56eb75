<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PulseOutput
    Inherits VortexCommunicationUtility.TaskPanelBase

    Friend WithEvents RadioButton1 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton2 As System.Windows.Forms.RadioButton
    Friend WithEvents lblPoutQueue As System.Windows.Forms.Label
    Friend WithEvents lblTVEU As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents lblLFU As System.Windows.Forms.Label
    Friend WithEvents lblHFU As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtAlarmLFL As System.Windows.Forms.TextBox
    Friend WithEvents txtAlarmHFL As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmbFlowAlarmPV As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox

    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(PulseOutput))
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.RadioButton2 = New System.Windows.Forms.RadioButton()
        Me.RadioButton1 = New System.Windows.Forms.RadioButton()
        Me.lblPoutQueue = New System.Windows.Forms.Label()
        Me.lblTVEU = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.lblLFU = New System.Windows.Forms.Label()
        Me.lblHFU = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtAlarmLFL = New System.Windows.Forms.TextBox()
        Me.txtAlarmHFL = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cmbFlowAlarmPV = New System.Windows.Forms.ComboBox()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.SuspendLayout()
        '
        'DescriptionTextBox
        '
        Me.DescriptionTextBox.Multiline = True
        Me.DescriptionTextBox.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.DescriptionTextBox.Size = New System.Drawing.Size(361, 73)
        Me.DescriptionTextBox.Text = resources.GetString("DescriptionTextBox.Text")
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.lblPoutQueue)
        Me.GroupBox2.Controls.Add(Me.lblTVEU)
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
        Me.GroupBox2.Controls.SetChildIndex(Me.lblTVEU, 0)
        Me.GroupBox2.Controls.SetChildIndex(Me.lblPoutQueue, 0)
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.RadioButton2)
        Me.GroupBox3.Controls.Add(Me.RadioButton1)
        Me.GroupBox3.Location = New System.Drawing.Point(11, 19)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(96, 76)
        Me.GroupBox3.TabIndex = 21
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
        'lblPoutQueue
        '
        Me.lblPoutQueue.BackColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.lblPoutQueue.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblPoutQueue.Location = New System.Drawing.Point(225, 186)
        Me.lblPoutQueue.Name = "lblPoutQueue"
        Me.lblPoutQueue.Size = New System.Drawing.Size(81, 20)
        Me.lblPoutQueue.TabIndex = 56
        '
        'lblTVEU
        '
        Me.lblTVEU.AutoSize = True
        Me.lblTVEU.Location = New System.Drawing.Point(312, 187)
        Me.lblTVEU.Name = "lblTVEU"
        Me.lblTVEU.Size = New System.Drawing.Size(37, 13)
        Me.lblTVEU.TabIndex = 55
        Me.lblTVEU.Text = "pulses"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(115, 187)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(106, 13)
        Me.Label4.TabIndex = 54
        Me.Label4.Text = "Pulse Output Queue:"
        '
        'lblLFU
        '
        Me.lblLFU.AutoSize = True
        Me.lblLFU.Location = New System.Drawing.Point(312, 136)
        Me.lblLFU.Name = "lblLFU"
        Me.lblLFU.Size = New System.Drawing.Size(22, 13)
        Me.lblLFU.TabIndex = 53
        Me.lblLFU.Text = "mS"
        '
        'lblHFU
        '
        Me.lblHFU.AutoSize = True
        Me.lblHFU.Location = New System.Drawing.Point(312, 92)
        Me.lblHFU.Name = "lblHFU"
        Me.lblHFU.Size = New System.Drawing.Size(34, 13)
        Me.lblHFU.TabIndex = 52
        Me.lblHFU.Text = "%F.S."
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(126, 136)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(95, 13)
        Me.Label3.TabIndex = 49
        Me.Label3.Text = "Pulse Active Time:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(135, 92)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(77, 13)
        Me.Label2.TabIndex = 48
        Me.Label2.Text = "Unit Per Pulse:"
        '
        'txtAlarmLFL
        '
        Me.txtAlarmLFL.Location = New System.Drawing.Point(227, 133)
        Me.txtAlarmLFL.Name = "txtAlarmLFL"
        Me.txtAlarmLFL.Size = New System.Drawing.Size(79, 20)
        Me.txtAlarmLFL.TabIndex = 51
        '
        'txtAlarmHFL
        '
        Me.txtAlarmHFL.Location = New System.Drawing.Point(227, 89)
        Me.txtAlarmHFL.Name = "txtAlarmHFL"
        Me.txtAlarmHFL.Size = New System.Drawing.Size(79, 20)
        Me.txtAlarmHFL.TabIndex = 50
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(132, 41)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(89, 13)
        Me.Label1.TabIndex = 46
        Me.Label1.Text = "Process Variable:"
        '
        'cmbFlowAlarmPV
        '
        Me.cmbFlowAlarmPV.FormattingEnabled = True
        Me.cmbFlowAlarmPV.Location = New System.Drawing.Point(227, 36)
        Me.cmbFlowAlarmPV.Name = "cmbFlowAlarmPV"
        Me.cmbFlowAlarmPV.Size = New System.Drawing.Size(104, 21)
        Me.cmbFlowAlarmPV.TabIndex = 47
        '
        'PulseOutput
        '
        Me.Name = "PulseOutput"
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
End Class
