Public Class SEL_Panel

    Public Shared panelInstance As SEL_Panel
    ''' <summary>
    ''' Creates the panel on first call and returns that same instance on every later call.
    ''' </summary>
    Public Shared Function GetInstance() As SEL_Panel
        If panelInstance Is Nothing Then
            panelInstance = New SEL_Panel()
        End If
        Return panelInstance
    End Function

End Class
