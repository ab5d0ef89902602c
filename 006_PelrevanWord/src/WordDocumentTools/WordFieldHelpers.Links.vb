Imports Pelrevan.Word
Imports Microsoft.Office.Interop.Word

Namespace Global.WordDocumentTools
Partial Module WordFieldHelpers
    ''' <summary>
    ''' Turns a table's LINK field into the table's link to its Excel area: the pattern's groups 1
    ''' to 3 give the workbook, the sheet and the area, written as the table title; the field is
    ''' then unlinked so the table keeps its text.
    ''' </summary>
    Private Sub UpdateLinkedTable(linkField As Field, wordTable As Table)
        Dim m As System.Text.RegularExpressions.Match = LinkFieldRegex.Match(linkField.Code.Text)
        wordTable.Title = CChangePath.CreateOneTitleInfo(m.Groups(1).Value, m.Groups(2).Value, m.Groups(3).Value, Nothing)
        linkField.Unlink()
    End Sub
End Module
End Namespace
