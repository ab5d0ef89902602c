' Opens an Excel file with EPPlus and fetches worksheets by name. GetEWorkBookandApp is the shared
' entry point: the path-based sheet getters call it and treat a Nothing workbook as failure,
' passing Nothing back. GetESheetAndApp hands back the ExcelPackage together with the sheet, while
' the path-based GetESheet keeps only the sheet.
Imports System.IO
Imports System.Windows.Forms
Imports Newtonsoft.Json.Linq
Imports OfficeOpenXml

Public Class CEpplusReader
    Public Shared Function GetEWorkBookandApp(ExcelPath As String) As (ExcelPackage, ExcelWorkbook)
        ' When CToolUtils.isOpened reports True, no package is built and the caller receives
        ' (Nothing, Nothing).
        Dim bOpened As Boolean = CToolUtils.isOpened(ExcelPath)
        If bOpened = False Then
            Dim sFileinfor As New FileInfo(ExcelPath)
            Dim  E_Package As New ExcelPackage(sFileinfor)
            Dim  E_WorkBook As ExcelWorkbook = E_Package.Workbook
            Return(E_Package, E_WorkBook)
        Else
            Return (Nothing, Nothing)
        End If

    End Function

    Public Shared Function GetESheet(WorkBook As ExcelWorkbook, SheetName As String) As ExcelWorksheet
        ' Name lookup yields Nothing for a missing sheet, so either result passes through
        ' unchanged.
        Dim eSheet As ExcelWorksheet = WorkBook.Worksheets(SheetName)
        Dim bSheet As Boolean = (eSheet IsNot Nothing)
        If bSheet = True Then
            Return eSheet
        Else
            Return Nothing
        End If

    End Function

    Public Shared Function GetESheetAndApp(ExcelPath As String, SheetName As String) As (ExcelPackage, ExcelWorksheet)
        Dim ePackageAndBook As (ExcelPackage, ExcelWorkbook) = CEpplusReader.GetEWorkBookandApp(ExcelPath)
        Dim bExcel As Boolean = (ePackageAndBook.Item2 IsNot Nothing)
        If bExcel = True Then
            ' A missing sheet name still returns the package, paired with a Nothing sheet.
            Dim eSheet As ExcelWorksheet = ePackageAndBook.Item2.Worksheets(SheetName)
            Return(ePackageAndBook.Item1, eSheet)
        Else
            Return(Nothing, Nothing)
        End If

    End Function

    Public Shared Function GetESheet(ExcelPath As String, SheetName As String) As ExcelWorksheet
        Dim bOpened As Boolean = True
        Dim eSheet As ExcelWorksheet
        If bOpened = True Then
            Dim ePackageAndBook As (ExcelPackage, ExcelWorkbook) = CEpplusReader.GetEWorkBookandApp(ExcelPath)
            Dim bExcel As Boolean = (ePackageAndBook.Item2 IsNot Nothing)
            If bExcel = True Then
                ' Only the worksheet is returned; the package is not handed to the caller.
                eSheet = ePackageAndBook.Item2.Worksheets(SheetName)
                Return eSheet
            Else
                Return Nothing
            End If
        End If
        Return Nothing
    End Function

End Class
