Partial Public Class FMakeTemplate_Elrazo
    ''' <summary>False for Office's lock files (~$name), which the report lists must not offer.</summary>
    Private Shared Function IsNotContainingText(filePath As String) As Boolean
        Return Not IO.Path.GetFileName(filePath).Contains("~$")
    End Function

    Private Shared Function GetFileNameOnly(filePath As String) As String
        Return IO.Path.GetFileName(filePath)
    End Function
End Class
