' Reads a named area from an NPOI sheet and flattens it into CCell records wrapped in a
' CExcelTable, ready to be laid out as a Word table. Each record holds text, Word row and column,
' alignment and merge spans. GetColsPositionAndOffset first maps 1-based visible column ordinals
' to sheet column indices. GetBlankRowsIndex then lists body rows to drop, and the row loops skip
' those rows and hidden rows. Merged regions come pre-collected from GetAllMergeCelllist for the
' same sheet, with Point.X as the row and Point.Y as the column. GetMergeCellOfCell narrows them
' to the kept rows, so a region's first cell carries the text and spans and later cells are marked
' as continuations. When a sort column is set, SortListCol reorders the body rows by the numeric
' value of that column's sort text.
Imports System.Drawing
Imports System.Text.RegularExpressions
Imports System.Web
Imports System.Windows.Forms
Imports DocumentFormat.OpenXml
Imports NPOI.SS.Formula.Eval
Imports NPOI.SS.UserModel
Imports NPOI.SS.Util

Partial Public Class CExcelAreaToList_NPOI

    ''' <summary>
    ''' Matches any run of digits; CleanCellText strips its matches only when the text contains at
    ''' least one digit.
    ''' </summary>
    Private Shared rgSheetColIndex As New Regex("\d+")
    ''' <summary>
    ''' Text made only of digits and hyphens; a row whose first-column text matches is kept out of
    ''' the sort cells, so SortListCol appends it after the sorted rows.
    ''' </summary>
    Private Shared rgSortFilter As New Regex("^[0-9-]+$")

