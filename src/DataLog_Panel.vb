Public Class DataLog_Panel

    Public Shared panelInstance As DataLog_Panel
    ''' <summary>
    ''' Creates the panel on first call and returns that same instance on every later call.
    ''' </summary>
    Public Shared Function GetInstance() As DataLog_Panel
        If panelInstance Is Nothing Then
            panelInstance = New DataLog_Panel()
        End If
        Return panelInstance
    End Function

End Class
