Namespace My
    Partial Friend NotInheritable Class MySettings
        ' Mono saves a setting still at its default as an empty value, which reads back as
        ' Color.Empty; each setting is set to itself so that its value is written.
        Private Sub MySettings_SettingsSaving(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles Me.SettingsSaving
            For Each p As System.Configuration.SettingsProperty In Me.Properties
                Me(p.Name) = Me(p.Name)
            Next
        End Sub
    End Class
End Namespace
