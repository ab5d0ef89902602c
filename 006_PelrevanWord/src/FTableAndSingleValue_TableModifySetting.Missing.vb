' The members of the table-modify dialog its code calls and no file declares.
Partial Public Class FTableAndSingleValue_TableModifySetting

    ''' <summary>The ribbon split button that opens this dialog (TableSetting).</summary>
    Private Shared Function InvokeAddinOperation(addin As Object) As Object
        Return DirectCast(addin, Addin).TableSetting
    End Function

    Private Shared Sub SetRibbonSplitButtonEnabled(button As Object, value As Boolean)
        DirectCast(button, AddinExpress.MSO.ADXRibbonSplitButton).Enabled = value
    End Sub

End Class
