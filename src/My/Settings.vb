Imports System.Configuration

Namespace My

    Partial Friend NotInheritable Class MySettings

        ''' <summary>
        ''' Mono saves a user setting that was read but never assigned as an empty value, which would
        ''' lose the skin, the auto-load time and the company site after the first run. Assigning
        ''' each user setting its own value before the save keeps them.
        ''' </summary>
        Private Sub MySettings_SettingsSaving(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.SettingsSaving
            For Each Setting As SettingsProperty In Properties
                If Setting.Attributes.Contains(GetType(UserScopedSettingAttribute)) Then Me(Setting.Name) = Me(Setting.Name)
            Next
        End Sub

    End Class

End Namespace
