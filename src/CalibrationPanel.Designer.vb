Partial Class CalibrationPanel
    Inherits VortexCommunicationUtility.TaskPanelBase

    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(CalibrationPanel))
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtMSpID = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtFSrange = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtCalFactor = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtLFcutOff = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.txtHFcutOff = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.txtLowFlowCO = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.cmdCTreset = New System.Windows.Forms.Button()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.lblCalTimer = New System.Windows.Forms.Label()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.SuspendLayout()
        '
        'DescriptionTextBox
        '
        Me.DescriptionTextBox.Multiline = True
        Me.DescriptionTextBox.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.DescriptionTextBox.Size = New System.Drawing.Size(361, 72)
        Me.DescriptionTextBox.Text = resources.GetString("DescriptionTextBox.Text")
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.GroupBox3)
        Me.GroupBox2.Controls.Add(Me.Label12)
        Me.GroupBox2.Controls.Add(Me.txtLowFlowCO)
        Me.GroupBox2.Controls.Add(Me.Label11)
        Me.GroupBox2.Controls.Add(Me.Label9)
        Me.GroupBox2.Controls.Add(Me.txtHFcutOff)
        Me.GroupBox2.Controls.Add(Me.Label10)
        Me.GroupBox2.Controls.Add(Me.Label8)
        Me.GroupBox2.Controls.Add(Me.txtLFcutOff)
        Me.GroupBox2.Controls.Add(Me.Label7)
        Me.GroupBox2.Controls.Add(Me.Label6)
        Me.GroupBox2.Controls.Add(Me.txtCalFactor)
        Me.GroupBox2.Controls.Add(Me.Label5)
        Me.GroupBox2.Controls.Add(Me.Label4)
        Me.GroupBox2.Controls.Add(Me.txtFSrange)
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Controls.Add(Me.Label3)
        Me.GroupBox2.Controls.Add(Me.txtMSpID)
        Me.GroupBox2.Controls.Add(Me.Label1)
        Me.GroupBox2.Controls.SetChildIndex(Me.ExececuteMethodButton, 0)
        Me.GroupBox2.Controls.SetChildIndex(Me.ResetValuesButton, 0)
        Me.GroupBox2.Controls.SetChildIndex(Me.Label1, 0)
        Me.GroupBox2.Controls.SetChildIndex(Me.txtMSpID, 0)
        Me.GroupBox2.Controls.SetChildIndex(Me.Label3, 0)
        Me.GroupBox2.Controls.SetChildIndex(Me.Label2, 0)
        Me.GroupBox2.Controls.SetChildIndex(Me.txtFSrange, 0)
        Me.GroupBox2.Controls.SetChildIndex(Me.Label4, 0)
        Me.GroupBox2.Controls.SetChildIndex(Me.Label5, 0)
        Me.GroupBox2.Controls.SetChildIndex(Me.txtCalFactor, 0)
        Me.GroupBox2.Controls.SetChildIndex(Me.Label6, 0)
        Me.GroupBox2.Controls.SetChildIndex(Me.Label7, 0)
        Me.GroupBox2.Controls.SetChildIndex(Me.txtLFcutOff, 0)
        Me.GroupBox2.Controls.SetChildIndex(Me.Label8, 0)
        Me.GroupBox2.Controls.SetChildIndex(Me.Label10, 0)
        Me.GroupBox2.Controls.SetChildIndex(Me.txtHFcutOff, 0)
        Me.GroupBox2.Controls.SetChildIndex(Me.Label9, 0)
        Me.GroupBox2.Controls.SetChildIndex(Me.Label11, 0)
        Me.GroupBox2.Controls.SetChildIndex(Me.txtLowFlowCO, 0)
        Me.GroupBox2.Controls.SetChildIndex(Me.Label12, 0)
        Me.GroupBox2.Controls.SetChildIndex(Me.GroupBox3, 0)
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(8, 22)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(100, 13)
        Me.Label1.TabIndex = 47
        Me.Label1.Text = "Meter Size/Pipe ID:"
        '
        'txtMSpID
        '
        Me.txtMSpID.Location = New System.Drawing.Point(160, 19)
        Me.txtMSpID.Name = "txtMSpID"
        Me.txtMSpID.Size = New System.Drawing.Size(74, 20)
        Me.txtMSpID.TabIndex = 48
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(240, 22)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(27, 13)
        Me.Label3.TabIndex = 50
        Me.Label3.Text = "inch"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(8, 55)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(121, 13)
        Me.Label2.TabIndex = 51
        Me.Label2.Text = "Meter Full Scale Range:"
        '
        'txtFSrange
        '
        Me.txtFSrange.Location = New System.Drawing.Point(160, 55)
        Me.txtFSrange.Name = "txtFSrange"
        Me.txtFSrange.Size = New System.Drawing.Size(74, 20)
        Me.txtFSrange.TabIndex = 52
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(240, 58)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(38, 13)
        Me.Label4.TabIndex = 53
        Me.Label4.Text = "litr/min"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(8, 95)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(122, 13)
        Me.Label5.TabIndex = 54
        Me.Label5.Text = "Meter Calibration Factor:"
        '
        'txtCalFactor
        '
        Me.txtCalFactor.Location = New System.Drawing.Point(160, 92)
        Me.txtCalFactor.Name = "txtCalFactor"
        Me.txtCalFactor.Size = New System.Drawing.Size(74, 20)
        Me.txtCalFactor.TabIndex = 55
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(240, 95)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(56, 13)
        Me.Label6.TabIndex = 56
        Me.Label6.Text = "Hz/litr/min"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(8, 135)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(149, 13)
        Me.Label7.TabIndex = 57
        Me.Label7.Text = "Meter Low Frequency Cut Off:"
        '
        'txtLFcutOff
        '
        Me.txtLFcutOff.Location = New System.Drawing.Point(160, 132)
        Me.txtLFcutOff.Name = "txtLFcutOff"
        Me.txtLFcutOff.Size = New System.Drawing.Size(74, 20)
        Me.txtLFcutOff.TabIndex = 58
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(240, 135)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(20, 13)
        Me.Label8.TabIndex = 59
        Me.Label8.Text = "Hz"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(240, 172)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(20, 13)
        Me.Label9.TabIndex = 62
        Me.Label9.Text = "Hz"
        '
        'txtHFcutOff
        '
        Me.txtHFcutOff.Location = New System.Drawing.Point(160, 169)
        Me.txtHFcutOff.Name = "txtHFcutOff"
        Me.txtHFcutOff.Size = New System.Drawing.Size(74, 20)
        Me.txtHFcutOff.TabIndex = 61
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(8, 172)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(151, 13)
        Me.Label10.TabIndex = 60
        Me.Label10.Text = "Meter High Frequency Cut Off:"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(8, 211)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(121, 13)
        Me.Label11.TabIndex = 63
        Me.Label11.Text = "Meter Low Flow Cut Off:"
        '
        'txtLowFlowCO
        '
        Me.txtLowFlowCO.Location = New System.Drawing.Point(160, 208)
        Me.txtLowFlowCO.Name = "txtLowFlowCO"
        Me.txtLowFlowCO.Size = New System.Drawing.Size(74, 20)
        Me.txtLowFlowCO.TabIndex = 64
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(240, 211)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(34, 13)
        Me.Label12.TabIndex = 65
        Me.Label12.Text = "%F.S."
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.cmdCTreset)
        Me.GroupBox3.Controls.Add(Me.Label13)
        Me.GroupBox3.Controls.Add(Me.lblCalTimer)
        Me.GroupBox3.Location = New System.Drawing.Point(273, 135)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(122, 106)
        Me.GroupBox3.TabIndex = 66
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Calibration Timer"
        '
        'cmdCTreset
        '
        Me.cmdCTreset.Location = New System.Drawing.Point(9, 70)
        Me.cmdCTreset.Name = "cmdCTreset"
        Me.cmdCTreset.Size = New System.Drawing.Size(84, 23)
        Me.cmdCTreset.TabIndex = 61
        Me.cmdCTreset.Text = "Reset"
        Me.cmdCTreset.UseVisualStyleBackColor = True
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(98, 32)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(18, 13)
        Me.Label13.TabIndex = 60
        Me.Label13.Text = "Hr"
        '
        'lblCalTimer
        '
        Me.lblCalTimer.BackColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.lblCalTimer.Location = New System.Drawing.Point(6, 32)
        Me.lblCalTimer.Name = "lblCalTimer"
        Me.lblCalTimer.Size = New System.Drawing.Size(87, 18)
        Me.lblCalTimer.TabIndex = 0
        '
        'CalibrationPanel
        '
        Me.Name = "CalibrationPanel"
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents txtMSpID As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents txtHFcutOff As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtLFcutOff As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtCalFactor As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtFSrange As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents lblCalTimer As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents txtLowFlowCO As System.Windows.Forms.TextBox
    Friend WithEvents cmdCTreset As System.Windows.Forms.Button
End Class
