Namespace My

    Partial Friend NotInheritable Class MySettings

        ''' <summary>
        ''' Under Mono a setting left at its default is written empty by Save; setting them all first keeps
        ''' their values for the next start.
        ''' </summary>
        Private Sub MySettings_SettingsSaving(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.SettingsSaving
            For Each myProperty As System.Configuration.SettingsProperty In Me.Properties
                Me(myProperty.Name) = Me(myProperty.Name)
            Next
        End Sub

    End Class

End Namespace
