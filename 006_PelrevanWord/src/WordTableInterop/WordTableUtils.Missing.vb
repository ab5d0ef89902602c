Imports Pelrevan.Word
Imports Microsoft.Office.Interop.Word

Namespace Global.WordTableInterop
    Partial Module WordTableUtils
        ''' <summary>
        ''' Sets whether the title rows of the table (the rows before TitleCountNext, the first
        ''' body row) repeat as heading rows on each page.
        ''' </summary>
        Public Sub JDd1jsqEQa(ByVal WordTable As Table, ByVal RepeatTitle As Boolean, ByVal TitleCountNext As Integer)
            For i As Integer = 1 To Math.Min(TitleCountNext - 1, WordTable.Rows.Count)
                WordTable.Rows(i).HeadingFormat = If(RepeatTitle, -1, 0)
            Next
        End Sub
    End Module
End Namespace
