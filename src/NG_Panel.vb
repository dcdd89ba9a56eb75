Public Class NG_Panel

    Public Shared panelInstance As NG_Panel
    ''' <summary>
    ''' Creates the panel on first call and returns that same instance on every later call.
    ''' </summary>
    Public Shared Function GetInstance() As NG_Panel
        If panelInstance Is Nothing Then
            panelInstance = New NG_Panel()
        End If
        Return panelInstance
    End Function

End Class
