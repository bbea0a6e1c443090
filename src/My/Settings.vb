Namespace My

    Partial Friend NotInheritable Class MySettings

        ' For Mono, whose Save writes a setting not assigned in this run as empty: each is assigned its own value first.
        Private Sub MySettings_SettingsSaving(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.SettingsSaving
            For Each setting As System.Configuration.SettingsProperty In Me.Properties
                Me(setting.Name) = Me(setting.Name)
            Next
        End Sub
    End Class
End Namespace
