Namespace My

    Partial Public NotInheritable Class MySettings

        ''' <summary>
        ''' Mono's settings provider saves a setting that still has its default value as an empty
        ''' value. Assigning every loaded value to itself makes Save write the real values.
        ''' </summary>
        Private Sub MySettings_SettingsLoaded(sender As Object, e As System.Configuration.SettingsLoadedEventArgs) Handles Me.SettingsLoaded
            For Each Eigenschaft As System.Configuration.SettingsProperty In Me.Properties
                Me(Eigenschaft.Name) = Me(Eigenschaft.Name)
            Next
        End Sub

    End Class

End Namespace
