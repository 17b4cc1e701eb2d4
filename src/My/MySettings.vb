Namespace My

    Partial Friend NotInheritable Class MySettings

        ' Mono's settings provider saves a setting that holds its default as an empty value (Upgrade and
        ' Save alike), which then loads as "": a setting that loads empty takes its default.
        Private Sub MySettings_SettingsLoaded(sender As Object, e As System.Configuration.SettingsLoadedEventArgs) Handles Me.SettingsLoaded
            For Each Value As System.Configuration.SettingsPropertyValue In PropertyValues
                If String.IsNullOrWhiteSpace(Value.SerializedValue) Then Value.SerializedValue = Value.Property.DefaultValue
            Next
        End Sub
    End Class
End Namespace
