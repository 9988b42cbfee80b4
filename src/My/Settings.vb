Namespace My

    Partial Friend NotInheritable Class MySettings

        ''' <summary>
        ''' Mono writes a setting that still holds its default value as an empty value, which
        ''' then reads back as "" or fails to convert. Giving each loaded setting its value again
        ''' makes it write the value itself.
        ''' </summary>
        Protected Overrides Sub OnSettingsSaving(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs)
            For Each lValue As System.Configuration.SettingsPropertyValue In PropertyValues
                lValue.PropertyValue = lValue.PropertyValue
            Next
            MyBase.OnSettingsSaving(sender, e)
        End Sub
    End Class
End Namespace
