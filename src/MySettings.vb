Namespace My
    Partial Friend NotInheritable Class MySettings
        ' Mono saves a setting that still holds its default as empty: leave those out of the saved file.
        Private Sub LeaveOutDefaults(sender As Object, e As ComponentModel.CancelEventArgs) Handles Me.SettingsSaving
            For Each value In PropertyValues.Cast(Of Configuration.SettingsPropertyValue)().ToList()
                ' Reading the value first tells whether it is the default.
                If value.PropertyValue IsNot Nothing AndAlso value.UsingDefaultValue Then PropertyValues.Remove(value.Name)
            Next
        End Sub
    End Class
End Namespace
