Partial Class CopyFilePanel
    Inherits VortexCommunicationUtility.TaskPanelBase

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents lblTPOption As System.Windows.Forms.Label
    Friend WithEvents lblMeterFullScale As System.Windows.Forms.Label
    Friend WithEvents lblMeterSize As System.Windows.Forms.Label
    Friend WithEvents lblFlowingFluid As System.Windows.Forms.Label
    Friend WithEvents lblTagNumber As System.Windows.Forms.Label
    Friend WithEvents lblModelNumber As System.Windows.Forms.Label
    Friend WithEvents lblSerialNumber As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.lblSerialNumber = New System.Windows.Forms.Label
        Me.lblModelNumber = New System.Windows.Forms.Label
        Me.lblTagNumber = New System.Windows.Forms.Label
        Me.lblFlowingFluid = New System.Windows.Forms.Label
        Me.lblMeterSize = New System.Windows.Forms.Label
        Me.lblMeterFullScale = New System.Windows.Forms.Label
        Me.lblTPOption = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'DescriptionTextBox
        '
        Me.DescriptionTextBox.Location = New System.Drawing.Point(6, 19)
        Me.DescriptionTextBox.Multiline = True
        Me.DescriptionTextBox.Size = New System.Drawing.Size(388, 60)
        Me.DescriptionTextBox.Text = "General Flow Meter Information (read only)."
        '
        'ExececuteMethodButton
        '
        Me.ExececuteMethodButton.Location = New System.Drawing.Point(59, 261)
        '
        'ResetValuesButton
        '
        Me.ResetValuesButton.Location = New System.Drawing.Point(225, 261)
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Label9)
        Me.GroupBox2.Controls.Add(Me.Label8)
        Me.GroupBox2.Controls.Add(Me.lblTPOption)
        Me.GroupBox2.Controls.Add(Me.lblMeterFullScale)
        Me.GroupBox2.Controls.Add(Me.lblMeterSize)
        Me.GroupBox2.Controls.Add(Me.lblFlowingFluid)
        Me.GroupBox2.Controls.Add(Me.lblTagNumber)
        Me.GroupBox2.Controls.Add(Me.lblModelNumber)
        Me.GroupBox2.Controls.Add(Me.lblSerialNumber)
        Me.GroupBox2.Controls.Add(Me.Label7)
        Me.GroupBox2.Controls.Add(Me.Label6)
        Me.GroupBox2.Controls.Add(Me.Label5)
        Me.GroupBox2.Controls.Add(Me.Label4)
        Me.GroupBox2.Controls.Add(Me.Label3)
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Controls.Add(Me.Label1)
        Me.GroupBox2.Location = New System.Drawing.Point(3, 0)
        Me.GroupBox2.Controls.SetChildIndex(Me.Label1, 0)
        Me.GroupBox2.Controls.SetChildIndex(Me.ExececuteMethodButton, 0)
        Me.GroupBox2.Controls.SetChildIndex(Me.ResetValuesButton, 0)
        Me.GroupBox2.Controls.SetChildIndex(Me.Label2, 0)
        Me.GroupBox2.Controls.SetChildIndex(Me.Label3, 0)
        Me.GroupBox2.Controls.SetChildIndex(Me.Label4, 0)
        Me.GroupBox2.Controls.SetChildIndex(Me.Label5, 0)
        Me.GroupBox2.Controls.SetChildIndex(Me.Label6, 0)
        Me.GroupBox2.Controls.SetChildIndex(Me.Label7, 0)
        Me.GroupBox2.Controls.SetChildIndex(Me.lblSerialNumber, 0)
        Me.GroupBox2.Controls.SetChildIndex(Me.lblModelNumber, 0)
        Me.GroupBox2.Controls.SetChildIndex(Me.lblTagNumber, 0)
        Me.GroupBox2.Controls.SetChildIndex(Me.lblFlowingFluid, 0)
        Me.GroupBox2.Controls.SetChildIndex(Me.lblMeterSize, 0)
        Me.GroupBox2.Controls.SetChildIndex(Me.lblMeterFullScale, 0)
        Me.GroupBox2.Controls.SetChildIndex(Me.lblTPOption, 0)
        Me.GroupBox2.Controls.SetChildIndex(Me.Label8, 0)
        Me.GroupBox2.Controls.SetChildIndex(Me.Label9, 0)
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(36, 59)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(76, 13)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "Serial Number:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(36, 85)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(79, 13)
        Me.Label2.TabIndex = 5
        Me.Label2.Text = "Model Number:"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(36, 112)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(91, 13)
        Me.Label3.TabIndex = 6
        Me.Label3.Text = "UserTag Number:"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(36, 142)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(71, 13)
        Me.Label4.TabIndex = 7
        Me.Label4.Text = "Flowing Fluid:"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(36, 171)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(100, 13)
        Me.Label5.TabIndex = 8
        Me.Label5.Text = "Meter Size/Pipe ID:"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(36, 200)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(86, 13)
        Me.Label6.TabIndex = 9
        Me.Label6.Text = "Meter Full Scale:"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(39, 226)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(66, 13)
        Me.Label7.TabIndex = 10
        Me.Label7.Text = "T/P Option: "
        '
        'lblSerialNumber
        '
        Me.lblSerialNumber.AutoSize = True
        Me.lblSerialNumber.BackColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.lblSerialNumber.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSerialNumber.Location = New System.Drawing.Point(225, 59)
        Me.lblSerialNumber.Name = "lblSerialNumber"
        Me.lblSerialNumber.Size = New System.Drawing.Size(49, 15)
        Me.lblSerialNumber.TabIndex = 11
        Me.lblSerialNumber.Text = "**********"
        Me.lblSerialNumber.UseCompatibleTextRendering = True
        '
        'lblModelNumber
        '
        Me.lblModelNumber.AutoSize = True
        Me.lblModelNumber.BackColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.lblModelNumber.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblModelNumber.Location = New System.Drawing.Point(225, 85)
        Me.lblModelNumber.Name = "lblModelNumber"
        Me.lblModelNumber.Size = New System.Drawing.Size(49, 15)
        Me.lblModelNumber.TabIndex = 12
        Me.lblModelNumber.Text = "**********"
        Me.lblModelNumber.UseCompatibleTextRendering = True
        '
        'lblTagNumber
        '
        Me.lblTagNumber.AutoSize = True
        Me.lblTagNumber.BackColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.lblTagNumber.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblTagNumber.Location = New System.Drawing.Point(225, 112)
        Me.lblTagNumber.Name = "lblTagNumber"
        Me.lblTagNumber.Size = New System.Drawing.Size(49, 15)
        Me.lblTagNumber.TabIndex = 13
        Me.lblTagNumber.Text = "**********"
        Me.lblTagNumber.UseCompatibleTextRendering = True
        '
        'lblFlowingFluid
        '
        Me.lblFlowingFluid.AutoSize = True
        Me.lblFlowingFluid.BackColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.lblFlowingFluid.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblFlowingFluid.Location = New System.Drawing.Point(225, 140)
        Me.lblFlowingFluid.Name = "lblFlowingFluid"
        Me.lblFlowingFluid.Size = New System.Drawing.Size(49, 15)
        Me.lblFlowingFluid.TabIndex = 14
        Me.lblFlowingFluid.Text = "**********"
        Me.lblFlowingFluid.UseCompatibleTextRendering = True
        '
        'lblMeterSize
        '
        Me.lblMeterSize.AutoSize = True
        Me.lblMeterSize.BackColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.lblMeterSize.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblMeterSize.Location = New System.Drawing.Point(225, 171)
        Me.lblMeterSize.Name = "lblMeterSize"
        Me.lblMeterSize.Size = New System.Drawing.Size(49, 15)
        Me.lblMeterSize.TabIndex = 15
        Me.lblMeterSize.Text = "**********"
        Me.lblMeterSize.UseCompatibleTextRendering = True
        '
        'lblMeterFullScale
        '
        Me.lblMeterFullScale.AutoSize = True
        Me.lblMeterFullScale.BackColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.lblMeterFullScale.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblMeterFullScale.Location = New System.Drawing.Point(225, 198)
        Me.lblMeterFullScale.Name = "lblMeterFullScale"
        Me.lblMeterFullScale.Size = New System.Drawing.Size(49, 15)
        Me.lblMeterFullScale.TabIndex = 16
        Me.lblMeterFullScale.Text = "**********"
        Me.lblMeterFullScale.UseCompatibleTextRendering = True
        '
        'lblTPOption
        '
        Me.lblTPOption.AutoSize = True
        Me.lblTPOption.BackColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.lblTPOption.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblTPOption.Location = New System.Drawing.Point(225, 226)
        Me.lblTPOption.Name = "lblTPOption"
        Me.lblTPOption.Size = New System.Drawing.Size(49, 15)
        Me.lblTPOption.TabIndex = 17
        Me.lblTPOption.Text = "**********"
        Me.lblTPOption.UseCompatibleTextRendering = True
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(310, 171)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(38, 13)
        Me.Label8.TabIndex = 18
        Me.Label8.Text = "inches"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(310, 198)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(34, 13)
        Me.Label9.TabIndex = 19
        Me.Label9.Text = "L/min"
        '
        'CopyFilePanel
        '
        Me.Name = "CopyFilePanel"
        Me.Size = New System.Drawing.Size(410, 448)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

End Class
