Imports Pelrevan.Common
Imports Reporting

' Report1.CellDoubleClick: the difference row's cell in Word, or for an Excel row (Source 2) in its workbook.
Partial Public Class ADXWordTaskPane_EWdiff

    Private Sub Report1_CellDoubleClick(sender As Object, e As CellEventArgs) Handles Report1.CellDoubleClick
        Dim rows As DataTable = TryCast(Report1.DataSource, DataTable)
        If e.Cell.OwningRow.Band <> Band.Detail OrElse rows Is Nothing Then Return
        ' The grid's fields are hidden names, so the record is found by the row's place among the detail rows.
        Dim record As DataRow = rows.Rows(Enumerable.Range(0, e.Cell.RowIndex).Count(Function(i) Report1.Rows(i).Band = Band.Detail))
        Dim table As Microsoft.Office.Interop.Word.Table = WordAddin.AppGlobals.WordApp.ActiveDocument.Tables(CInt(record("TableIndex")))
        Dim rowIndex As Integer = CInt(record("RowIndex")), colIndex As Integer = CInt(record("ColIndex"))
        If CStr(record("Source")) = "2" Then
            Dim title As New CWordTableTitleInfo With {.TitleInfo = table.Title}
            CToolUtils.FindTableInExcelPostion(title.ExcelPath, title.SheetName, title.AreaName)
            Dim book As Microsoft.Office.Interop.Excel.Workbook = CExcelOpenUtils.GetExcelWorkBook(title.ExcelPath, True, True).Item1
            CType(book.Worksheets(title.SheetName), Microsoft.Office.Interop.Excel.Worksheet).Range(title.AreaName).Cells(rowIndex, colIndex).Select()
        Else
            table.Cell(rowIndex, colIndex).Select()
        End If
    End Sub

End Class
