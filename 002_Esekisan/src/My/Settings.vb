Namespace My

    Partial Friend NotInheritable Class MySettings

        ' Mono saves a setting that was not read in this run as an empty text, and an empty colour
        ' reads back as Color.Empty: the warning colour (Col1) was gone from the second start.
        ' Setting each value again has Mono write it as it is.
        Private Sub MySettings_SettingsSaving(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles MyBase.SettingsSaving
            For Each value As System.Configuration.SettingsPropertyValue In PropertyValues
                value.PropertyValue = value.PropertyValue
            Next
        End Sub

    End Class

End Namespace
