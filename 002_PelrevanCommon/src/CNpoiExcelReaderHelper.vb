' Opens Excel workbooks with NPOI and finds sheets, defined names and cell areas in them.
' GetIWorkBook picks the reader from the file extension, and GetISheet builds on the workbook it
' returns. A missing file or an unknown extension gives Nothing, which callers must check before
' looking up sheets or names.
Imports System.IO
Imports NPOI
Imports NPOI.HSSF.UserModel
Imports NPOI.SS.UserModel
Imports NPOI.SS.Util
Imports NPOI.XSSF.UserModel

Public Class CNpoiExcelReaderHelper
    Public Shared Function GetIWorkBook(ExcelPath As String) As IWorkbook
        ExcelPath = ExcelPath.ToLower

        If File.Exists(ExcelPath) = False Then
            Return Nothing
        End If
        Dim IWorkbook As IWorkbook

        Dim ExtensionName = Path.GetExtension(ExcelPath)

        Using fs As FileStream = New FileStream(ExcelPath, FileMode.Open, FileAccess.Read)
            ' An extension containing ".xlsx" uses the OOXML reader and exactly ".xls" uses the
            ' binary reader. Any other extension leaves the workbook Nothing.
            If ExtensionName Like "*" & ".xlsx" & "*" Then
                IWorkbook = New XSSFWorkbook(fs)
            ElseIf ExtensionName.Equals(".xls") Then
                IWorkbook = New HSSFWorkbook(fs)
            End If
        End Using

        Return IWorkbook

    End Function
    ''' <summary>
    ''' Returns the workbook as well as the sheet. Both are Nothing if the file is missing or
    ''' unsupported; the sheet alone is Nothing if it is absent.
    ''' </summary>
    Public Shared Function GetISheet(ExcelPath As String, SheetName As String) As (IWorkbook, ISheet)
        Dim IWorkbook = CNpoiExcelReaderHelper.GetIWorkBook(ExcelPath)

        If IWorkbook IsNot Nothing Then
            Dim ISheet = IWorkbook.GetSheet(SheetName)
            If ISheet IsNot Nothing Then
                Return (IWorkbook, ISheet)
            Else

                Return (IWorkbook, Nothing)
            End If

        End If
        Return (Nothing, Nothing)
    End Function
    Public Shared Function GetISheet(IWorkbook As IWorkbook, SheetName As String) As ISheet
        Dim ISheet As ISheet = IWorkbook.GetSheet(SheetName)
        If ISheet Is Nothing Then
            Return Nothing
        Else
            Return ISheet
        End If
    End Function
    Public Shared Function GetIName(ISheet As ISheet, AreaName As String) As IName
        Dim Allnames As IList(Of IName)
        Allnames = ISheet.Workbook.GetNames(AreaName)
        Dim SheetIndex = ISheet.Workbook.GetSheetIndex(ISheet.SheetName)

        ' GetNames can return the same name defined for several sheets. Only the one scoped to
        ' this sheet's index is returned, so a workbook-level name with that text is not matched.
        For Each item In Allnames
            If item.NameName.Equals(AreaName) AndAlso item.SheetIndex = SheetIndex Then
                Return item

            End If
        Next

        Return Nothing
    End Function
    Public Shared Function GetAreaReference(Address As String) As AreaReference
        ' The address is split into contiguous areas and only the first is kept, so "A1:B2,D4"
        ' gives A1:B2.
        Return AreaReference.GenerateContiguous(Address).First
    End Function
End Class
