''' <summary>
''' The UserControl every task panel inherits: a task group box with the set and reset
''' buttons, and a description box below it. Each panel adds its own controls to GroupBox2.
''' </summary>
Public Class TaskPanelBase

    Public Sub New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

End Class
