Namespace My
    Partial Friend NotInheritable Class MySettings
        ''' <summary>
        ''' Mono saves a string setting that was never assigned as blank, so that it reads "" at the
        ''' next start instead of its default: every setting is assigned its value before it is saved.
        ''' </summary>
        Private Sub MySettings_SettingsSaving(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.SettingsSaving
            For Each p As System.Configuration.SettingsProperty In Properties
                Me(p.Name) = Me(p.Name)
            Next
        End Sub
    End Class
End Namespace
