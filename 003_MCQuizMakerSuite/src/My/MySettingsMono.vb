Namespace My

    Partial Friend NotInheritable Class MySettings

        ''' <summary>
        ''' Every setting is given its own value once, as soon as the values are loaded: Mono's
        ''' settings store writes a setting that still holds its default as empty on Save, and the
        ''' next start would read that empty text instead of the default.
        ''' </summary>
        Private Sub MySettings_SettingsLoaded(ByVal sender As Object, ByVal e As System.Configuration.SettingsLoadedEventArgs) Handles Me.SettingsLoaded
            For Each Setting As System.Configuration.SettingsProperty In Me.Properties
                Me(Setting.Name) = Me(Setting.Name)
            Next
        End Sub

    End Class

End Namespace
