Imports Pelrevan.Word
Imports Word = Microsoft.Office.Interop.Word

Namespace Global.WordFieldProcessing
Partial Module WordFieldHelpers
    ''' <summary>
    ''' The headings above the selection, from its nearest heading up to level 1, as the list of
    ''' heading paths FormatDocMapEntries builds. IncludeSelf counts the selection's own paragraph
    ''' when it is a heading. Levels below startLevel are left out.
    ''' </summary>
    Public Function GetOutlineTitles(sel As Object, startLevel As Byte, style As Byte, splitStr As Object, IncludeSelf As Boolean, showTitle As Boolean, showNum As Boolean) As List(Of String)
        Dim source As New Dictionary(Of Byte, CSystem_Table.CDocMapTree)
        Dim para As Word.Paragraph = CType(sel, Word.Selection).Range.Paragraphs(1)
        Dim p As Word.Paragraph = If(IncludeSelf, para, para.Previous())
        Dim upper As Integer = Word.WdOutlineLevel.wdOutlineLevelBodyText
        ' Walks back to the document start; each heading above all those found so far is kept,
        ' nearest first, so the dictionary runs from the deepest heading to level 1.
        While p IsNot Nothing AndAlso upper > 1
            Dim level As Integer = CInt(p.OutlineLevel)
            If level < upper Then
                If level >= startLevel Then source.Add(CByte(level), BuildDocMapNode(style, p.Range.ListFormat.ListString, p.Range.Text))
                upper = level
            End If
            p = p.Previous()
        End While
        Return FormatDocMapEntries(source, startLevel, splitStr, showTitle, showNum)
    End Function
End Module
End Namespace
