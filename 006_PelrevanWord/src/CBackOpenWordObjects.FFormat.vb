Partial Public Class CBackOpenWordObjects
    Private Const PelrevanOldSelectBM As String = "PelrevanOldSelect"

    ''' <summary>Marks the current selection with a bookmark, so it can be selected again after a job.</summary>
    Public Shared Sub AddPelrevanOldSelectBM()
        CToolUtils.AddBookMark(WordAddin.AppGlobals.WordApplication.Selection.Range, PelrevanOldSelectBM)
    End Sub

    ''' <summary>Selects the marked range again (when the mark exists) and removes the mark.</summary>
    Public Shared Sub DeletePelrevanOldSelectBM()
        Dim doc As Microsoft.Office.Interop.Word.Document = WordAddin.AppGlobals.WordApplication.ActiveDocument
        If doc.Bookmarks.Exists(PelrevanOldSelectBM) Then doc.Bookmarks(PelrevanOldSelectBM).Range.Select()
        CToolUtils.DeleteBookMark(PelrevanOldSelectBM)
    End Sub
End Class
