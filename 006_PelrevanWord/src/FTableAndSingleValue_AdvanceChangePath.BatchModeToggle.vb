' Toggles the form between single-file and batch path changing when ChangeMore changes, enabling
' the matching controls and refreshing bindings in the background on entering batch mode.
Partial Public Class FTableAndSingleValue_AdvanceChangePath
    Inherits DevComponents.DotNetBar.Office2007Form

    Private Async Sub RunChangePathAsync(sender As Object, e As EventArgs) Handles ChangeMore.CheckedChanged

        Dim temp As Boolean = Me.ChangeMore.Checked

        ' Single-file controls take the opposite state of the batch controls, so only one set is
        ' usable.
        Me.SelectOneFile.Enabled = Not temp
        Me.RefreshMore.Enabled = temp
        Me.DirText.Enabled = temp
        Me.BookText.Enabled = temp
        Me.SheetNameText.Enabled = temp
        Me.NewPath.Enabled = Not temp
        Me.Report1.Enabled = temp
        Me.ChangeDirCheck.Enabled = temp
        Me.ChangeBookCheck.Enabled = temp
        Me.ChangeSheetCheck.Enabled = temp

        ' Unchecking only disables the batch controls; nothing is refreshed.
        If temp Then
            Await Task.Run(AddressOf Me.RefreshBindings)
        End If
    End Sub
End Class