#Region "将Excel表格的定义区域内数据转化为表格类型数据的相关函数"

    ' (1)用于将Excel表格中的某一个定义区域转化为数据表的函数
    '2017-12-26(NPOI读取单元格的合并信息,在当前工作表内的任意定义区域的数据读取都可以用，不管是单列还是多列)
    Public Shared Function ExcelAreaToList_NPOI(MyCWordTableTitleInfo As CWordTableTitleInfo, MergeCelllist As List(Of CExcelMergeCell), ByVal WordTitleCount As Byte, Optional ByVal Zidingyi_WordTableCols As Byte = Nothing, Optional ByVal Zidingyi_LieRelationshipDic As Dictionary(Of Integer, Integer) = Nothing) As (CExcelTable, CUpdateErrorResult)

        ' Returns (table, Nothing) on success. Too few rows gives (Nothing, error 2), and an
        ' exception gives (Nothing, error 4) after a message box. When no column of the area is
        ' visible, "Return Nothing" yields the default tuple, so both parts are Nothing.
        Try

            Dim ExcelPath As String = MyCWordTableTitleInfo.ExcelPath
            Dim Sheetname As String = MyCWordTableTitleInfo.SheetName
            Dim AreaName As String = MyCWordTableTitleInfo.AreaName
            ' BlankCols holds visible-column ordinals (keys of ColsPositionAndOffset), not sheet
            ' column indices, because GetBlankRowsIndex looks them up through that dictionary.
            Dim BlankCols As List(Of Integer) = CWordTableTitleInfo.ExplainBlankCols(MyCWordTableTitleInfo.BlankCols)
            Dim SortCol As Byte = MyCWordTableTitleInfo.SortCol
            Dim SortStyle As String = MyCWordTableTitleInfo.SortStyle

            ' The list is only created when a sort column is set; every later use sits behind the
            ' same SortCol > 0 test.
            Dim SortCells As List(Of CCell) = If(SortCol > 0, New List(Of CCell), Nothing)


            '先读取当前工作簿下的指定工作表
            Dim ISheet As ISheet = CNpoiExcelReaderHelper.GetISheet(ExcelPath, Sheetname).Item2
            '读取工作簿下的工作表下的指定自定义定义区域
            Dim name As IName = CNpoiExcelReaderHelper.GetIName(ISheet, AreaName)

            With ISheet
                Dim ColStartIndex As Integer
                Dim ColStartIndexAndOffset As New Dictionary(Of String, CExcelMergeCell)

                Dim MyCellsValue As New List(Of CCell)
                Dim MyRng As AreaReference = CNpoiExcelReaderHelper.GetAreaReference(name.RefersToFormula)

                Dim rowStart As Integer = MyRng.FirstCell.Row
                Dim rowEnd As Integer = MyRng.LastCell.Row
                Dim ColW As Integer
                Dim RowsCount As Integer = 0

                ' First sheet row after the title rows; sort cells are only taken from here on.
                ' For example, an area starting at row 4 with WordTitleCount 2 collects sort cells
                ' from row 6.
                Dim BlankRowsIndex As Integer = rowStart + WordTitleCount

                Dim MyPredicateRowsIndex As List(Of Integer) = New List(Of Integer)
                Dim ColsPositionAndOffset As Dictionary(Of Integer, Integer) = GetColsPositionAndOffset(MyRng, ISheet)
                ' The -1 sentinel matches no sheet row, so no row is excluded. It also tells
                ' GetMergeCellOfCell to return regions without recounting their kept rows.
                If ColsPositionAndOffset.Count = 0 Then
                    Return Nothing
                Else
                    If BlankCols IsNot Nothing Then
                        MyPredicateRowsIndex = GetBlankRowsIndex(MyRng, BlankCols, WordTitleCount, ISheet, ColsPositionAndOffset)
                    Else
                        MyPredicateRowsIndex.Add(-1)
                    End If
                End If
                Dim WordTableColsPositionAndOffset As Dictionary(Of Integer, Integer) = New Dictionary(Of Integer, Integer)
                ' Without a custom mapping, Word columns are the visible columns in order. With
                ' one, each key is a Word column and its value a visible ordinal; for example
                ' {1→3, 2→1} puts the third visible column first. ColW then comes from the
                ' caller's column count.
                If Zidingyi_LieRelationshipDic Is Nothing Then
                    WordTableColsPositionAndOffset = ColsPositionAndOffset
                    ColStartIndex = ColsPositionAndOffset(1)
                    ColW = ColsPositionAndOffset.Count
                Else
                    For Each Item As KeyValuePair(Of Integer, Integer) In Zidingyi_LieRelationshipDic
                        WordTableColsPositionAndOffset.Add(Item.Key, ColsPositionAndOffset(Item.Value))
                    Next
                    ColStartIndex = WordTableColsPositionAndOffset(Zidingyi_LieRelationshipDic.Keys.Min())
                    ColW = Zidingyi_WordTableCols
                End If
                ' Merged regions whose start has been emitted but whose bottom-right cell is not
                ' reached yet; continuation cells look their region up here first.
                Dim excelmergeCellList As New List(Of CExcelMergeCell)
                Dim MyRow As IRow

                Dim MyCell As ICell
                Dim By_CellText As String
                Dim By_ColIndexOffset As Integer
                Dim curmergeCell As CExcelMergeCell
                Dim Cell_ColIndex As String
                Dim WordCoIndex As Byte

                ' Missing rows are created in the in-memory sheet so GetCell simply returns
                ' Nothing for them.
                For j = rowStart To rowEnd
                    MyRow = ISheet.GetRow(j)
                    If MyRow Is Nothing Then MyRow = ISheet.CreateRow(j)
                    WordCoIndex = 0
                    If Not MyRow.Hidden AndAlso Not MyPredicateRowsIndex.Contains(j) Then
                        ' RowsCount is the 1-based Word row number of each kept row, so hidden and
                        ' blank rows leave no gaps.
                        RowsCount += 1

                        '利用NPOI获取此单元格的点信息
                        MyCell = MyRow.GetCell(ColStartIndex)
                        '这个是用来截取合并单元格的第一列的单元格，对应的值赋值给后一行的合并单元格
                        If MyCell Is Nothing OrElse Not MyCell.IsMergedCell Then
                            ' Cell_ColIndex is only used against rgSortFilter to decide whether
                            ' this row's sort cell is collected. A merged first cell takes the
                            ' text of the region covering row j.
                            Cell_ColIndex = If(MyCell IsNot Nothing, MyCell.ToString(), "")
                        Else
                            Cell_ColIndex = MergeCelllist.Find(Function(x) x.StartPoint.X <= j AndAlso x.EndPoint.X >= j AndAlso x.StartPoint.Y <= ColStartIndex AndAlso x.EndPoint.Y >= ColStartIndex).CellText
                        End If

                        For Each ColItem As KeyValuePair(Of Integer, Integer) In WordTableColsPositionAndOffset

                            By_ColIndexOffset = ColItem.Value
                            '利用NPOI获取此单元格的点信息
                            MyCell = MyRow.GetCell(By_ColIndexOffset)
                            By_CellText = If(MyCell IsNot Nothing, FormatCellValue(MyCell), "")

                            ' ColIndex is the Word column key, not the sheet column; alignment
                            ' falls back to General when the sheet has no cell.
                            Dim curCCell As New CCell With {.ColIndex = ColItem.Key, .RowIndex = RowsCount, .HorizontalAlignment = If(MyCell IsNot Nothing, MyCell.CellStyle.Alignment, NPOI.SS.UserModel.HorizontalAlignment.General)}

                            With curCCell


                                ' A plain cell spans one row and one column and always advances
                                ' the Word column counter.
                                If MyCell Is Nothing OrElse Not MyCell.IsMergedCell Then

                                    WordCoIndex += 1


                                    .VMergeCell = False
                                    .VMergeCount = 1
                                    .CellText = By_CellText
                                    .GridspanCount = 1
                                    .SortCellText = By_CellText
                                    .XmlShowCell = True
                                Else

                                    ' GetMergeCellOfCell only returns a region whose top-left is
                                    ' exactly this cell, so a non-Nothing result means this cell
                                    ' starts the region.
                                    curmergeCell = CType(GetMergeCellOfCell(MyCell, MyPredicateRowsIndex, MergeCelllist), CExcelMergeCell)

                                    If curmergeCell IsNot Nothing Then

                                        By_CellText = curmergeCell.CellText
                                        excelmergeCellList.Add(curmergeCell)

                                        ' After hidden and blank rows are removed, a region may
                                        ' cover one visible cell. For example, a 3-row merge with
                                        ' 2 rows hidden gives 1 × 1, and that cell is written as a
                                        ' plain cell.
                                        If curmergeCell.VMergeCount * curmergeCell.GridspanCount > 1 Then
                                            .VMergeCell = True
                                            .CellText = By_CellText
                                            .VMergeStart = True
                                            .VMergeCount = curmergeCell.VMergeCount
                                            .GridspanCount = curmergeCell.GridspanCount
                                            .SortCellText = By_CellText
                                            .XmlShowCell = True
                                        Else

                                            .VMergeCell = False
                                            .CellText = By_CellText
                                            .VMergeStart = False
                                            .VMergeCount = 1
                                            .GridspanCount = 1
                                            .SortCellText = By_CellText
                                            .XmlShowCell = True
                                        End If

                                        WordCoIndex += 1
                                    Else
                                        ' A continuation cell finds its open region here. If the
                                        ' region's start was never emitted, e.g. its top-left lies
                                        ' in a row or column not read, it falls back to the full
                                        ' list and registers the region.
                                        curmergeCell = excelmergeCellList.Find(Function(x) x.StartPoint.X <= MyCell.RowIndex AndAlso x.StartPoint.Y <= MyCell.ColumnIndex AndAlso x.EndPoint.X >= MyCell.RowIndex AndAlso x.EndPoint.Y >= MyCell.ColumnIndex)
                                        If curmergeCell Is Nothing Then
                                            '示例单元格在合并单元格的行内，但是不在合并单元格columnNums个列号内
                                            curmergeCell = MergeCelllist.Find(Function(x) x.StartPoint.X <= MyCell.RowIndex AndAlso x.StartPoint.Y <= MyCell.ColumnIndex AndAlso x.EndPoint.X >= MyCell.RowIndex AndAlso x.EndPoint.Y >= MyCell.ColumnIndex)
                                            excelmergeCellList.Add(curmergeCell)

                                        End If
                                        .VMergeCell = True
                                        ' Continuation cells show no text, but SortCellText keeps
                                        ' the region's text so sorting still sees the value.
                                        .CellText = ""
                                        .SortCellText = curmergeCell.CellText
                                        .VMergeStart = False
                                        .VMergeCount = curmergeCell.VMergeCount
                                        .GridspanCount = curmergeCell.GridspanCount
                                        ' Only cells in the region's first column are shown; cells
                                        ' further right inside a horizontal span are hidden.
                                        .XmlShowCell = MyCell.ColumnIndex = curmergeCell.StartPoint.Y
                                        '如果当前行和示例单元格的结束行相等，那么移除当前合并单元格
                                        If curmergeCell.EndPoint.X = MyCell.RowIndex AndAlso curmergeCell.EndPoint.Y = MyCell.ColumnIndex Then
                                            excelmergeCellList.Remove(curmergeCell)
                                        End If

                                        ' WordCoIndex counts Word grid columns, so a merged region
                                        ' advances it once per row. For example, plain A, merge
                                        ' B:C and plain D give 1, 2, 2, 3.
                                        If MyCell.ColumnIndex = curmergeCell.StartPoint.Y Then
                                            WordCoIndex += 1
                                        End If
                                    End If
                                End If
                                .WordCoIndex = WordCoIndex

                            End With

                            MyCellsValue.Add(curCCell)
                            ' Sort candidates are cells in the sort column, at or after the first
                            ' body row, whose row's first-column text is not digits and hyphens.
                            If SortCol > 0 AndAlso curCCell.ColIndex = SortCol AndAlso j >= BlankRowsIndex AndAlso Not rgSortFilter.IsMatch(Cell_ColIndex) Then
                                SortCells.Add(curCCell)
                            End If

                        Next

                    End If
                Next

                ' At least one row beyond the title rows must survive; otherwise the caller gets
                ' error code 2 with the area's ErrorStr.
                If Not RowsCount > WordTitleCount Then

                    Dim ErrorR As New CUpdateErrorResult(2, MyCWordTableTitleInfo.ErrorStr, Nothing, True)
                    Return (Nothing, ErrorR)

                End If


                If SortCol > 0 Then

                    ' SortListCol renumbers RowIndex on every cell, so row numbers stay
                    ' consecutive after sorting.
                    MyCellsValue = SortListCol(MyCellsValue, SortCells, SortStyle, WordTitleCount)

                End If

                ' ColsCount is the visible column count, or the caller's width when a custom
                ' mapping is used.
                Dim Mytable = New CExcelTable With {.RowsCount = RowsCount, .ColsCount = ColW, .CellsValue = MyCellsValue}

                Return (Mytable, Nothing)

            End With
        Catch ex As Exception
            ' Any failure while reading the sheet is shown to the user and reported as error code
            ' 4.
            MessageBox.Show(My.Resources.Excel_NotFind_Err + ex.ToString, Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return (Nothing, New CUpdateErrorResult(4, MyCWordTableTitleInfo.ErrorStr, "", True))

        Finally

        End Try

    End Function
    '设置排序列的sortcelltext的行序号
    Public Shared Sub SetSortCellRowIndex(ByRef CellValues As List(Of CCell), TitleCount As Integer)
        ' Renumbers body rows consecutively after the titles, in order of first appearance, and
        ' changes the cells in place. For example, titles 1–2 and body rows 4, 6, 9 become 3, 4,
        ' 5.
        Dim MaxRowindex As Integer = TitleCount
        Dim DistinctRowsList As IEnumerable(Of Integer) = CellValues.Where(Function(c) c.RowIndex > TitleCount).Select(Function(c) c.RowIndex).Distinct.ToList


        For Each nowrow In DistinctRowsList

            MaxRowindex = MaxRowindex + 1

            For Each item As CCell In CellValues.Where(Function(c) c.RowIndex = nowrow)
                item.RowIndex = MaxRowindex
            Next
        Next

    End Sub
    '根据单元格信息找到对应的合并单元格信息
    Private Shared Function GetMergeCellOfCell(MyCell As ICell, PredicateRowsIndex As List(Of Integer), ByRef MergeCelllist As List(Of CExcelMergeCell)) As Object
        ' Looks up the region whose top-left equals this cell. With filtering active, StartPoint
        ' moves to the first row that is visible and not blank. When later rows are kept, EndPoint
        ' moves to the last of them, and VMergeCount becomes the kept-row count. For example, rows
        ' 10–13 with 11 hidden and 13 blank give a count of 2. The shared list entry itself is
        ' changed.
        Try
            Dim MergeCell As CExcelMergeCell = MergeCelllist.Find(Function(X) X.StartPoint.X = MyCell.RowIndex AndAlso X.StartPoint.Y = MyCell.ColumnIndex)
            If MergeCell IsNot Nothing Then
                ' The -1 sentinel means no blank-row filtering, so the region is returned as
                ' GetAllMergeCelllist built it.
                If PredicateRowsIndex.Contains(-1) Then Return MergeCell
                With MergeCell
                    Dim RowStartIndex As Integer = .StartPoint.X
                    Dim RowEndIndex As Integer = .EndPoint.X
                    Dim clearcount As Integer
                    Dim curRow As IRow

                    Dim rowstartbool As Boolean = False
                    For i = RowStartIndex To RowEndIndex
                        curRow = MyCell.Sheet.GetRow(i)
                        If Not curRow.Hidden AndAlso Not PredicateRowsIndex.Contains(i) Then
                            If Not rowstartbool Then
                                .StartPoint = New Point(i, .StartPoint.Y)
                                rowstartbool = True
                            Else
                                .EndPoint = New Point(i, .EndPoint.Y)
                            End If
                            clearcount = clearcount + 1
                        End If
                    Next
                    .VMergeCount = clearcount
                End With
                Return MergeCell
            Else
                Return Nothing
            End If
        Catch ex As Exception
            MessageBox.Show(ex.ToString, Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
        End Try
        ' A failure is shown in a message box, and the caller then sees Nothing, which it treats
        ' as a continuation cell.
        Return Nothing
    End Function
    '获取工作表下的所有合并单元格的信息，以列表形式返回
    Public Shared Function GetAllMergeCelllist(ExcelPath As String, Sheetname As String) As List(Of CExcelMergeCell)

        ' Builds one CExcelMergeCell per merged region, with text taken from the region's top-left
        ' cell. Single-row and single-column regions keep their full extent. Two-dimensional
        ' regions are narrowed to visible rows and columns and their spans reduced. For example,
        ' rows 2–5 and columns 1–3 with row 3 and column 2 hidden give start (2,1), end (5,3),
        ' VMergeCount 3 and GridspanCount 2.
        Dim ISheet As ISheet = CNpoiExcelReaderHelper.GetISheet(ExcelPath, Sheetname).Item2

        If ISheet.MergedRegions Is Nothing Then Return Nothing

        Dim MergecellList As New List(Of CExcelMergeCell)

        With MergecellList
            Dim rowIndexStart As Integer
            Dim rowIndexEnd As Integer
            Dim clearcount As Integer
            Dim ColclearCount As Integer
            Dim ColIndexStart As Integer
            Dim ColIndexEnd As Integer
            Dim MergeCellText As String
            Dim MergeCell As CExcelMergeCell
            Dim curRow As IRow
            Dim rowstartbool As Boolean = False
            For Each d As CellRangeAddress In ISheet.MergedRegions
                ' The counters and flag are reset per region, because the hidden-row and
                ' hidden-column counts feed the span formulas below.
                rowstartbool = False
                clearcount = 0
                ColclearCount = 0
                With d
                    rowIndexStart = .FirstRow
                    rowIndexEnd = .LastRow
                    ColIndexStart = .FirstColumn
                    ColIndexEnd = .LastColumn
                End With

                MergeCellText = FormatCellValue(ISheet.GetRow(rowIndexStart).GetCell(ColIndexStart))

                MergeCell = New CExcelMergeCell With {.CellText = MergeCellText}
                With MergeCell
                    If rowIndexStart = rowIndexEnd Then
                        .StartPoint = New Point(rowIndexStart, ColIndexStart)
                        .EndPoint = New Point(rowIndexStart, ColIndexEnd)
                    Else
                        If ColIndexStart = ColIndexEnd Then
                            .StartPoint = New Point(rowIndexStart, ColIndexStart)
                            .EndPoint = New Point(rowIndexEnd, ColIndexStart)
                        Else

                            For i = rowIndexStart To rowIndexEnd
                                curRow = ISheet.GetRow(i)

                                If Not curRow.Hidden Then
                                    If Not rowstartbool Then
                                        ' The column part of the point is set to 0 here and filled
                                        ' in by the column scan that follows.
                                        .StartPoint = New Point(i, 0)
                                        .EndPoint = New Point(i, 0)
                                        rowstartbool = True
                                    Else
                                        .EndPoint = New Point(i, 0)
                                    End If
                                Else
                                    clearcount = clearcount + 1
                                End If
                            Next
                            rowstartbool = False
                            For J = ColIndexStart To ColIndexEnd
                                If Not ISheet.IsColumnHidden(J) Then
                                    If Not rowstartbool Then
                                        .StartPoint = New Point(.StartPoint.X, J)
                                        .EndPoint = New Point(.EndPoint.X, J)
                                        rowstartbool = True
                                    Else
                                        .EndPoint = New Point(.EndPoint.X, J)
                                    End If
                                Else
                                    ColclearCount = ColclearCount + 1
                                End If
                            Next
                        End If
                    End If
                    ' Hidden rows and columns are only counted for two-dimensional regions, so
                    ' one-dimensional regions keep their full span.
                    .VMergeCount = rowIndexEnd - rowIndexStart - clearcount + 1
                    .GridspanCount = ColIndexEnd - ColIndexStart - ColclearCount + 1
                End With
                .Add(MergeCell)
            Next

        End With

        Return MergecellList

    End Function
    Private Shared Function CleanCellText(value As Object) As String
        ' Text containing a digit has digit runs removed, then letters, then anything except '#',
        ' '.' and digits. For example, "A12#.x" becomes "#.". Other text is just trimmed.
        Dim result As String = Trim(CStr(value))
        If rgSheetColIndex.IsMatch(CStr(value)) Then
            result = Regex.Replace(Regex.Replace(rgSheetColIndex.Replace(CStr(value), ""), "[a-zA-Z]+", ""), "[^#.0-9]+", "")
        End If
        Return result
    End Function
    Private Shared Function FormatDateText(ByVal value As Double, Optional ByVal format As String = Nothing) As String
        Dim result As String
        Dim ParsedDate As DateTime
        Dim MyDate As DateTime
        Dim OADate As Double
        Dim IsDate As Boolean
        Dim IsNumber As Boolean

        ' The number's text is tried as a date string first, then as an OLE Automation serial. If
        ' neither parses, MyDate stays at the DateTime default. A fractional serial of .5 is noon,
        ' so format h:mm yields "12:00".
        IsDate = DateTime.TryParse(CStr(value), ParsedDate)
        If IsDate Then
            '数字是有效的日期
            MyDate = ParsedDate
        Else
            IsNumber = Double.TryParse(CStr(value), OADate)
            If IsNumber Then
                MyDate = DateTime.FromOADate(OADate)
            End If
        End If

        ' Both time formats give 24-hour hours and minutes with seconds dropped. The two quoted
        ' Chinese formats map to month-day and year-month output, and anything else uses the
        ' current culture's short date.
        Select Case format
            Case "h:mm", "h:mm:ss"
                result = MyDate.ToString("HH:mm")
            Case "m""月""d""日"""
                result = MyDate.ToString("M月d日")
            Case "yyyy""年""m""月"""
                result = MyDate.ToString("yyyy年M月")
            Case Else
                result = MyDate.ToShortDateString
        End Select

        Return result
    End Function

    ''' <summary>
    ''' Scans from the first to the last referenced column and lists the hidden sheet column
    ''' indices.
    ''' </summary>
    Private Shared Function GetHiddenCols(ByVal AllselRefs As IEnumerable(Of CellReference), ByVal MySheet As ISheet) As List(Of Integer)
        Dim EndCol As Integer = AllselRefs.Last.Col
        Dim StartCol As Integer = AllselRefs.First.Col
        Dim HiddenCols As New List(Of Integer)
        For ColIndex = StartCol To EndCol
            If MySheet.IsColumnHidden(ColIndex) Then
                HiddenCols.Add(ColIndex)
            End If
        Next
        Return HiddenCols
    End Function

    ''' <summary>
    ''' Same scan over rows; each row in range is read through GetRow.
    ''' </summary>
    Private Shared Function GetHiddenRows(ByVal AllselRefs As IEnumerable(Of CellReference), ByVal MySheet As ISheet) As List(Of Integer)
        Dim EndRow As Integer = AllselRefs.Last.Row
        Dim StartRow As Integer = AllselRefs.First.Row
        Dim HiddenRows As New List(Of Integer)
        For RowIndex = StartRow To EndRow
            If MySheet.GetRow(RowIndex).Hidden Then
                HiddenRows.Add(RowIndex)
            End If
        Next

        Return HiddenRows
    End Function

    '用于获取定义区域自定义单元格的转化
    '(1)用于将Excel表格中的某一个定义区域转化为数据表的函数
    '2017-11-29(只需要打开一次表格,在当前工作表内的任意定义区域的数据读取都可以用，不管是单列还是多列)
    '在利用COM组件读取表格数据的时候，将Excel表格中的某一个定义区域转化为数据表，这里会有一个问题，如果这个定义区域
    '是从工作表的第一列开始，到工作表的最后一列截止，则EXCEL自动把定义区域切分了，其实是一列一列的，则每个单元格都
    '有合并单元格的地址信息，而NPOI则会把数据全部划分到一起，有FirstCol,LastCol,Firstrow，LastCol这个几个信息，看看
    '每一行如何遍历每个单元格。
    '正在使用的自定义单元格读取数据的方式，自定义的列集合结构,自定义列与工作表上的列位置偏移
    Public Shared Function ExcelAreaToList_ZiDingyi(ByVal MyCWordTableTitleInfo As CWordTableTitleInfo, MergeCelllist As List(Of CExcelMergeCell), ByVal WordTitleCount As Byte, WordTableCols As Byte, LieRelationshipDic As Dictionary(Of Byte, Byte)) As CExcelTable
        ' Variant that reads only the first contiguous block of the name and maps Word column keys
        ' to visible ordinals through LieRelationshipDic. Plain cells and merge starts are added
        ' with their Word column. Continuation cells are only added when a merge start was seen in
        ' the same sheet column, and then with ColIndex 0 and no text. It returns Nothing on
        ' failure.
        Try

            Dim ExcelPath As String = MyCWordTableTitleInfo.ExcelPath
            Dim Sheetname As String = MyCWordTableTitleInfo.SheetName
            Dim AreaName As String = MyCWordTableTitleInfo.AreaName
            Dim BlankCols As List(Of Integer) = CWordTableTitleInfo.ExplainBlankCols(MyCWordTableTitleInfo.BlankCols)
            Dim SortCol As Byte = MyCWordTableTitleInfo.SortCol
            Dim SortStyle As String = MyCWordTableTitleInfo.SortStyle

            Dim SortCells As List(Of CCell) = If(SortCol > 0, New List(Of CCell), Nothing)

            ' Only the local parameter is cleared, since it is passed ByVal; the fields it held
            ' were copied above.
            MyCWordTableTitleInfo = Nothing

            '先读取当前工作簿下的指定工作表
            Dim ISheet As ISheet = CNpoiExcelReaderHelper.GetISheet(ExcelPath, Sheetname).Item2

            '读取工作簿下的工作表下的指定自定义定义区域
            Dim name As IName = CNpoiExcelReaderHelper.GetIName(ISheet, AreaName)

            '自定义列与工作表上的列位置偏移
            With ISheet
                Dim ColStartIndex As Integer

                Dim MyCellsValue As New List(Of String)
                Dim MyCells As New List(Of CCell)


                '第一步读取第一个单元格区域
                Dim RowsCount As Integer = 0
                ' GenerateContiguous splits the reference into blocks, and only the first block is
                ' used.
                Dim MyRng = AreaReference.GenerateContiguous(name.RefersToFormula).First
                Dim rowStart As Integer = MyRng.FirstCell.Row
                Dim rowEnd As Integer = MyRng.LastCell.Row

                '处理单元格区域中的隐藏列，揭示哪些列是隐藏列
                Dim MyPredicateRowsIndex As List(Of Integer) = New List(Of Integer)
                Dim ColsPositionAndOffset As Dictionary(Of Integer, Integer) = GetColsPositionAndOffset(MyRng, ISheet)
                If ColsPositionAndOffset.Count = 0 Then
                    Return Nothing
                Else
                    If BlankCols IsNot Nothing Then
                        MyPredicateRowsIndex = GetBlankRowsIndex(MyRng, BlankCols, WordTitleCount, ISheet, ColsPositionAndOffset)
                    Else

                        MyPredicateRowsIndex.Add(-1)
                    End If
                End If

                Dim MyRow As IRow
                Dim MyCell As ICell
                Dim By_CellText As String
                Dim Old_CellText As String
                Dim By_ColIndexOffset As Integer
                Dim curmergeCell As CExcelMergeCell
                Dim rowOffset As Integer
                Dim RowStartTrueIndex As Integer
                ' Keyed by sheet column. It holds the last merge-start cell emitted in that
                ' column, whose spans the following continuation cells copy.
                Dim ColStartIndexAndOffset As New Dictionary(Of Integer, CCell)
                ColStartIndex = ColsPositionAndOffset(1)

                For j = rowStart To rowEnd
                    MyRow = ISheet.GetRow(j)
                    If MyRow Is Nothing Then MyRow = ISheet.CreateRow(j)
                    If Not MyRow.Hidden AndAlso Not MyPredicateRowsIndex.Contains(j) Then
                        RowsCount += 1

                        '利用NPOI获取此单元格的点信息
                        MyCell = MyRow.GetCell(ColStartIndex)
                        If Not MyCell.IsMergedCell Then
                            Old_CellText = FormatCellValue(MyCell)
                        Else
                            Old_CellText = MergeCelllist.Find(Function(x) x.StartPoint.X <= j AndAlso x.EndPoint.X >= j AndAlso x.StartPoint.Y <= ColStartIndex AndAlso x.EndPoint.Y >= ColStartIndex).CellText
                        End If

                        For Each Item As KeyValuePair(Of Byte, Byte) In LieRelationshipDic

                            By_ColIndexOffset = ColsPositionAndOffset(Item.Value)
                            '利用NPOI获取此单元格的点信息
                            MyCell = MyRow.GetCell(By_ColIndexOffset)
                            By_CellText = FormatCellValue(MyCell)

                            ' Subtracting the rows skipped so far gives consecutive numbering. For
                            ' example, rows 5–9 with row 6 hidden give rows 5, 7, 8, 9 the numbers
                            ' 1, 2, 3, 4.
                            Dim cc As New CCell With {.ColIndex = Item.Key, .RowIndex = j - rowStart + 1 - rowOffset, .HorizontalAlignment = MyCell.CellStyle.Alignment}

                            With cc

                                If Not MyCell.IsMergedCell Then

                                    .VMergeCell = False
                                    .VMergeCell = False
                                    .VMergeCount = 1
                                    .CellText = By_CellText
                                    .GridspanCount = 1
                                    .SortCellText = By_CellText
                                    MyCells.Add(cc)

                                Else
                                    .VMergeCell = True
                                    curmergeCell = CType(GetMergeCellOfCell(MyCell, MyPredicateRowsIndex, MergeCelllist), CExcelMergeCell)
                                    If curmergeCell IsNot Nothing Then
                                        .CellText = curmergeCell.CellText
                                        .VMergeStart = True
                                        .VMergeCount = curmergeCell.VMergeCount
                                        .GridspanCount = curmergeCell.GridspanCount

                                        MyCells.Add(cc)
                                        If .ColIndex = SortCol AndAlso .RowIndex > WordTitleCount AndAlso Not rgSortFilter.IsMatch(MyRow.GetCell(ColStartIndex).ToString()) Then SortCells.Add(cc)
                                        If ColStartIndexAndOffset.ContainsKey(By_ColIndexOffset) Then
                                            ColStartIndexAndOffset(By_ColIndexOffset) = cc
                                        Else
                                            ColStartIndexAndOffset.Add(By_ColIndexOffset, cc)
                                        End If

                                    Else
                                        If ColStartIndexAndOffset.ContainsKey(By_ColIndexOffset) Then
                                            '获取对应的合并单元格的起始点所在行的RowTrueIndex
                                            RowStartTrueIndex = RowStartTrueIndex + 1
                                            Dim FirstCC = ColStartIndexAndOffset(By_ColIndexOffset)
                                            .CellText = ""
                                            .VMergeStart = False
                                            .VMergeCount = FirstCC.VMergeCount
                                            .GridspanCount = FirstCC.GridspanCount
                                            .ColIndex = 0
                                            MyCells.Add(cc)
                                        End If

                                    End If

                                End If
                            End With

                        Next

                    Else
                        ' Hidden and blank rows increase the offset, so the rows after them move
                        ' up in the numbering.
                        rowOffset = rowOffset + 1
                    End If
                Next

                Return New CExcelTable With {.RowsCount = RowsCount, .ColsCount = WordTableCols, .CellsValue = MyCells}
            End With

        Catch ex As Exception
            MessageBox.Show(ex.ToString, Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        Finally

        End Try

    End Function

    ''' <summary>
    ''' Lists visible rows after the title rows where every listed column's formatted text matches
    ''' rgBlank. Title rows are never checked, and hidden rows are not listed because the row loops
    ''' skip them anyway.
    ''' </summary>
    Private Shared Function GetBlankRowsIndex(MyRng As AreaReference, BlankCols As List(Of Integer), WordTitleCount As Byte, ISheet As ISheet, ColsPositionAndOffset As Dictionary(Of Integer, Integer)) As List(Of Integer)
        Try

            Dim MyPredicateRowsIndex As List(Of Integer) = New List(Of Integer)
            Dim startRowIndex As Integer = MyRng.FirstCell.Row + WordTitleCount
            Dim EndRowIndex As Integer = MyRng.LastCell.Row

            Dim cell As ICell
            For RowIndex As Integer = startRowIndex To EndRowIndex
                Dim MyRow As IRow = ISheet.GetRow(RowIndex)
                If MyRow Is Nothing Then MyRow = ISheet.CreateRow(RowIndex)
                If Not MyRow.Hidden Then
                    Dim clearbool As Byte = 0
                    For Each item In BlankCols
                        cell = MyRow.GetCell(ColsPositionAndOffset.Item(item))

                        If rgBlank.IsMatch(FormatCellValue(cell)) Then
                            clearbool = clearbool + 1
                        End If
                    Next

                    ' A row is dropped only when all listed columns are blank; one filled column
                    ' keeps it.
                    If clearbool = BlankCols.Count Then
                        MyPredicateRowsIndex.Add(RowIndex)
                    End If
                End If
            Next
            Return MyPredicateRowsIndex
        Catch ex As Exception
            MessageBox.Show(ex.ToString, Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally

        End Try
    End Function
    ''' <summary>
    ''' Maps 1-based kept-row ordinals to sheet rows. For example, rows 10–13 with 11 hidden give
    ''' {1:10, 2:12, 3:13}. With BlankCols, it also drops rows whose listed columns are all unmerged
    ''' and match rgBlank. Unlike GetBlankRowsIndex, this check includes the first rows of the area,
    ''' and merged cells never count as blank.
    ''' </summary>
    Public Shared Function VisibleRowsDic(MyRng As AreaReference, BlankCols As List(Of Integer), ISheet As ISheet, ColsPositionAndOffset As Dictionary(Of Integer, Integer)) As Dictionary(Of Integer, Integer)
        Dim VisibleRows As New Dictionary(Of Integer, Integer)
        Dim Cell As ICell
        Dim rowStartTrueIndex As Integer = MyRng.FirstCell.Row
        Dim rowEndIndex As Integer = MyRng.LastCell.Row
        Dim ClearRowIndex As Integer
        If BlankCols Is Nothing Then
            For i As Integer = rowStartTrueIndex To rowEndIndex
                If Not ISheet.GetRow(i).Hidden Then
                    ClearRowIndex = ClearRowIndex + 1
                    VisibleRows.Add(ClearRowIndex, i)
                End If
            Next
        Else
            For i As Integer = rowStartTrueIndex To rowEndIndex
                Dim clearbool As Byte = 0

                If Not ISheet.GetRow(i).Hidden Then
                    For Each item In BlankCols
                        Cell = ISheet.GetRow(i).GetCell(ColsPositionAndOffset.Item(item))


                        If Not Cell.IsMergedCell AndAlso rgBlank.IsMatch(Cell.ToString()) Then
                            clearbool = clearbool + 1
                        End If
                    Next

                    If Not clearbool = BlankCols.Count Then
                        ClearRowIndex = ClearRowIndex + 1
                        VisibleRows.Add(ClearRowIndex, i)
                    End If
                End If
            Next

        End If

        Return VisibleRows
    End Function

    ''' <summary>
    ''' Numbers the visible columns between the area's first and last referenced cells from 1. For
    ''' example, columns 1–4 with 2 hidden give {1:1, 2:3, 3:4}. An empty result means nothing to
    ''' read, and callers return Nothing.
    ''' </summary>
    Private Shared Function GetColsPositionAndOffset(MyRng As AreaReference, MySheet As ISheet) As Dictionary(Of Integer, Integer)
        Dim WordColOffset As New Dictionary(Of Integer, Integer)
        Dim AllselRefs As CellReference() = MyRng.GetAllReferencedCells
        Dim ColStart As Integer = AllselRefs.First.Col
        Dim EndColIndex As Integer = AllselRefs.Last.Col
        Dim TrueColIndex As Integer
        For I As Integer = ColStart To EndColIndex
            If Not MySheet.IsColumnHidden(I) Then
                TrueColIndex = TrueColIndex + 1
                WordColOffset.Add(TrueColIndex, I)
            End If
        Next
        Return WordColOffset
    End Function

    ''' <summary>
    ''' Rows up to TitleRowindex are kept first. The rows of the sort cells follow, ordered by
    ''' GetSortNumber of their SortCellText, descending when SortStyle is "Desc" in any case.
    ''' Remaining body rows come last in their list order. Every cell of a row moves with it. For
    ''' example, body rows 2, 3, 4 with texts "5", "abc", "2" ascending become rows 3, 4, 2.
    ''' </summary>
    Public Shared Function SortListCol(MySourceList As List(Of CCell), SortCells As List(Of CCell), SortStyle As String, TitleRowindex As Integer) As List(Of CCell)
        Try

            'TitleRowindex是排序列的标题行在合并后的表格中的行号
            'SortCells是将要排序的单元格集合
            Dim Mysortlist As List(Of Integer) = SortCells.Select(Function(c) c.RowIndex).ToList
            Dim returnlist As New List(Of CCell)
            Dim MaxRowindex As Integer
            ' Title cells keep their row numbers; every later row gets the next number above
            ' TitleRowindex.
            returnlist.AddRange(MySourceList.Where(Function(c) c.RowIndex <= TitleRowindex).ToList) '先将标题行和标题行之前的行加入返回集合中
            Dim responselist As List(Of CCell) = MySourceList.Where(Function(c) (Not Mysortlist.Contains(c.RowIndex)) AndAlso c.RowIndex > TitleRowindex).ToList

            ' OrderBy and OrderByDescending are stable, so equal values, including all non-numeric
            ' texts that count as 0, keep their collected order.
            Dim data = If(SortStyle.Equals("Desc", StringComparison.OrdinalIgnoreCase),
            SortCells.OrderByDescending(Function(c) GetSortNumber(c.SortCellText)).ToList,
            SortCells.OrderBy(Function(c) GetSortNumber(c.SortCellText)).ToList)

            MaxRowindex = TitleRowindex '计算表格的最大行索引
            Dim SortCellStartRowIndex As Integer = -1
            Dim SortCellStartList As List(Of Integer) = data.Select(Function(c) c.RowIndex).Distinct.ToList

            For Each nowrow In SortCellStartList
                MaxRowindex = MaxRowindex + 1
                Dim responselistinrow As List(Of CCell) = MySourceList.Where(Function(c) c.RowIndex = nowrow).ToList
                ' The cells are removed from the source list, a change the caller also sees, so
                ' that a later row number already given out does not pick them up again.
                MySourceList.RemoveAll(Function(c) c.RowIndex = nowrow)
                responselistinrow.ForEach(Sub(c) c.RowIndex = MaxRowindex)
                returnlist.AddRange(responselistinrow)
            Next
            SortCellStartRowIndex = -1
            ' Leftover rows get a new number whenever consecutive cells differ in RowIndex, so
            ' each row's cells must sit together in the list.
            For Each item As CCell In responselist
                With item
                    If Not SortCellStartRowIndex = .RowIndex Then
                        SortCellStartRowIndex = .RowIndex
                        MaxRowindex = MaxRowindex + 1
                    End If
                    .RowIndex = MaxRowindex
                End With

                returnlist.Add(item)
            Next
            Return returnlist
        Catch ex As Exception
            MessageBox.Show(ex.ToString, Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally

        End Try
    End Function

#Region "获取用于排序的安特尔单元格中数值类型"
    ''' <summary>
    ''' Numeric text parses to its value, e.g. "12.5" gives 12.5; any other text, including empty,
    ''' sorts as 0.
    ''' </summary>
    Private Shared Function GetSortNumber(ByVal value As Object) As Decimal
        If IsNumeric(value) = True Then
            Return Decimal.Parse(value)
        Else
            Return Decimal.Parse(0)
        End If
    End Function

#End Region
#End Region


End Class
