Namespace My
    Partial Friend NotInheritable Class MySettings
        ''' <summary>
        ''' Mono's settings provider writes a setting that still holds its default as an empty value, so
        ''' after the first Save such a setting reads "" (PublicData_DateList, MakeTP_Color ...). Each value
        ''' is set to itself before saving, so it is written as it reads.
        ''' </summary>
        Private Sub KeepDefaultsOnSave(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles MyBase.SettingsSaving
            For Each p As System.Configuration.SettingsProperty In Me.Properties
                Me(p.Name) = Me(p.Name)
            Next
        End Sub
    End Class
End Namespace
