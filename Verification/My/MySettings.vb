Imports System.Configuration

Namespace My

    Partial Friend NotInheritable Class MySettings

        ' Mono writes a setting that still holds its default value as an empty value, so a saved
        ' colour, prefix or date comes back empty. Giving each value back to itself before the save
        ' makes it write the value.
        Private Sub MySettings_KeepDefaults(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.SettingsSaving
            For Each p As SettingsPropertyValue In Me.PropertyValues
                p.PropertyValue = p.PropertyValue
            Next
        End Sub
    End Class
End Namespace
