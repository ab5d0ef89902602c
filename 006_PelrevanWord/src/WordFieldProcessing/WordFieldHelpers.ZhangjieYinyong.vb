Option Strict Off
Imports Pelrevan.Word
Imports Microsoft.Office.Interop
Imports System.Text.RegularExpressions

Namespace Global.WordFieldProcessing
Partial Module WordFieldHelpers

    ''' <summary>
    ''' The chapter references of the active document (fields whose code matches FieldPattern),
    ''' each with the heading text its bookmark gives now: showStyle as in BuildDocMapNode,
    ''' addYinhao puts the title in quotes. Variable names that do not parse are skipped.
    ''' joinCharIndex and addInEach are kept for the multi-level form, which is not built here.
    ''' </summary>
    Public Function GetList(showStyle As Byte, joinCharIndex As String, addYinhao As Boolean, addInEach As Boolean) As List(Of BookmarkUpdate)
        Return ReadReferences(showStyle, addYinhao)
    End Function

    ''' <summary>The number of chapter references and the references with their plain heading text.</summary>
    Public Function GetReferenceList() As (Integer, List(Of BookmarkUpdate))
        Dim lst As List(Of BookmarkUpdate) = ReadReferences(1, False)
        Return (lst.Count, lst)
    End Function

    Private Function ReadReferences(style As Byte, addYinhao As Boolean) As List(Of BookmarkUpdate)
        Dim lst As New List(Of BookmarkUpdate)
        Dim doc As Word.Document = WordAddin.AppGlobals.WordApp.ActiveDocument
        For Each myfield As Word.Field In doc.Fields
            Dim code As String = myfield.Code.Text
            If Not DirectCast(FieldPattern, Regex).IsMatch(code) Then Continue For
            Dim name As String = DirectCast(FieldPattern, Regex).Match(code).Value
            Dim item As BookmarkUpdate
            Try
                item = New BookmarkUpdate(name)
            Catch ex As Exception
                Continue For
            End Try
            With item
                .Fname = name
                .RuleName = Split(name, "|")(0)
                .BandName = .BookmarkName
                .Tiaojian = .EndOutLinelevel & "|" & .AbsoluteOrRelative
                .Reftext = myfield.Result.Text
                .Title = ""
                If doc.Bookmarks.Exists(.BookmarkName) Then
                    Dim heading As Word.Range = doc.Bookmarks(.BookmarkName).Range.Paragraphs(1).Range
                    Dim node As CSystem_Table.CDocMapTree = BuildDocMapNode(style, heading.ListFormat.ListString, heading.Text)
                    .Title = node.Listnum & If(addYinhao AndAlso Len(node.RngText) > 0, "“" & node.RngText & "”", node.RngText)
                End If
                .IsSameName = String.Equals(.Reftext, .Title)
            End With
            lst.Add(item)
        Next
        Return lst
    End Function

End Module
End Namespace
