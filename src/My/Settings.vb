Namespace My

    ' Hand-written part of MySettings; Settings.Designer.vb is generated from Settings.settings.
    Partial Friend NotInheritable Class MySettings

        ' Mono saves a setting that still holds its default value as empty, even after the
        ' collection was changed in place (Clear/Add); setting it again before saving keeps it.
        Private Sub MySettings_SettingsSaving(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.SettingsSaving
            Me.RS485Bus = Me.RS485Bus
        End Sub

    End Class
End Namespace
