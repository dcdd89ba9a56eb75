Public Class DT_Panel

    Public Shared panelInstance As DT_Panel
    ''' <summary>
    ''' Creates the panel on first call and returns that same instance on every later call.
    ''' </summary>
    Public Shared Function GetInstance() As DT_Panel
        If panelInstance Is Nothing Then
            panelInstance = New DT_Panel()
        End If
        Return panelInstance
    End Function

End Class
