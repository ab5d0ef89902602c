Imports Pelrevan.Word
Imports Pelrevan.Word.CSystem_Table
Imports Word = Microsoft.Office.Interop.Word

Namespace Global.TableTitles
Partial Module TableTitleBuilder
    ''' <summary>
    ''' The heading outline of doc: one node per paragraph with an outline level of 1 to 9, its
    ''' parent the nearest heading above of a higher level ("" at the top). EndLocation is the end
    ''' of the heading, NextEndLocation the end of the next heading (the document end for the last).
    ''' showNum keeps the list number beside the text.
    ''' </summary>
    Public Function BuildDocMap(ByVal doc As Word.Document, ByVal showNum As Boolean) As List(Of CDocMapTree)
        Dim result As New List(Of CDocMapTree)
        Dim parents As New Stack(Of CDocMapTree)
        For Each par As Word.Paragraph In doc.Paragraphs
            Dim level As Integer = CInt(par.OutlineLevel)
            If level >= 1 AndAlso level <= 9 Then
                Dim node As CDocMapTree = WordFieldProcessing.WordFieldHelpers.BuildDocMapNode(CByte(If(showNum, 2, 1)), par.Range.ListFormat.ListString, par.Range.Text)
                While parents.Count > 0 AndAlso parents.Peek().Level >= level
                    parents.Pop()
                End While
                node.NodeID = CStr(result.Count + 1)
                node.Level = CByte(level)
                node.ParentID = If(parents.Count > 0, parents.Peek().NodeID, "")
                node.EndLocation = par.Range.End
                If result.Count > 0 Then result(result.Count - 1).NextEndLocation = node.EndLocation
                result.Add(node)
                parents.Push(node)
            End If
        Next
        If result.Count > 0 Then result(result.Count - 1).NextEndLocation = doc.Content.End
        Return result
    End Function
End Module
End Namespace
