' The member of the advanced path-change form its designer calls and no file declares.
Partial Public Class FTableAndSingleValue_AdvanceChangePath

    ''' <summary>The button image of the folder and workbook boxes (a blank placeholder: the image is a resource).</summary>
    Private Shared Function GetDefaultProvider() As System.Drawing.Image
        Return My.Resources.DataSource
    End Function

End Class
