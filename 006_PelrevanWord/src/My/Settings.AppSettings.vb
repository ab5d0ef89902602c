Namespace My
    Partial Friend NotInheritable Class MySettings
        ''' <summary>The value of the named setting.</summary>
        Public Function GetAppSettings(ByVal Name As String) As Object
            ' Unknown names throw SettingsPropertyNotFoundException; the result is untyped, so
            ' callers must convert it themselves.
            Return Me(Name)
        End Function

        ''' <summary>
        ''' Writes the same store the typed properties read.
        ''' </summary>
        Public Sub SetAppSettings(ByVal Name As String, ByVal Value As Object)
            Me(Name) = Value
        End Sub
    End Class
End Namespace
