Namespace My

    ' Mono's settings provider writes a setting that still holds its default value as an empty
    ' value. So before a save, each such setting is given its own value, to be written as it is.
    ' PropertyValue is read first: only then does UsingDefaultValue tell.
    Partial Friend NotInheritable Class MySettings

        Private Sub MySettings_SettingsSaving(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.SettingsSaving
            For Each value As System.Configuration.SettingsPropertyValue In Me.PropertyValues
                Dim current As Object = value.PropertyValue
                If value.UsingDefaultValue Then Me(value.Name) = current
            Next
        End Sub

    End Class

End Namespace
