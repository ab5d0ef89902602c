Imports System.Drawing
Imports Microsoft.Office.Interop.Word
Imports Pelrevan.Common

' The members of the single-value list form its code and designer call and no file declares. The
' designer colours follow the twin list pane (ADXWordTaskPane_DanZhiList) and result form
' (FZhangjiehao_UpdateQuoteListResult); the button image is a blank placeholder.
Partial Public Class FTableAndSingleValue_DanzhiShowVariableList

    ''' <summary>Deletes the active document's bookmarks whose name contains the text (the marks of an earlier search).</summary>
    Private Shared Sub DeleteWordBookmark(ByVal nameText As Object)
        Dim doc As Document = WordAddin.AppGlobals.WordApp.ActiveDocument
        ' Backwards, so deleting does not shift the bookmarks still to visit.
        For i As Integer = doc.Bookmarks.Count To 1 Step -1
            If doc.Bookmarks(i).Name.Contains(CStr(nameText)) Then doc.Bookmarks(i).Delete()
        Next
    End Sub

    ''' <summary>Removes the search marks left by an earlier search when the form loads.</summary>
    Private Sub ClearBookmark()
        DeleteWordBookmark(ResourceLookup.ResourceStrings.BoxInt(114730))
    End Sub

    Private Sub TableShowText_DoWork()
        ShowVariableFieldCodes(True)
    End Sub

    Private Sub TableHideText_DoWork()
        ShowVariableFieldCodes(False)
    End Sub

    ''' <summary>Shows (True) or hides the codes of the document's single-value (DocVariable) fields.</summary>
    Private Shared Sub ShowVariableFieldCodes(ByVal show As Boolean)
        For Each fld As Object In WordAddin.AppGlobals.WordApp.ActiveDocument.Fields
            If fld.Type = WdFieldType.wdFieldDocVariable AndAlso CDocVariable.MyTextReg.IsMatch(fld.Code.Text) Then fld.ShowCodes = show
        Next
    End Sub

    Private Shared Function GetMetroBaseColor() As Color
        Return Color.SteelBlue
    End Function

    Private Shared Function GetToolbarBackColor() As Color
        Return Color.FromArgb(243, 243, 243)
    End Function

    Private Shared Function GetFirstButtonSymbolColor() As Color
        Return Color.Teal
    End Function

    Private Shared Function GetSecondButtonSymbolColor() As Color
        Return Color.Red
    End Function

    Private Shared Function GetThirdButtonImage() As Image
        Return New Bitmap(16, 16)
    End Function

End Class
