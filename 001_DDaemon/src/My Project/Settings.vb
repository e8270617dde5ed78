Namespace My

    Partial Friend NotInheritable Class MySettings

        ' Some runtimes write a setting that was never assigned as an empty value, which then
        ' reads back as a blank string. Assigning every value again before saving writes each
        ' one as it is.
        Private Sub MySettings_SettingsSaving(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.SettingsSaving
            For Each p As System.Configuration.SettingsProperty In Me.Properties
                Me(p.Name) = Me(p.Name)
            Next
        End Sub
    End Class
End Namespace
