Option Strict Off
Imports Pelrevan.Word
Imports Microsoft.Office.Interop
Imports System.Text.RegularExpressions

' The chapter-number reference members FZhangjiehao_UpdateQuoteListResult and Fzhangjiehao_Set
' call and no file declares. A reference is a field whose code matches FieldPattern; its match is
' the BookmarkUpdate variable name, which names the chapter bookmark (ZJn) and the outline level
' the shown numbers start at.
Namespace Global.WordFieldProcessing
Partial Module WordFieldHelpers

    Private Function ReferenceFields() As List(Of Word.Field)
        Dim result As New List(Of Word.Field)
        For Each myfield As Word.Field In WordAddin.AppGlobals.WordApp.ActiveDocument.Fields
            If DirectCast(FieldPattern, Regex).IsMatch(myfield.Code.Text) Then result.Add(myfield)
        Next
        Return result
    End Function

    Private Function NewBookmarkUpdate(myfield As Word.Field) As BookmarkUpdate
        Return New BookmarkUpdate(DirectCast(FieldPattern, Regex).Match(myfield.Code.Text).Value) With {.Before = myfield.Result.Text}
    End Function

    ''' <summary>The chapter references of the active document: Item1 their count, Item2 one entry each.</summary>
    Public Function GetZhangJieHaoBookmarks() As (Integer, List(Of BookmarkUpdate))
        Dim lst As List(Of BookmarkUpdate) = ReferenceFields().Select(AddressOf NewBookmarkUpdate).ToList()
        Return (lst.Count, lst)
    End Function

    ''' <summary>
    ''' The "start,end" positions of the references to the bookmark (or with the variable name)
    ''' given; Nothing when there is none.
    ''' </summary>
    Public Function FuzhiGetBookmark(ByVal name As String) As List(Of String)
        Dim lst As New List(Of String)
        For Each myfield As Word.Field In ReferenceFields()
            Dim item As BookmarkUpdate = NewBookmarkUpdate(myfield)
            If item.BookmarkName = name OrElse item.VarName = name Then lst.Add(myfield.Result.Start & "," & myfield.Result.End)
        Next
        Return If(lst.Count > 0, lst, Nothing)
    End Function

    ''' <summary>
    ''' Rewrites every chapter reference from the heading its bookmark marks now; each entry gives
    ''' the text before and after, Fail when the bookmark is gone.
    ''' </summary>
    Public Function ZhangJieHaoUpdate(showStyle As Byte, joinChar As String, titleAddyinhao As Boolean, addInEach As Boolean) As List(Of BookmarkUpdate)
        Dim doc As Word.Document = WordAddin.AppGlobals.WordApp.ActiveDocument
        Dim headings As New List(Of (Level As Integer, Number As String, Title As String, Start As Integer))
        For Each par As Word.Paragraph In doc.Paragraphs
            Dim level As Integer = CInt(par.OutlineLevel)
            If level >= 1 AndAlso level <= 9 Then headings.Add((level, par.Range.ListFormat.ListString, par.Range.Text.TrimEnd(ChrW(13), ChrW(7)), par.Range.Start))
        Next
        Dim result As New List(Of BookmarkUpdate)
        For Each myfield As Word.Field In ReferenceFields()
            Dim item As BookmarkUpdate = NewBookmarkUpdate(myfield)
            item.After = item.Before
            If Not doc.Bookmarks.Exists(item.BookmarkName) Then
                item.Fail = True
            Else
                Dim start As Integer = doc.Bookmarks(item.BookmarkName).Range.Start
                Dim index As Integer = headings.FindLastIndex(Function(h) h.Start <= start)
                If index < 0 Then
                    item.Fail = True
                Else
                    ' The heading and its ancestors, outermost first, down from the start level.
                    Dim chain As New List(Of (Number As String, Title As String))
                    Dim level As Integer = headings(index).Level + 1
                    For i As Integer = index To 0 Step -1
                        If headings(i).Level < level AndAlso headings(i).Level >= item.EndOutLinelevel Then
                            chain.Insert(0, (headings(i).Number, headings(i).Title))
                            level = headings(i).Level
                        End If
                    Next
                    If chain.Count = 0 Then chain.Add((headings(index).Number, headings(index).Title))
                    item.After = FormatChapterReference(showStyle, joinChar, titleAddyinhao, addInEach, chain)
                    If item.Change Then myfield.Result.Text = item.After
                End If
            End If
            result.Add(item)
        Next
        Return result
    End Function

    ''' <summary>
    ''' The text of a reference to a chain of chapters (outermost first) in the ShowStyle of the
    ''' settings dialog: 0 and 3 "outer-inner", 1 "outer（inner）", 2 "outer(inner)"; the outer
    ''' numbers are joined with joinChar. With titleAddyinhao each number (addInEach) or only the
    ''' last is followed by its title in brackets.
    ''' </summary>
    Public Function FormatChapterReference(showStyle As Byte, joinChar As String, titleAddyinhao As Boolean, addInEach As Boolean, chain As List(Of (Number As String, Title As String))) As String
        Dim parts As New List(Of String)
        For i As Integer = 0 To chain.Count - 1
            Dim withTitle As Boolean = titleAddyinhao AndAlso (addInEach OrElse i = chain.Count - 1)
            parts.Add(chain(i).Number & If(withTitle, "（" & chain(i).Title & "）", ""))
        Next
        Dim inner As String = parts(parts.Count - 1)
        If parts.Count = 1 Then Return inner
        Dim outer As String = String.Join(joinChar, parts.Take(parts.Count - 1))
        Select Case showStyle
            Case 1
                Return outer & "（" & inner & "）"
            Case 2
                Return outer & "(" & inner & ")"
            Case Else
                Return outer & "-" & inner
        End Select
    End Function

End Module
End Namespace
