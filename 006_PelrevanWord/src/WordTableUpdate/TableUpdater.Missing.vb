Imports Pelrevan.Word
Imports Pelrevan.Common
Imports Microsoft.Office.Interop.Word

Namespace Global.WordTableUpdate
    Partial Module TableUpdater
        ''' <summary>
        ''' Writes an Excel area into its Word table: the table is first split back into a plain
        ''' grid when UnMerge is set (the title rows too when UpdateTitle), gets as many rows as the
        ''' area, and then FillWordTableCells writes the cells from the first body row (row 1 when
        ''' UpdateTitle) and merges them again as in Excel. The area comes already sorted
        ''' (SortCol) and mapped to Word columns (ColIndexDic) by ExcelAreaToList. Nothing means
        ''' success.
        ''' </summary>
        Private Function YCkMpoRaNp(ByVal ExcelTable As CExcelTable, ByVal WordTable As Table, ByVal UpdateTitle As Boolean, ByVal SortCol As Integer, ByVal ColIndexDic As Dictionary(Of Integer, Integer), ByVal UnMerge As Boolean) As CUpdateErrorResult
            If UnMerge Then CWordTableUtils.UnMegerWordTableCell_COM(WordTable, UpdateTitle)
            Dim titleNext As Integer = Pelrevan.Word.CToolUtils.BackTableTitleRowsCount(WordTable)
            Dim firstRow As Integer = If(UpdateTitle, 1, titleNext)
            ' Rows are added below the first body row, or the rows past the area are deleted.
            Dim diff As Integer = ExcelTable.RowsCount - WordTable.Rows.Count
            If diff > 0 Then
                CWordTableUtils.AddTableRows_COM(WordTable, diff, CByte(titleNext))
            ElseIf diff < 0 Then
                CWordTableUtils.AddTableRows_COM(WordTable, diff, CByte(ExcelTable.RowsCount + 1))
            End If
            Dim cells As List(Of CCell) = ExcelTable.CellsValue.Where(Function(c) c.RowIndex >= firstRow).OrderBy(Function(c) c.RowIndex).ThenBy(Function(c) c.ColIndex).ToList()
            Dim cols As Dictionary(Of Integer, Integer) = cells.Select(Function(c) c.ColIndex).Distinct().OrderBy(Function(k) k).ToDictionary(Function(k) k, Function(k) k)
            Return FillWordTableCells(WordTable, cols, cells, ExcelTable.RowsCount, firstRow)
        End Function
    End Module
End Namespace
