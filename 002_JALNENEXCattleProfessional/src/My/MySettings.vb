Namespace My

    Partial Friend NotInheritable Class MySettings

        ''' <summary>
        ''' Every value is read before a save: Mono's settings provider writes only the values
        ''' that have been read, and would save the rest as blanks.
        ''' </summary>
        Private Sub MySettings_SettingsSaving(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles Me.SettingsSaving
            For Each P As Global.System.Configuration.SettingsProperty In Me.Properties
                Dim Value As Object = Me(P.Name)
            Next
        End Sub

    End Class

End Namespace
