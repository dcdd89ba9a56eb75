Partial Class PWM_DSP_Panel
    Inherits VortexCommunicationUtility.TaskPanelBase

    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(PWM_DSP_Panel))
        Me.ComboBox1 = New System.Windows.Forms.ComboBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.txtNRF_EL = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.numNRF_TL = New System.Windows.Forms.NumericUpDown
        Me.Label2 = New System.Windows.Forms.Label
        Me.numNRF_SN = New System.Windows.Forms.NumericUpDown
        Me.Label7 = New System.Windows.Forms.Label
        Me.numPMInterval = New System.Windows.Forms.NumericUpDown
        Me.Label8 = New System.Windows.Forms.Label
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.RadioButton2 = New System.Windows.Forms.RadioButton
        Me.RadioButton1 = New System.Windows.Forms.RadioButton
        Me.numFlowDamp = New System.Windows.Forms.NumericUpDown
        Me.numTurbWin = New System.Windows.Forms.NumericUpDown
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.Button1 = New System.Windows.Forms.Button
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        CType(Me.numNRF_TL, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numNRF_SN, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numPMInterval, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox4.SuspendLayout()
        CType(Me.numFlowDamp, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numTurbWin, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'DescriptionTextBox
        '
        Me.DescriptionTextBox.Multiline = True
        Me.DescriptionTextBox.Size = New System.Drawing.Size(361, 70)
        Me.DescriptionTextBox.Text = resources.GetString("DescriptionTextBox.Text")
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Label11)
        Me.GroupBox2.Controls.Add(Me.Label10)
        Me.GroupBox2.Controls.Add(Me.Label9)
        Me.GroupBox2.Controls.Add(Me.numTurbWin)
        Me.GroupBox2.Controls.Add(Me.numFlowDamp)
        Me.GroupBox2.Controls.Add(Me.GroupBox4)
        Me.GroupBox2.Controls.Add(Me.Label8)
        Me.GroupBox2.Controls.Add(Me.numPMInterval)
        Me.GroupBox2.Controls.Add(Me.Label7)
        Me.GroupBox2.Controls.Add(Me.GroupBox3)
        Me.GroupBox2.Controls.Add(Me.Label1)
        Me.GroupBox2.Controls.Add(Me.ComboBox1)
        Me.GroupBox2.Controls.SetChildIndex(Me.ComboBox1, 0)
        Me.GroupBox2.Controls.SetChildIndex(Me.ExececuteMethodButton, 0)
        Me.GroupBox2.Controls.SetChildIndex(Me.ResetValuesButton, 0)
        Me.GroupBox2.Controls.SetChildIndex(Me.Label1, 0)
        Me.GroupBox2.Controls.SetChildIndex(Me.GroupBox3, 0)
        Me.GroupBox2.Controls.SetChildIndex(Me.Label7, 0)
        Me.GroupBox2.Controls.SetChildIndex(Me.numPMInterval, 0)
        Me.GroupBox2.Controls.SetChildIndex(Me.Label8, 0)
        Me.GroupBox2.Controls.SetChildIndex(Me.GroupBox4, 0)
        Me.GroupBox2.Controls.SetChildIndex(Me.numFlowDamp, 0)
        Me.GroupBox2.Controls.SetChildIndex(Me.numTurbWin, 0)
        Me.GroupBox2.Controls.SetChildIndex(Me.Label9, 0)
        Me.GroupBox2.Controls.SetChildIndex(Me.Label10, 0)
        Me.GroupBox2.Controls.SetChildIndex(Me.Label11, 0)
        '
        'ComboBox1
        '
        Me.ComboBox1.FormattingEnabled = True
        Me.ComboBox1.Location = New System.Drawing.Point(111, 23)
        Me.ComboBox1.Name = "ComboBox1"
        Me.ComboBox1.Size = New System.Drawing.Size(121, 21)
        Me.ComboBox1.TabIndex = 4
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(8, 26)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(97, 13)
        Me.Label1.TabIndex = 38
        Me.Label1.Text = "Frequency Source:"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.Label6)
        Me.GroupBox3.Controls.Add(Me.Label5)
        Me.GroupBox3.Controls.Add(Me.txtNRF_EL)
        Me.GroupBox3.Controls.Add(Me.Label4)
        Me.GroupBox3.Controls.Add(Me.Label3)
        Me.GroupBox3.Controls.Add(Me.numNRF_TL)
        Me.GroupBox3.Controls.Add(Me.Label2)
        Me.GroupBox3.Controls.Add(Me.numNRF_SN)
        Me.GroupBox3.Location = New System.Drawing.Point(11, 57)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(221, 147)
        Me.GroupBox3.TabIndex = 39
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "NRF Filter Parameters"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(181, 112)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(34, 13)
        Me.Label6.TabIndex = 7
        Me.Label6.Text = "%F.S."
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(181, 77)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(29, 13)
        Me.Label5.TabIndex = 6
        Me.Label5.Text = "Sec."
        '
        'txtNRF_EL
        '
        Me.txtNRF_EL.Location = New System.Drawing.Point(121, 109)
        Me.txtNRF_EL.Name = "txtNRF_EL"
        Me.txtNRF_EL.Size = New System.Drawing.Size(49, 20)
        Me.txtNRF_EL.TabIndex = 5
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(16, 112)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(56, 13)
        Me.Label4.TabIndex = 4
        Me.Label4.Text = "Error Limit:"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(15, 72)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(57, 13)
        Me.Label3.TabIndex = 3
        Me.Label3.Text = "Time Limit:"
        '
        'numNRF_TL
        '
        Me.numNRF_TL.Location = New System.Drawing.Point(121, 70)
        Me.numNRF_TL.Maximum = New Decimal(New Integer() {32, 0, 0, 0})
        Me.numNRF_TL.Name = "numNRF_TL"
        Me.numNRF_TL.Size = New System.Drawing.Size(49, 20)
        Me.numNRF_TL.TabIndex = 2
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(15, 33)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(102, 13)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Number of Samples:"
        '
        'numNRF_SN
        '
        Me.numNRF_SN.Location = New System.Drawing.Point(121, 31)
        Me.numNRF_SN.Maximum = New Decimal(New Integer() {32, 0, 0, 0})
        Me.numNRF_SN.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.numNRF_SN.Name = "numNRF_SN"
        Me.numNRF_SN.Size = New System.Drawing.Size(49, 20)
        Me.numNRF_SN.TabIndex = 0
        Me.numNRF_SN.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(10, 221)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(118, 13)
        Me.Label7.TabIndex = 40
        Me.Label7.Text = "Pulse Measure Interval:"
        '
        'numPMInterval
        '
        Me.numPMInterval.Location = New System.Drawing.Point(134, 219)
        Me.numPMInterval.Maximum = New Decimal(New Integer() {60000, 0, 0, 0})
        Me.numPMInterval.Minimum = New Decimal(New Integer() {500, 0, 0, 0})
        Me.numPMInterval.Name = "numPMInterval"
        Me.numPMInterval.Size = New System.Drawing.Size(64, 20)
        Me.numPMInterval.TabIndex = 41
        Me.numPMInterval.Value = New Decimal(New Integer() {500, 0, 0, 0})
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(204, 221)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(22, 13)
        Me.Label8.TabIndex = 42
        Me.Label8.Text = "mS"
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.Button1)
        Me.GroupBox4.Controls.Add(Me.RadioButton2)
        Me.GroupBox4.Controls.Add(Me.RadioButton1)
        Me.GroupBox4.Location = New System.Drawing.Point(252, 16)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(128, 113)
        Me.GroupBox4.TabIndex = 43
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Flow Meter Linearizer"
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
        'numFlowDamp
        '
        Me.numFlowDamp.Location = New System.Drawing.Point(321, 167)
        Me.numFlowDamp.Maximum = New Decimal(New Integer() {99, 0, 0, 0})
        Me.numFlowDamp.Name = "numFlowDamp"
        Me.numFlowDamp.Size = New System.Drawing.Size(44, 20)
        Me.numFlowDamp.TabIndex = 44
        '
        'numTurbWin
        '
        Me.numTurbWin.Location = New System.Drawing.Point(321, 216)
        Me.numTurbWin.Maximum = New Decimal(New Integer() {99, 0, 0, 0})
        Me.numTurbWin.Name = "numTurbWin"
        Me.numTurbWin.Size = New System.Drawing.Size(44, 20)
        Me.numTurbWin.TabIndex = 45
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(240, 169)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(77, 13)
        Me.Label9.TabIndex = 46
        Me.Label9.Text = "Flow Damping:"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(371, 169)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(24, 13)
        Me.Label10.TabIndex = 47
        Me.Label10.Text = "sec"
        '
        'Label11
        '
        Me.Label11.Location = New System.Drawing.Point(247, 216)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(61, 33)
        Me.Label11.TabIndex = 48
        Me.Label11.Text = "Turbulence Window:"
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(16, 74)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(97, 23)
        Me.Button1.TabIndex = 2
        Me.Button1.Text = "Initialize"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'PWM_DSP_Panel
        '
        Me.Name = "PWM_DSP_Panel"
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        CType(Me.numNRF_TL, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numNRF_SN, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numPMInterval, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        CType(Me.numFlowDamp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numTurbWin, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents ComboBox1 As System.Windows.Forms.ComboBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents numPMInterval As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtNRF_EL As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents numNRF_TL As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents numNRF_SN As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents numTurbWin As System.Windows.Forms.NumericUpDown
    Friend WithEvents numFlowDamp As System.Windows.Forms.NumericUpDown
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents RadioButton2 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton1 As System.Windows.Forms.RadioButton
End Class
