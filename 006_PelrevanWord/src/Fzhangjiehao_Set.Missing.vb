Imports MSWord = Microsoft.Office.Interop.Word
Imports WordFieldProcessing

' The members of Fzhangjiehao_Set its code calls and no file declares.
Partial Public Class Fzhangjiehao_Set

    ''' <summary>The Style under which this dialog's values are stored (and, with an empty SetName, its
    ''' join-character list: no such row is shipped, as InitionalFrm finds no control for it).</summary>
    Private Const CSetName As String = "Fzhangjiehao_Set"
    ''' <summary>The Style the join-character list is read from at load.</summary>
    Private Const CSetDbStyleName As String = "Fzhangjiehao_Set.JoinCharIndex"

    ''' <summary>
    ''' Shows in the preview box how a reference to the heading above the Word cursor (with its
    ''' enclosing headings) reads with the chosen settings; empty when no heading is above it.
    ''' </summary>
    Private Sub ApplyReferenceSettings(showStyle As Byte, joinChar As String, titleAddyinhao As Boolean, addInEach As Boolean)
        Dim app As MSWord.Application = WordAddin.AppGlobals.WordApplication
        Dim headings As New List(Of MSWord.Paragraph)
        For Each par As MSWord.Paragraph In app.ActiveDocument.Paragraphs
            If par.Range.Start > app.Selection.Start Then Exit For
            If CInt(par.OutlineLevel) <= 9 Then headings.Add(par)
        Next
        Dim chain As New List(Of (Number As String, Title As String))
        Dim level As Integer = 10
        For i As Integer = headings.Count - 1 To 0 Step -1
            If CInt(headings(i).OutlineLevel) < level Then
                chain.Insert(0, (headings(i).Range.ListFormat.ListString, headings(i).Range.Text.TrimEnd(ChrW(13), ChrW(7))))
                level = CInt(headings(i).OutlineLevel)
            End If
        Next
        TextBoxX1_NoSave.Text = If(chain.Count = 0, "", WordFieldHelpers.FormatChapterReference(showStyle, joinChar, titleAddyinhao, addInEach, chain))
    End Sub
End Class
