Partial Class OptOutPanel
    Inherits TaskPanelBase

    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents cmbOptOut2 As System.Windows.Forms.ComboBox
    Friend WithEvents cmbOptOut1 As System.Windows.Forms.ComboBox

    Private Sub InitializeComponent()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.cmbOptOut1 = New System.Windows.Forms.ComboBox()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.cmbOptOut2 = New System.Windows.Forms.ComboBox()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.SuspendLayout()
        '
        'DescriptionTextBox
        '
        Me.DescriptionTextBox.Multiline = True
        Me.DescriptionTextBox.Size = New System.Drawing.Size(361, 64)
        Me.DescriptionTextBox.Text = "Assigns / reads action of the two digital optically isolated outputs.  The optic" & _
    "al output becomes active when the condition specified by an Assignment becomes t" & _
    "rue." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.GroupBox4)
        Me.GroupBox2.Controls.Add(Me.GroupBox3)
        Me.GroupBox2.Controls.SetChildIndex(Me.GroupBox3, 0)
        Me.GroupBox2.Controls.SetChildIndex(Me.ExececuteMethodButton, 0)
        Me.GroupBox2.Controls.SetChildIndex(Me.ResetValuesButton, 0)
        Me.GroupBox2.Controls.SetChildIndex(Me.GroupBox4, 0)
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.cmbOptOut1)
        Me.GroupBox3.Location = New System.Drawing.Point(19, 61)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(171, 169)
        Me.GroupBox3.TabIndex = 4
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Optical Output #1 Assignment"
        '
        'cmbOptOut1
        '
        Me.cmbOptOut1.FormattingEnabled = True
        Me.cmbOptOut1.Location = New System.Drawing.Point(6, 19)
        Me.cmbOptOut1.Name = "cmbOptOut1"
        Me.cmbOptOut1.Size = New System.Drawing.Size(159, 21)
        Me.cmbOptOut1.TabIndex = 39
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.cmbOptOut2)
        Me.GroupBox4.Location = New System.Drawing.Point(210, 61)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(170, 169)
        Me.GroupBox4.TabIndex = 5
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Optical Output #2 Assignment"
        '
        'cmbOptOut2
        '
        Me.cmbOptOut2.FormattingEnabled = True
        Me.cmbOptOut2.Location = New System.Drawing.Point(6, 19)
        Me.cmbOptOut2.Name = "cmbOptOut2"
        Me.cmbOptOut2.Size = New System.Drawing.Size(159, 21)
        Me.cmbOptOut2.TabIndex = 40
        '
        'OptOutPanel
        '
        Me.Name = "OptOutPanel"
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
