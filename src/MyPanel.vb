''' <summary>
''' Derives a panel from TaskPanelBase and keeps one shared field typed as the panel itself.
''' </summary>
Public Class MyPanel
    Inherits TaskPanelBase

    Private Shared panelInstance As MyPanel

End Class
