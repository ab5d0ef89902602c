' Handles the convert button click by collecting file paths, awaiting their asynchronous
' conversion to PDF, and then showing a message box.
Imports Pelrevan.Common
Imports Pelrevan.Tools
Imports Pelrevan.Word.My.Resources
Imports DevComponents.DotNetBar

Partial Public Class FAduitTools_PdfMergeAndSplit
    Inherits DevComponents.DotNetBar.Office2007Form

    Private Async Sub HandleMergeClick(sender As Object, e As EventArgs) Handles CovertToPdfbutton.Click
            ' A row count of exactly one is treated as nothing to convert, so the handler returns.
            If Report1.RowCount = 1 Then Exit Sub

            Dim files = CollectFilePaths(Nothing)

            If files.Count > 0 Then

                ' The message box appears only after the conversion finishes.
                Await ConvertToPdfAsync(files, False)

                MessageBox.Show(Me, _
                Resources.TbPrintTools_Tips_AllDataLost, _
                Resources.MPelrevan_MessageBoxTitleError, _
                MessageBoxButtons.OK, _
                MessageBoxIcon.Information)

            End If

        End Sub

End Class
