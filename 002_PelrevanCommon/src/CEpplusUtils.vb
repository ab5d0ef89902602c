' Reads and formats cells of an EPPlus worksheet, treating a merged area as one of its corner
' cells. IsMegerCell_Epplus tells whether a position lies inside a merge. GetCell uses that check
' to return either the plain cell or the top-left or bottom-right cell of the merge.
' GetCellValue_Epplus reads the top-left cell's value as text. SetCellStyle turns small integer
' codes into bold, alignment and underline settings, and Epplus_GetJdsNames lists the sheet's
' named ranges whose names contain a given substring.
Imports OfficeOpenXml
Public Class CEpplusUtils
    Public Shared Function IsMegerCell_Epplus(ByVal wSheet As ExcelWorksheet, ByVal row As Integer, ByVal column As Integer) As Boolean
        Dim merge As ExcelWorksheet.MergeCellsCollection = wSheet.MergedCells
        ' Indexing MergedCells by row and column gives the address of the merged range holding
        ' that cell, or Nothing when the cell is not merged.
        Dim s As String = merge(row, column)
        If s Is Nothing Then
            Return False
        Else
            Return True
        End If
    End Function
    Public Shared Function GetCellValue_Epplus(ByVal wSheet As ExcelWorksheet, ByVal row As Integer, ByVal column As Integer) As String
        '2.获取单元格
        Dim wCell As ExcelRange = GetCell(wSheet, row, column, True)
        '3.合并的单元格,取左上的
        If wCell Is Nothing Then
            Return ""
        Else
            Return CStr(wCell.Value)
        End If
    End Function
    ''' <summary>
    ''' 获取单元格
    ''' </summary>
    ''' <param name="wSheet"></param>
    ''' <param name="row"></param>
    ''' <param name="column"></param>
    ''' <param name="GetFirst"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GetCell(ByVal wSheet As ExcelWorksheet, ByVal row As Integer, ByVal column As Integer, ByVal GetFirst As Boolean) As ExcelRange
        '2.获取单元格
        Dim wCell As ExcelRange = Nothing
        '获取单元格(如果是合并的单元格，取 WSheet.Cells(Row,Column) 是空的)
        If Not IsMegerCell_Epplus(wSheet, row, column) Then
            If wSheet.Cells(row, column) IsNot Nothing Then
                wCell = wSheet.Cells(row, column)
            Else
                wCell = Nothing
            End If
        Else
            ' For a merge "B2:D4", GetFirst True returns cell (2,2) and False returns cell (4,4).
            Dim wAddress As String = wSheet.MergedCells(row, column)
            Dim wRange As ExcelRange
            If GetFirst Then
                wRange = wSheet.Cells(New ExcelAddress(wAddress).Start.Row, New ExcelAddress(wAddress).Start.Column)
            Else
                wRange = wSheet.Cells(New ExcelAddress(wAddress).End.Row, New ExcelAddress(wAddress).End.Column)
            End If
            If wRange IsNot Nothing Then
                wCell = wRange
            Else
                wCell = Nothing
            End If
        End If
        Return wCell
    End Function

    ''' <summary>
    ''' 设置格式(行,列从1开始)
    ''' </summary>
    ''' <param name="Range"></param>
    ''' <param name="IsBold"></param>
    ''' <param name="HorizontalAlignment">水平对齐方式 0,左对齐，1,中对齐(只支持普通模式),2右对齐</param>
    ''' <param name="Underline">下划线类型 0无下划线,1,单下划线,2,双下划线</param>
    ''' <remarks></remarks>
    Public Shared Sub SetCellStyle(ByVal Range As ExcelRange, ByVal IsBold As Boolean, ByVal HorizontalAlignment As Integer, ByVal Underline As Integer)
        Dim stl As OfficeOpenXml.Style.ExcelStyle = Range.Style '获取样式
        '2.加粗
        stl.Font.Bold = IsBold
        '1.对齐方式
        If HorizontalAlignment = 2 Then '0,左对齐，1,中对齐，2右对齐
            stl.HorizontalAlignment = OfficeOpenXml.Style.ExcelHorizontalAlignment.Right
        Else
            ' Shifts codes into the enum, so 0 becomes Left (1) and 1 becomes Center (2); other
            ' values are cast unchecked.
            stl.HorizontalAlignment = CType(HorizontalAlignment + 1, OfficeOpenXml.Style.ExcelHorizontalAlignment)
        End If
        '26.加粗加下划线
        If Underline = 1 Then
            stl.Font.UnderLineType = OfficeOpenXml.Style.ExcelUnderLineType.Single
        ElseIf Underline = 2 Then
            stl.Font.UnderLineType = OfficeOpenXml.Style.ExcelUnderLineType.Double
        Else
            ' Any code other than 1 or 2 removes the underline.
            stl.Font.UnderLineType = OfficeOpenXml.Style.ExcelUnderLineType.None
        End If
        stl = Nothing
    End Sub

    ''' <summary>
    ''' 获取命名区域
    ''' </summary>
    ''' <param name="Sheet"></param>
    ''' <param name="LikeStr">包含字符串</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function Epplus_GetJdsNames(ByVal Sheet As ExcelWorksheet, ByVal LikeStr As String) As IEnumerable(Of CExcelRangeName)
        ' Sheet.Names holds only names scoped to this worksheet, and the match is case-sensitive;
        ' the query is lazy, so it is re-evaluated each time the result is enumerated.
        Dim r = From n In Sheet.Names Where n.Name.Contains(LikeStr) Select New CExcelRangeName() With {
                   .AreaName = n.Name,
                   .Address = n.Address,
                   .SheetName = Sheet.Name
                    }
        Return r
    End Function
End Class
