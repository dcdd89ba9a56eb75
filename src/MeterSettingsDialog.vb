Public Class MeterSettingsDialog

End Class
