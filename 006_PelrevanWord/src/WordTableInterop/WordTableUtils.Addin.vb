Imports Word = Microsoft.Office.Interop.Word

Namespace Global.WordTableInterop
    ' The table helper the add-in module calls (Addin.vb OnBackTablesProcess, OnTablesHeadingOff).
    Partial Module WordTableUtils
        ''' <summary>Turns the repeat of each table's first row as heading row on every page on or off.</summary>
        Public Sub SetTablesHeadingRepeat(ByVal tables As Object, ByVal repeat As Boolean)
            For Each table As Word.Table In DirectCast(tables, Word.Tables)
                table.Rows(1).HeadingFormat = If(repeat, -1, 0)
            Next
        End Sub
    End Module
End Namespace
