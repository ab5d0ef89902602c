' Binds to an Excel workbook through COM automation and returns it with its owning Application.
Imports System.Windows.Forms

Public Class CMsExcelReader
    Public Shared Function GetWorkBookandApp(ExcelPath As String) As (Microsoft.Office.Interop.Excel.Application, Microsoft.Office.Interop.Excel.Workbook)
        ' GetObject with a file path returns that workbook's COM object.
        Dim workbook As Microsoft.Office.Interop.Excel.Workbook = GetObject(ExcelPath)
        Dim oApp As Microsoft.Office.Interop.Excel.Application = workbook.Application
        Return (oApp, workbook)
    End Function


End Class
