' Drops navigation entries and tree nodes for files that Word no longer has open.
Imports AddinExpress.MSO
Imports Microsoft.Office.Core
Imports AddinExpress.WD
Imports Microsoft.Office.Interop
Imports Pelrevan.Common
Imports Pelrevan.Tools
Imports Microsoft.Office.Interop.Excel
Imports DevComponents.DotNetBar
Imports WordAddin

' ReSharper disable once InconsistentNaming
Partial Public Class Addin
    Inherits ADXAddinModule

    '把已关闭的文件移除
    Private Sub RemoveStaleDocumentEntries()
        ' Paths kept in NavFiles minus the full names of every open Word document, with duplicates
        ' dropped by Except.
        Dim closeCNavFiles As List(Of String) = (From CNav As CNavFile In NavFiles.Values Select CNav.Path).Except(From docum As Microsoft.Office.Interop.Word.Document In DirectCast(WordApp.Documents, System.Collections.IEnumerable) Select docum.FullName).ToList()
        For Each fKey As String In closeCNavFiles
            ' NavFiles is keyed by the converted window handle, so the first entry with this path
            ' supplies the key.
            NavFiles.Remove(ConvertHandleToInt(NavFiles.Values.First(Function(navfile) navfile.Path = fKey).hwnd))
            ' The node is removed from the tree belonging to the current document.
            RemoveNodeFromTree(fKey, GetFileNavTree(CurrentDocument))
        Next
    End Sub
End Class
