Namespace My

    Partial Friend NotInheritable Class MySettings

        ' Mono's settings provider saves a setting that was never changed as empty, which would
        ' lose its default at the first Save. Setting each value to itself before saving keeps it.
        Private Sub MySettings_SettingsSaving(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.SettingsSaving
            For Each value As System.Configuration.SettingsPropertyValue In Me.PropertyValues
                value.PropertyValue = value.PropertyValue
            Next
        End Sub

    End Class

End Namespace
