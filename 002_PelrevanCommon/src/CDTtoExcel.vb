' Writes a DataTable into a new single-sheet Excel workbook using EPPlus and saves it to the given
' path.
Imports OfficeOpenXml

Public Class CDTtoExcel
    ''' <summary>
    ''' DataTable导出到Excel文件
    ''' </summary>
    ''' <param name="ExcelPath">带路径的文件名</param>
    ''' <param name="SheetName"></param>
    ''' <param name="Datatable"></param>
    Public Shared Sub ImportDatatableToExcel(ExcelPath As String, SheetName As String, Datatable As DataTable)
        Dim excelpack As ExcelPackage
        Dim sheet As ExcelWorksheet
        excelpack = New ExcelPackage
        sheet = excelpack.Workbook.Worksheets.Add(SheetName)
        ' True writes the column names as a header in row 1, so the data rows begin at row 2.
        sheet.Cells(1, 1).LoadFromDataTable(Datatable, True)
        ' Sets a 10-point font on every cell of the sheet.
        sheet.Cells.Style.Font.Size = 10
        excelpack.SaveAs(New System.IO.FileInfo(ExcelPath))
        excelpack.Dispose()
    End Sub

End Class
