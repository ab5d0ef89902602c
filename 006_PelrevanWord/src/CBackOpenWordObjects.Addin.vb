Imports Microsoft.Office.Interop.Word

' The selections the ribbon's table buttons make (Addin.vb OnSelectWordTableRange, OnSelectTableContent*).
Partial Public Class CBackOpenWordObjects

    ''' <summary>
    ''' Selects the tables of the selection (all of the document when onlySelection is False or the
    ''' selection holds none) that stand on portrait pages (Style 0), landscape pages (1) or either (2),
    ''' through everyone-editable ranges.
    ''' </summary>
    Public Shared Sub SelectWordTableRng(ByVal Style As Byte, ByVal onlySelection As Boolean)
        Dim app As Application = WordAddin.AppGlobals.WordApplication
        Dim doc As Document = app.ActiveDocument
        Dim tables As Tables = BackTables(doc, If(onlySelection, app.Selection, Nothing)).Item2
        If tables Is Nothing Then Exit Sub
        doc.DeleteAllEditableRanges(WdEditorType.wdEditorEveryone)
        For Each table As Table In tables
            ' 0 is portrait and 1 landscape.
            Dim orientation As Integer = CInt(table.Range.Sections(1).PageSetup.Orientation)
            If Style = 2 OrElse orientation = Style Then
                table.Range.Editors.Add(WdEditorType.wdEditorEveryone)
            End If
        Next
        ToggleEditableRangesAsync()
    End Sub

    ''' <summary>
    ''' Selects a part of the table at the selection: 0 the title rows, 1 the first column, 2 the
    ''' middle columns, 3 the last row, 4 the last column. Columns leave out the title rows and the
    ''' last row, and the last row leaves out the first and last columns, unless withFirstAndLast.
    ''' </summary>
    Public Shared Sub SelectTableContent(ByVal part As Byte, ByVal withFirstAndLast As Boolean)
        Dim app As Application = WordAddin.AppGlobals.WordApplication
        If app.Selection.Tables.Count = 0 Then Exit Sub
        Dim table As Table = app.Selection.Tables(1)
        Dim rowCount As Integer = table.Rows.Count
        Dim colCount As Integer = table.Columns.Count
        Dim titleRows As Integer = System.Math.Max(1, HeadingRowsCount(table))
        Dim firstBody As Integer = System.Math.Min(titleRows + 1, rowCount)
        Dim r1, c1, r2, c2 As Integer
        Select Case part
            Case 0
                r1 = 1 : c1 = 1 : r2 = titleRows : c2 = colCount
            Case 1
                r1 = If(withFirstAndLast, 1, firstBody) : c1 = 1 : r2 = If(withFirstAndLast, rowCount, System.Math.Max(firstBody, rowCount - 1)) : c2 = 1
            Case 2
                r1 = firstBody : c1 = System.Math.Min(2, colCount) : r2 = rowCount : c2 = System.Math.Max(c1, colCount - 1)
            Case 3
                r1 = rowCount : c1 = If(withFirstAndLast, 1, System.Math.Min(2, colCount)) : r2 = rowCount : c2 = If(withFirstAndLast, colCount, System.Math.Max(c1, colCount - 1))
            Case Else
                r1 = firstBody : c1 = colCount : r2 = rowCount : c2 = colCount
        End Select
        app.ActiveDocument.Range(table.Cell(r1, c1).Range.Start, table.Cell(r2, c2).Range.End).Select()
    End Sub

    ''' <summary>The title rows: the leading rows set to repeat as heading row.</summary>
    Private Shared Function HeadingRowsCount(ByVal table As Table) As Integer
        Dim n As Integer
        While n < table.Rows.Count AndAlso table.Rows(n + 1).HeadingFormat <> 0
            n += 1
        End While
        Return n
    End Function

End Class
