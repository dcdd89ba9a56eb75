Public Class OtherGasPanel

    Public Shared panelInstance As OtherGasPanel
    ''' <summary>
    ''' Creates the panel on first call and returns that same instance on every later call.
    ''' </summary>
    Public Shared Function GetInstance() As OtherGasPanel
        If panelInstance Is Nothing Then
            panelInstance = New OtherGasPanel()
        End If
        Return panelInstance
    End Function

End Class
