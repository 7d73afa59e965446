Namespace My
    Partial Friend NotInheritable Class MySettings
        ' Mono's settings provider saves a string setting that was read and left unchanged as an empty value;
        ' handing each value back before the save makes it write the value itself.
        Private Sub MySettings_SettingsSaving(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.SettingsSaving
            For Each value As Global.System.Configuration.SettingsPropertyValue In Me.PropertyValues
                value.PropertyValue = value.PropertyValue
            Next
        End Sub
    End Class
End Namespace
