' Reads Excel workbooks in three independent ways: EPPlus loads a sheet region into a DataTable,
' Excel interop lists a worksheet's defined names that contain a substring, and a background task
' collects the visible sheet names through either interop or NPOI. The shared functions keep no
' state between calls. Errors caught inside them are shown in a message box instead of being
' rethrown, and the function then returns Nothing or an empty result.
Imports Pelrevan.Common
Imports Microsoft.Office.Interop
Imports NPOI.SS.UserModel
Public Class CExcelToolUtils

    '20240710 读取excel为datatable
    Public Shared Function EpplusExcelToDT(ExcelPath As String, Optional SheetName As String = Nothing, Optional AreaName As String = Nothing) As (DataTable As DataTable, SheetName As String)
        ' An exception shows the message, and the function then falls off the end. It returns a
        ' tuple whose DataTable and SheetName are both Nothing. This happens for an empty sheet
        ' whose Dimension is Nothing, and for a sheet or range name that doesn't resolve.
        Try
            Using Pac As OfficeOpenXml.ExcelPackage = New OfficeOpenXml.ExcelPackage(New IO.FileInfo(ExcelPath))
                Dim Book As OfficeOpenXml.ExcelWorkbook = Pac.Workbook
                Dim Sheet As OfficeOpenXml.ExcelWorksheet
                If SheetName Is Nothing Then
                    ' With no sheet name, the active tab is read. ActiveTab is zero-based, hence
                    ' the +1. The chosen sheet's name is written back so the caller learns which
                    ' sheet was used.
                    Sheet = Book.Worksheets(Book.View.ActiveTab + 1)
                    SheetName = Sheet.Name
                Else
                    Sheet = Book.Worksheets(SheetName)
                End If

                Dim StartRowNumber As Integer
                Dim EndRowNumber As Integer
                Dim StartColumnNumber As Integer
                Dim EndColumnNumber As Integer
                If AreaName IsNot Nothing Then '有区域条件                                        
                    ' Only names scoped to this worksheet are looked up. The range's corners bound
                    ' the area, and its first row is treated as the header.
                    Dim NamedRange = Sheet.Names(AreaName)
                    With NamedRange
                        StartRowNumber = .Start.Row
                        EndRowNumber = .End.Row
                        StartColumnNumber = .Start.Column
                        EndColumnNumber = .End.Column
                    End With
                Else '没有区域条件，默认取最大区域
                    ' Dimension spans the used cells, e.g. B2:E10 gives rows 2 to 10 and columns 2
                    ' to 5.
                    With Sheet.Dimension
                        StartRowNumber = .Start.Row
                        EndRowNumber = .End.Row
                        StartColumnNumber = .Start.Column
                        EndColumnNumber = .End.Column
                    End With
                End If
                Dim Dt As New DataTable
                ' Columns whose header cell is blank are dropped together with their data. For
                ' example, with columns 2 to 5 and D2 blank, header becomes {2, 3, 5}. Duplicate
                ' header texts make AddRange throw, which lands in the Catch.
                Dim header = Enumerable.Range(StartColumnNumber, EndColumnNumber - StartColumnNumber + 1).Where(Function(C) Not String.IsNullOrWhiteSpace(Sheet.Cells(StartRowNumber, C).Text)).ToArray
                Dim Columns = header.Select(Function(C)
                                                Return New DataColumn() With {.ColumnName = Sheet.Cells(StartRowNumber, C).Text}
                                            End Function)
                Dt.Columns.AddRange(Columns.ToArray)
                With Sheet
                    ' Every row after the header up to the area's end becomes a data row. The cell
                    ' Value is stored, not its display Text.
                    For i = StartRowNumber + 1 To EndRowNumber
                        ' Each data row is passed as an item array, one value per header column.
                        Dt.Rows.Add(header.Select(Function(C) .Cells(i, C).Value).ToArray)
                    Next
                End With
                Return (Dt, SheetName)
            End Using
        Catch ex As Exception
            MessageBox.Show(ex.ToString, "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally

        End Try
    End Function
    '/// <summary>
    '/// 获取工作表中包含制定字符的名称
    '/// </summary>
    '/// <param name="Sheet">工作表</param>
    '/// <param name="LikeStr">目标字符</param>
    '/// <returns></returns>
    Public Shared Function Com_GetJdsNames(ByVal Sheet As Excel.Worksheet, ByVal LikeStr As String) As IEnumerable(Of Common.CExcelRangeName)
        Try
            ' The query is deferred, so the filtering and the Split below run only when the caller
            ' enumerates the result, and exceptions there are not caught by this Try. The Contains
            ' match on NameLocal is case-sensitive.
            Dim Xls = Sheet.Names.Cast(Of Object)().Select(Function(n) CType(n, Excel.Name)).Where(Function(n)
                                                                                                       Return n.NameLocal.Contains(LikeStr)
                                                                                                   End Function).Select(Function(n)
                                                                                                                            Dim _ExcelRangeName = New Pelrevan.Common.CExcelRangeName
                                                                                                                            With _ExcelRangeName
                                                                                                                                .AreaName = n.Name
                                                                                                                                ' Address keeps the text after the first "!", e.g.
                                                                                                                                ' =Sheet1!$A$1:$C$5 gives $A$1:$C$5. A reference
                                                                                                                                ' with no "!" makes index 1 throw.
                                                                                                                                .Address = Split(n.RefersToLocal, "!")(1)
                                                                                                                                .SheetName = Sheet.Name
                                                                                                                            End With
                                                                                                                            Return _ExcelRangeName
                                                                                                                        End Function)
            Return Xls
        Catch ex As Exception
            MessageBox.Show(ex.ToString, "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Returns Nothing when the file doesn't exist and an empty list after a read error. Otherwise
    ''' it returns the names of sheets that are neither hidden nor very hidden, in workbook order.
    ''' </summary>
    Public Shared Async Function BackSheetsName(ExcelPath As String) As Task(Of List(Of String))
        Dim ShettsName As List(Of String)
        Dim ReadError As Exception = Nothing
        ShettsName = New List(Of String)
        Await Task.Run(Sub()
                           Try
                               If Not IO.File.Exists(ExcelPath) Then
                                   ShettsName = Nothing
                                   Return
                               End If
                               If Pelrevan.Common.CToolUtils.isOpened(ExcelPath) Then
                                   ' When isOpened reports the file as open, GetObject attaches to
                                   ' the workbook through Excel instead of reading the file.
                                   ' Visible = -1 is xlSheetVisible, so hidden and very hidden
                                   ' sheets are excluded.
                                   Dim _xls As Microsoft.Office.Interop.Excel.Workbook = GetObject(ExcelPath)
                                   ShettsName.AddRange(_xls.Worksheets.Cast(Of Object)().Select(Function(n) CType(n, Microsoft.Office.Interop.Excel.Worksheet)).Where(Function(n) n.Visible = -1).Select(Function(n) n.Name).ToArray)
                               Else
                                   ' Otherwise NPOI reads the file directly, using zero-based
                                   ' sheet indexes.
                                   Dim _xls As IWorkbook = CNpoiExcelReaderHelper.GetIWorkBook(ExcelPath)
                                   With _xls
                                       For i = 0 To .NumberOfSheets - 1
                                           If Not .IsSheetHidden(i) AndAlso Not .IsSheetVeryHidden(i) Then
                                               ShettsName.Add(.GetSheetName(i))
                                           End If
                                       Next
                                   End With
                               End If
                           Catch ex As Exception
                               ' This runs on a thread-pool thread; the message is shown after the await.
                               ReadError = ex
                               ' Clearing discards any names added before the failure, so the
                               ' caller gets an empty list rather than a partial one.
                               ShettsName.Clear()
                           End Try
                       End Sub)
        ' After an error, the message is shown and an empty list is returned.
        If ReadError IsNot Nothing Then
            MessageBox.Show(ReadError.ToString, "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
        Return ShettsName
    End Function
End Class
