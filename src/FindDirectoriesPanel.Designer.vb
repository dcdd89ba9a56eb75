<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FindDirectoriesPanel
    Inherits VortexCommunicationUtility.TaskPanelBase

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents BackgroundWorker1 As System.ComponentModel.BackgroundWorker
    Public WithEvents cmbVolUnits As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Public WithEvents cmbMassUnits As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cmbVolUnitsConditions As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents cmbDensUnits As System.Windows.Forms.ComboBox
    Friend WithEvents cmbPresUnits As System.Windows.Forms.ComboBox
    Friend WithEvents cmbTempUnits As System.Windows.Forms.ComboBox
    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Sub InitializeComponent()
        Me.BackgroundWorker1 = New System.ComponentModel.BackgroundWorker()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cmbVolUnits = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.cmbMassUnits = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.cmbVolUnitsConditions = New System.Windows.Forms.ComboBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.cmbTempUnits = New System.Windows.Forms.ComboBox()
        Me.cmbPresUnits = New System.Windows.Forms.ComboBox()
        Me.cmbDensUnits = New System.Windows.Forms.ComboBox()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'DescriptionTextBox
        '
        Me.DescriptionTextBox.Location = New System.Drawing.Point(11, 19)
        Me.DescriptionTextBox.Multiline = True
        Me.DescriptionTextBox.Size = New System.Drawing.Size(384, 58)
        Me.DescriptionTextBox.Text = "Select desired measuring units for Volumetric and Mass Flow, Temperature, Pressur" & _
            "e, Density"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.cmbVolUnitsConditions)
        Me.GroupBox2.Controls.Add(Me.Label1)
        Me.GroupBox2.Controls.Add(Me.cmbDensUnits)
        Me.GroupBox2.Controls.Add(Me.cmbPresUnits)
        Me.GroupBox2.Controls.Add(Me.cmbTempUnits)
        Me.GroupBox2.Controls.Add(Me.Label6)
        Me.GroupBox2.Controls.Add(Me.Label5)
        Me.GroupBox2.Controls.Add(Me.Label4)
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Controls.Add(Me.Label3)
        Me.GroupBox2.Controls.Add(Me.cmbVolUnits)
        Me.GroupBox2.Controls.Add(Me.cmbMassUnits)
        Me.GroupBox2.Controls.SetChildIndex(Me.cmbMassUnits, 0)
        Me.GroupBox2.Controls.SetChildIndex(Me.cmbVolUnits, 0)
        Me.GroupBox2.Controls.SetChildIndex(Me.Label3, 0)
        Me.GroupBox2.Controls.SetChildIndex(Me.Label2, 0)
        Me.GroupBox2.Controls.SetChildIndex(Me.Label4, 0)
        Me.GroupBox2.Controls.SetChildIndex(Me.Label5, 0)
        Me.GroupBox2.Controls.SetChildIndex(Me.Label6, 0)
        Me.GroupBox2.Controls.SetChildIndex(Me.cmbTempUnits, 0)
        Me.GroupBox2.Controls.SetChildIndex(Me.cmbPresUnits, 0)
        Me.GroupBox2.Controls.SetChildIndex(Me.cmbDensUnits, 0)
        Me.GroupBox2.Controls.SetChildIndex(Me.Label1, 0)
        Me.GroupBox2.Controls.SetChildIndex(Me.cmbVolUnitsConditions, 0)
        Me.GroupBox2.Controls.SetChildIndex(Me.ExececuteMethodButton, 0)
        Me.GroupBox2.Controls.SetChildIndex(Me.ResetValuesButton, 0)
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(7, 30)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(111, 13)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "Volumetric Flow Units:"
        '
        'cmbVolUnits
        '
        Me.cmbVolUnits.FormattingEnabled = True
        Me.cmbVolUnits.Location = New System.Drawing.Point(124, 25)
        Me.cmbVolUnits.Name = "cmbVolUnits"
        Me.cmbVolUnits.Size = New System.Drawing.Size(73, 21)
        Me.cmbVolUnits.TabIndex = 5
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(8, 79)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(87, 13)
        Me.Label2.TabIndex = 6
        Me.Label2.Text = "Mass Flow Units:"
        '
        'cmbMassUnits
        '
        Me.cmbMassUnits.FormattingEnabled = True
        Me.cmbMassUnits.Location = New System.Drawing.Point(124, 76)
        Me.cmbMassUnits.Name = "cmbMassUnits"
        Me.cmbMassUnits.Size = New System.Drawing.Size(73, 21)
        Me.cmbMassUnits.TabIndex = 7
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(226, 28)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(107, 13)
        Me.Label3.TabIndex = 8
        Me.Label3.Text = "Vol. Units Conditions:"
        '
        'cmbVolUnitsConditions
        '
        Me.cmbVolUnitsConditions.FormattingEnabled = True
        Me.cmbVolUnitsConditions.Location = New System.Drawing.Point(330, 25)
        Me.cmbVolUnitsConditions.Name = "cmbVolUnitsConditions"
        Me.cmbVolUnitsConditions.Size = New System.Drawing.Size(43, 21)
        Me.cmbVolUnitsConditions.TabIndex = 9
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(8, 133)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(97, 13)
        Me.Label4.TabIndex = 10
        Me.Label4.Text = "Temperature Units:"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(7, 181)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(78, 13)
        Me.Label5.TabIndex = 11
        Me.Label5.Text = "Pressure Units:"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(8, 229)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(72, 13)
        Me.Label6.TabIndex = 12
        Me.Label6.Text = "Density Units:"
        '
        'cmbTempUnits
        '
        Me.cmbTempUnits.FormattingEnabled = True
        Me.cmbTempUnits.Location = New System.Drawing.Point(124, 130)
        Me.cmbTempUnits.Name = "cmbTempUnits"
        Me.cmbTempUnits.Size = New System.Drawing.Size(73, 21)
        Me.cmbTempUnits.TabIndex = 13
        '
        'cmbPresUnits
        '
        Me.cmbPresUnits.FormattingEnabled = True
        Me.cmbPresUnits.Location = New System.Drawing.Point(124, 178)
        Me.cmbPresUnits.Name = "cmbPresUnits"
        Me.cmbPresUnits.Size = New System.Drawing.Size(73, 21)
        Me.cmbPresUnits.TabIndex = 14
        '
        'cmbDensUnits
        '
        Me.cmbDensUnits.FormattingEnabled = True
        Me.cmbDensUnits.Location = New System.Drawing.Point(124, 226)
        Me.cmbDensUnits.Name = "cmbDensUnits"
        Me.cmbDensUnits.Size = New System.Drawing.Size(73, 21)
        Me.cmbDensUnits.TabIndex = 15
        '
        'FindDirectoriesPanel
        '
        Me.Name = "FindDirectoriesPanel"
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

End Class
