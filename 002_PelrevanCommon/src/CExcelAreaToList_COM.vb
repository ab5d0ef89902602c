' Converts a rectangular area of an Excel worksheet, read through COM interop, into a flat list of
' CCell records for a target table grid, including row and column spans for merged cells. Both
' public functions take the same path. They map the area's visible columns to consecutive grid
' columns and may collect rows to drop because their marked columns are all blank. They then walk
' each kept row and each mapped column, resolving every merge area once through GetExcelCellInfo
' and caching it by address. Sort-column cells are gathered on the way and handed, with the full
' list, to CExcelAreaToList_NPOI.SortListCol. Exceptions are shown in a message box and turned
' into Nothing results.
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel
Imports System.Drawing
Imports System.Text.RegularExpressions
Imports System.Windows.Forms

Public Class CExcelAreaToList_COM
    ''' <summary>
    ''' Matches row-label text of the form 第&lt;digits&gt;-&lt;digits&gt;行. Rows whose first mapped
    ''' cell matches are kept in the output but left out of the sort keys. The instance is shared
    ''' and built once for every call.
    ''' </summary>
    Private Shared YiZhiBiaoGeShiHangS_Regex As New Regex("第(\d+)-(\d+)行")

    ''' <summary>
    ''' Standard conversion. The tuple's second item is filled only when the area has no more kept
    ''' rows than title rows. An exception yields (Nothing, Nothing), and an area with no visible
    ''' columns returns Nothing, so callers must check both items. Zidingyi_LieRelationshipDic maps
    ''' target column to visible-column ordinal, and Zidingyi_WordTableCols is used only when that
    ''' map is given.
    ''' </summary>
    Public Shared Function ExcelAreaToList_Com(WorkSheet As Worksheet, MyCWordTableTitleInfo As CWordTableTitleInfo, WordTitleCount As Byte, Optional Zidingyi_WordTableCols As Byte = 0, Optional Zidingyi_LieRelationshipDic As Dictionary(Of Integer, Integer) = Nothing) As (tami As CExcelTable, wmainexception As CUpdateErrorResult)
        Try
            ' AreaName is handed to Worksheet.Range as an address or name, so an invalid value
            ' throws and ends up in the Catch below.
            Dim MyExcelRange As Microsoft.Office.Interop.Excel.Range = WorkSheet.Range(MyCWordTableTitleInfo.AreaName)
            '定位空白列
            Dim LeftBlanks As List(Of Integer) = CWordTableTitleInfo.ExplainBlankCols(MyCWordTableTitleInfo.BlankCols)
            '排序列
            Dim SortCol As Byte = MyCWordTableTitleInfo.SortCol
            '排序方式
            Dim SortStyle As String = MyCWordTableTitleInfo.SortStyle


            'Word中的列号，从哪一个开始
            Dim WordGridSpan_Start As Integer
            'Word中的列号，到哪一个为止
            Dim WordGridSpan_End As Integer

            '表格有效行数
            Dim ZongGongKeShiHangShu As Integer = 0
            '保存表格所有单元格
            Dim DestXMLTable_CellsValue As New List(Of CCell)
            '保存合并单元格内容
            Dim MergeCellsDic As New Dictionary(Of String, CExcelMergeCell)
            '对列排序的时候，需要用到的单元格
            Dim XuyaoPaixuLieCol_Cell As List(Of CCell) = If(SortCol > 0, New List(Of CCell), Nothing)

            '获取标题所在行，需要剔除的行
            Dim NeedRemoveRowsIndex As New List(Of Integer)

            '把Excel区域的列，转换为Word表格的列
            Dim ExcelColumnToWordGrid_Dic As Dictionary(Of Integer, Integer) = ExcelEveryVisibleColumnToWord(MyExcelRange)
            ' With every column of the area hidden there is nothing to map, and
            ' ExcelColumnToWordGrid_Dic(1) below would throw.
            If ExcelColumnToWordGrid_Dic.Count = 0 Then
                Return Nothing
            End If

            '自定义为空表示不自定义，反之自定义
            If LeftBlanks IsNot Nothing Then
                ' The returned list holds sheet row numbers, not area-relative ones, which is why
                ' the row loop compares against ForX + SX_Offset.
                NeedRemoveRowsIndex = NeedRemoveRowsIndex_Zidingyi(MyExcelRange, LeftBlanks, WordTitleCount)
            Else
                ' -1 is a sentinel that means no removal list. GetExcelCellInfo tests for it to
                ' choose its fast path and to skip the per-row removal check, and it can never
                ' equal a real sheet row.
                NeedRemoveRowsIndex.Add(-1)
            End If

            Dim LieRelationshipDic As New Dictionary(Of Integer, Integer)
            If Zidingyi_LieRelationshipDic Is Nothing Then
                LieRelationshipDic = ExcelColumnToWordGrid_Dic
                ' Without a custom map, each visible ordinal maps to itself. The start column is
                ' the first visible column's area-relative index, and the width is the number of
                ' visible columns. For example, area C:F with D hidden gives {1:1, 2:3, 3:4}, a
                ' start of 1 and 3 columns.
                WordGridSpan_Start = ExcelColumnToWordGrid_Dic(1)
                WordGridSpan_End = ExcelColumnToWordGrid_Dic.Count
            Else
                For Each kvp As KeyValuePair(Of Integer, Integer) In Zidingyi_LieRelationshipDic
                    ' Custom keys are target columns, and values are visible ordinals translated
                    ' to area-relative columns. A value beyond the visible count throws
                    ' KeyNotFoundException, which the outer Catch reports.
                    LieRelationshipDic.Add(kvp.Key, ExcelColumnToWordGrid_Dic(kvp.Value))
                Next
                ' The smallest custom key is used as a visible ordinal to find the column whose
                ' text labels each row.
                WordGridSpan_Start = ExcelColumnToWordGrid_Dic(Zidingyi_LieRelationshipDic.Keys.Min())
                WordGridSpan_End = Zidingyi_WordTableCols
            End If

            '循环区域的每行
            Dim CellRowsCount As Integer = MyExcelRange.Rows.Count
            ' Turns the area-relative row ForX into a sheet row. For an area starting at row 5,
            ' ForX 1 is sheet row 5.
            Dim SX_Offset As Integer = MyExcelRange.Cells(1, 1).Row - 1

            ' DX restarts at 0 for each row. It counts the cells that occupy their own position in
            ' the target row and becomes WordCoIndex.
            For ForX = 1 To CellRowsCount
                Dim DX As Integer = 0
                ' Hidden rows and removed rows are skipped entirely. RowIndex therefore uses the
                ' running kept-row count, so output rows stay consecutive from 1 even when the
                ' sheet has gaps.
                If MyExcelRange.Cells(ForX, 1).EntireRow.Hidden = False AndAlso NeedRemoveRowsIndex.Contains(ForX + SX_Offset) = False Then
                    '如果当前行没有被隐藏，表格行数加1
                    ZongGongKeShiHangShu += 1

                    '获取当前行单元格
                    Dim XC_Cell As Microsoft.Office.Interop.Excel.Range = MyExcelRange.Cells(ForX, WordGridSpan_Start)

                    '当前行，是否在标题行范围里，获取标题信息
                    Dim CurrentRowCellText As String
                    ' For a merged cell only the top-left cell carries text, so the label is read
                    ' from the merge area's first cell.
                    If XC_Cell.MergeCells = False Then
                        CurrentRowCellText = XC_Cell.Text
                    Else
                        CurrentRowCellText = XC_Cell.MergeArea.Cells(1).Text
                    End If


                    '循环Word的列号
                    For Each KVP As KeyValuePair(Of Integer, Integer) In LieRelationshipDic

                        ' Assigned here but not read later in this function.
                        Dim GridSpan_Start As Byte = 0

                        '获取当前Word单元格
                        Dim MyCMergeCell As Microsoft.Office.Interop.Excel.Range = MyExcelRange.Cells(ForX, KVP.Value)
                        '处理文本，目的把Excel中的单元格的文本，当做数字处理，否则对齐不一致。
                        Dim MyCellText As String = If(IsNumeric(MyCMergeCell.Text), Trim(MyCMergeCell.Text), RTrim(MyCMergeCell.Text))


                        ' Alignment and underline are copied from the Excel cell as the interop
                        ' returns them, without conversion.
                        Dim CurrentCCell As New CCell With {
                            .ColIndex = KVP.Key,
                            .RowIndex = ZongGongKeShiHangShu,
                            .HorizontalAlignment = MyCMergeCell.HorizontalAlignment,
                            .UnderLine = MyCMergeCell.Font.Underline
                        }

                        ' Three outcomes follow: a plain cell, a continuation of a merge area
                        ' already seen, or the first cell reached in a new merge area.
                        With CurrentCCell
                            '如果当前单元格没有合并，目的是不合并的不处理
                            If MyCMergeCell.MergeCells = False Then
                                ' Plain cells always take their own target position, so DX
                                ' advances.
                                DX += 1
                                .VMergeCell = False
                                .VMergeCount = 1
                                .GridspanCount = 1
                                .VMergeStart = False
                                .CellText = MyCellText
                                .SortCellText = .CellText
                                .XmlShowCell = True
                            Else
                                '处理Excel表格单元格有合并的情况
                                If MergeCellsDic.ContainsKey(MyCMergeCell.MergeArea.Address) Then
                                    '******************************************************
                                    '如果当前单元格在Dic中已经包含了，证明已经处理过
                                    '******************************************************
                                    Dim cexcelmergecell As CExcelMergeCell = MergeCellsDic(MyCMergeCell.MergeArea.Address)
                                    '如果Excel当前单元格合并列在Dic中已经包含，表示已经处理
                                    .VMergeCell = True
                                    ' A continuation cell inherits the spans so the target layout
                                    ' can see the whole merge. Its text is blanked, but
                                    ' SortCellText keeps the merged text so sorting still sees a
                                    ' value on every row.
                                    .VMergeStart = False
                                    .VMergeCount = cexcelmergecell.VMergeCount
                                    .GridspanCount = cexcelmergecell.GridspanCount
                                    '设置为空
                                    .CellText = String.Empty
                                    .SortCellText = cexcelmergecell.CellText
                                    ' StartPoint stores the row in X and the column in Y, so this
                                    ' tests whether the cell lies in the merge area's first
                                    ' column. Only that column advances DX. For B2:C5, cells B3
                                    ' and C3 both get the same WordCoIndex.
                                    If MyCMergeCell.Column = cexcelmergecell.StartPoint.Y Then
                                        '如果Excel中合并单元格的第一列，作为Word的第一列， 需要显示出来。
                                        '例如：Excel合并单元格是在第二列第B2:C5,在Word里对应第一列第J2:J5
                                        '为了保证J2显示，需要把.XmlShowCell设置为True
                                        .XmlShowCell = True
                                        DX += 1
                                    End If
                                Else
                                    '************************************************************
                                    '处理Excel竖向合并单元格第一个单元格，也是合并区域左上角单元格
                                    '************************************************************
                                    Dim cexcelmergecell As CExcelMergeCell = GetExcelCellInfo(MyCMergeCell, NeedRemoveRowsIndex)
                                    ' Keyed by the merge area's address, so each later cell of the
                                    ' same area, whether in this row or a later one, takes the
                                    ' continuation branch.
                                    MergeCellsDic.Add(MyCMergeCell.MergeArea.Address, cexcelmergecell)
                                    .CellText = cexcelmergecell.CellText
                                    .SortCellText = .CellText
                                    ' Hidden rows, removed rows and hidden columns are excluded
                                    ' from the counts. For example, A2:A4 with rows 3 and 4 hidden
                                    ' counts 1×1 and is treated as an ordinary cell.
                                    Dim VerticalHorizontalMergeValue As Integer = cexcelmergecell.VMergeCount * cexcelmergecell.GridspanCount
                                    If VerticalHorizontalMergeValue = 1 Then
                                        '如果合并单元格的行数量与跨列，他们相乘后=1证明没有合并
                                        .VMergeCell = False
                                        .VMergeStart = False
                                        .VMergeCount = 1
                                        .GridspanCount = 1
                                        .XmlShowCell = True
                                    Else
                                        '合并单元格的行数量与跨列，他们相乘后>1有两种情况，横向合并和竖向合并
                                        .VMergeCell = True
                                        ' Marks the top-left cell as the start of the span.
                                        ' Continuation cells carry VMergeStart False with the same
                                        ' counts.
                                        .VMergeStart = True
                                        .VMergeCount = cexcelmergecell.VMergeCount
                                        .GridspanCount = cexcelmergecell.GridspanCount
                                        .XmlShowCell = True
                                    End If
                                    ' The first cell reached in a merge area always occupies a
                                    ' target position, whatever its span.
                                    DX += 1
                                End If
                            End If
                            ' Set only after the branch, so WordCoIndex reflects the positions
                            ' consumed so far in this row, this cell included.
                            .WordCoIndex = DX

                            ' Every mapped cell of a kept row is added, continuation cells
                            ' included, so the list stays rectangular by row and column.
                            DestXMLTable_CellsValue.Add(CurrentCCell)

                            '对Excel对应Word列排序列进行判断，如果找到添加到排序列
                            If SortCol > 0 AndAlso .ColIndex = SortCol AndAlso ForX > WordTitleCount AndAlso YiZhiBiaoGeShiHangS_Regex.IsMatch(CurrentRowCellText) = False Then
                                ' The same CCell instance is stored in both lists, which lets the
                                ' sorter use these key cells to locate their rows in the full
                                ' list.
                                XuyaoPaixuLieCol_Cell.Add(CurrentCCell)
                            End If
                        End With
                    Next
                End If
            Next
            '对行数进行判断，才用一个简单的方式就是，看行数是否大于标题行数
            If ZongGongKeShiHangShu > WordTitleCount Then
                '进行排序
                '第一种情况是Excel对应列有排序键需要进行排序
                '第二种情况默认按Word标题行的排序键进行排序。
                If SortCol > 0 Then
                    ' The sorter is given the complete cell list, the key cells gathered above,
                    ' the sort style text and the title count, and its result replaces the list.
                    DestXMLTable_CellsValue = CExcelAreaToList_NPOI.SortListCol(DestXMLTable_CellsValue, XuyaoPaixuLieCol_Cell, SortStyle, WordTitleCount)
                End If

                ' ColsCount is the number of visible columns, or Zidingyi_WordTableCols when a
                ' custom map was given.
                Return (New CExcelTable() With {
                    .RowsCount = ZongGongKeShiHangShu,
                    .ColsCount = WordGridSpan_End,
                    .CellsValue = DestXMLTable_CellsValue
                     }, Nothing)
            Else
                '如果最大有效行数小于标题行数的话定义一个错误
                Dim MyCUpdateErrorResult As New CUpdateErrorResult(2, MyCWordTableTitleInfo.ErrorStr, 0, True)
                ' Error code 2 with the title info's ErrorStr. The table slot is Nothing, which
                ' tells the caller that the area held only title rows.
                Return (Nothing, MyCUpdateErrorResult)
            End If
        Catch ex As Exception
            ' The message box blocks the calling thread until it is closed, which matters when
            ' this runs as part of a batch.
            MessageBox.Show(ex.ToString, "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return (Nothing, Nothing)
        End Try
    End Function

    ''' <summary>
    ''' 自定义转换，作用是文档中已经存在的表格自定义转换，如果是标准表格转换不需要。
    ''' </summary>
    ''' <param name="WorkSheet"></param>
    ''' <param name="MyCWordTableTitleInfo"></param>
    ''' <param name="WordTitleCount"></param>
    ''' <param name="WordTableCols"></param>
    ''' <param name="LieRelationshipDic"></param>
    ''' <returns></returns>
    Public Shared Function ExcelAreaToList_ZiDingyi(ByVal WorkSheet As Worksheet, ByVal MyCWordTableTitleInfo As CWordTableTitleInfo, ByVal WordTitleCount As Byte, ByVal WordTableCols As Byte, ByVal LieRelationshipDic As Dictionary(Of Integer, Integer)) As CExcelTable
        ' Unlike ExcelAreaToList_Com, there is no minimum-row check, and the result is never
        ' paired with an error object. On any exception the result is Nothing.
        Try
            Dim MyExcelRange As Microsoft.Office.Interop.Excel.Range = WorkSheet.Range(MyCWordTableTitleInfo.AreaName)
            '定位空白列
            Dim BlankCheLiangCaiJi As List(Of Integer) = CWordTableTitleInfo.ExplainBlankCols(MyCWordTableTitleInfo.BlankCols)
            '把表格列名称，转换为Word中表格的列号
            Dim ExcelColumnToWordGrid_Dic As Dictionary(Of Integer, Integer) = ExcelEveryVisibleColumnToWord(MyExcelRange)
            '排序列
            Dim SortCol As Byte = MyCWordTableTitleInfo.SortCol
            '排序方式
            Dim SortStyle As String = MyCWordTableTitleInfo.SortStyle

            '被隐藏或剔除的行数
            Dim ExcelAreaStartCol As Integer
            '区域总行数
            Dim MyToTalTableRows As Integer
            ' Holds every mapped cell of each kept row, in row-then-column order, until sorting.
            Dim DestXMLTable_CellsValue As New List(Of CCell)
            MyToTalTableRows = MyExcelRange.Rows.Count
            '保存合并单元格内容
            Dim MergeCellsDic As New Dictionary(Of String, CExcelMergeCell)
            '对列排序的时候，需要用到的单元格
            Dim XuyaoPaixuLieCol_Cell As List(Of CCell) = If(SortCol > 0, New List(Of CCell), Nothing)
            '获取标题所在行，需要剔除的行
            Dim NeedRemoveRowsIndex As New List(Of Integer)
            If BlankCheLiangCaiJi IsNot Nothing Then
                ' As in ExcelAreaToList_Com, removal rows are sheet row numbers and -1 is the
                ' no-removal sentinel.
                NeedRemoveRowsIndex = NeedRemoveRowsIndex_Zidingyi(MyExcelRange, BlankCheLiangCaiJi, WordTitleCount)
            Else
                NeedRemoveRowsIndex.Add(-1)
            End If
            ' Converts ForX to a sheet row so it can be compared with the removal list.
            Dim SX_Offset As Integer = MyExcelRange.Cells(1, 1).Row - 1
            ' ExcelAreaStartCol counts the hidden or removed rows seen so far. RowIndex below
            ' subtracts it to keep output rows consecutive.
            For ForX = 1 To MyToTalTableRows


                ' Cells are reached by offsetting from column 1 of the row, so a map value n lands
                ' on area column n.
                Dim ActiveCell As Microsoft.Office.Interop.Excel.Range = MyExcelRange.Cells(ForX, 1)
                Dim ExcelColumnIndex As Integer
                '排除隐藏行
                If ActiveCell.EntireRow.Hidden = False AndAlso NeedRemoveRowsIndex.Contains(ForX + SX_Offset) = False Then
                    ' The label text comes from the first visible column of the area, independent
                    ' of the custom map.
                    Dim mergeCell As Microsoft.Office.Interop.Excel.Range = ActiveCell.Offset(0, ExcelColumnToWordGrid_Dic(1) - 1)
                    Dim CurrentRowCellText As String
                    If mergeCell.MergeCells = False Then
                        CurrentRowCellText = mergeCell.Text
                    Else
                        CurrentRowCellText = mergeCell.MergeArea.Cells(1).Text
                    End If
                    ' Keys are target columns and values are visible ordinals, translated through
                    ' ExcelColumnToWordGrid_Dic.
                    For Each kv As KeyValuePair(Of Integer, Integer) In LieRelationshipDic
                        ExcelColumnIndex = kv.Value
                        ' An ordinal beyond the visible column count throws KeyNotFoundException,
                        ' which the outer Catch reports.
                        Dim mergecell2 As Microsoft.Office.Interop.Excel.Range = ActiveCell.Offset(0, ExcelColumnToWordGrid_Dic(ExcelColumnIndex) - 1)
                        ' For example, with row 2 hidden, ForX 3 gives RowIndex 2, because one row
                        ' has been skipped by then.
                        Dim cCell As New CCell With {
                        .ColIndex = kv.Key,
                        .RowIndex = ForX - ExcelAreaStartCol
                    }
                        ' Plain cells here are trimmed on both sides and do not set VMergeCell,
                        ' WordCoIndex or XmlShowCell.
                        With cCell
                            '如果当前单元格没有合并，目的是不合并的不处理
                            If mergecell2.MergeCells = False Then
                                ' VMergeCell is left at its CCell default for plain cells.
                                .VMergeStart = False
                                .VMergeCount = 1
                                .GridspanCount = 1
                                .CellText = Trim(mergecell2.Text)
                                .SortCellText = .CellText
                            Else
                                If MergeCellsDic.ContainsKey(mergecell2.MergeArea.Address) Then
                                    '如果Excel当前单元格合并列在Dic中已经包含，表示已经处理
                                    .VMergeCell = True
                                    .VMergeStart = False
                                    ' Continuation cells get zero spans and ColIndex 0. Because
                                    ' SortCol must be above 0, they can never join the sort keys,
                                    ' while SortCellText still carries the merged text.
                                    .VMergeCount = 0
                                    .GridspanCount = 0
                                    .CellText = String.Empty
                                    .SortCellText = MergeCellsDic(mergecell2.MergeArea.Address).CellText
                                    ' ColIndex 0 marks the cell as covered by an earlier merge
                                    ' start in the returned list.
                                    .ColIndex = 0
                                Else
                                    '处理Excel竖向合并单元格第一个单元格，也是合并区域左上角单元格
                                    Dim ExcelMergeCellInfo As CExcelMergeCell = GetExcelCellInfo(mergecell2, NeedRemoveRowsIndex)

                                    ' Cached by address so every other cell of this area in later
                                    ' rows or columns takes the continuation branch.
                                    MergeCellsDic.Add(mergecell2.MergeArea.Address, ExcelMergeCellInfo)
                                    .CellText = ExcelMergeCellInfo.CellText
                                    .SortCellText = .CellText
                                    ' A merge area reduced to one visible cell by hidden or
                                    ' removed rows and columns is emitted as a plain cell.
                                    If ExcelMergeCellInfo.VMergeCount = 1 AndAlso ExcelMergeCellInfo.GridspanCount = 1 Then
                                        .VMergeStart = False
                                        .VMergeCount = 1
                                        .GridspanCount = 1
                                    Else
                                        .VMergeCell = True
                                        .VMergeStart = True
                                        .VMergeCount = ExcelMergeCellInfo.VMergeCount
                                        .GridspanCount = ExcelMergeCellInfo.GridspanCount

                                    End If
                                End If
                            End If
                            ' Continuation cells are added too, so each kept row holds one entry
                            ' per mapped column.
                            DestXMLTable_CellsValue.Add(cCell)

                            '对列进行排序，默认使用的是Word内容排序的，如果Excel对应Word排序列有排序键需要进行排序
                            If SortCol > 0 AndAlso .ColIndex = SortCol AndAlso ForX > WordTitleCount AndAlso YiZhiBiaoGeShiHangS_Regex.IsMatch(CurrentRowCellText) = False Then
                                XuyaoPaixuLieCol_Cell.Add(cCell)
                            End If
                        End With
                    Next
                Else
                    '禁用行加1
                    ExcelAreaStartCol += 1
                End If
            Next
            ' There is no title-row check here, so sorting runs even when the area holds only
            ' title rows.
            If SortCol > 0 Then
                DestXMLTable_CellsValue = CExcelAreaToList_NPOI.SortListCol(DestXMLTable_CellsValue, XuyaoPaixuLieCol_Cell, SortStyle, WordTitleCount)
            End If
            ' IO and access errors from this write are swallowed, so they never affect the
            ' returned table.
            Try
                System.IO.File.WriteAllText("D:\Json.txt", Newtonsoft.Json.JsonConvert.SerializeObject(DestXMLTable_CellsValue))
            Catch ioEx As System.IO.IOException
            Catch accessEx As UnauthorizedAccessException
            End Try
            ' RowsCount equals the number of kept rows, which matches the largest RowIndex
            ' assigned.
            Dim ReturnCExcelTable As CExcelTable = New CExcelTable() With {
                     .RowsCount = MyToTalTableRows - ExcelAreaStartCol,
                     .ColsCount = WordTableCols,
                     .CellsValue = DestXMLTable_CellsValue
                     }
            Return ReturnCExcelTable
        Catch ex As Exception
            ' Any failure after the message box returns Nothing, and no partial table is given
            ' back.
            MessageBox.Show(ex.ToString, "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' 获取单元格信息
    ''' </summary>
    ''' <param name="ActiveCell"></param>
    ''' <returns> </returns>
    Private Shared Function GetExcelCellInfo(ActiveCell As Object, RemoveRowsIndex As List(Of Integer)) As CExcelMergeCell
        'Excel中单元格Gridspan数量
        Dim GridspanCount As Byte
        '判断单元格的行数量，合并行数
        Dim VMergeCount As Byte
        ' From here on, any error moves to the next statement instead of throwing, so every
        ' property read below can silently leave a value unset.
        On Error Resume Next '忽略错误, 这种错误的时候，是一行或这一列不支持[Columns,Row].Hidden

        '可见区域只有一块，并且没有需要剔除的行时，直接使用合并区域
        If CType(ActiveCell, Microsoft.Office.Interop.Excel.Range).SpecialCells(XlCellType.xlCellTypeVisible).Areas.Count = 1 AndAlso RemoveRowsIndex.Contains(-1) Then
            ' If the If condition itself raised an error, Resume Next still enters this block.
            ' This check sends control to the counting fallback in that case.
            If Err.Number > 0 Then
                GoTo TS
            End If
            ' Fast path: with no removal list, the full merge area's row and column counts are
            ' used as they stand, and the text is right-trimmed only.
            Dim Ss As Microsoft.Office.Interop.Excel.Range = CType(ActiveCell, Microsoft.Office.Interop.Excel.Range).MergeArea
            Return New CExcelMergeCell With {
                .CellText = RTrim(Ss.Cells(1).Text),
                .VMergeCount = Ss.Rows.Count,
                .GridspanCount = Ss.Columns.Count,
                .StartPoint = New System.Drawing.Point(Ss.Cells(1).Row, Ss.Cells(1).Column)
                 }
        End If


' Fallback: counts only the visible, non-removed rows and the visible columns of the merge area.
TS:
        Err.Clear()

        ' For an unmerged cell, MergeArea is the cell itself, so both counts come out as 1 when it
        ' is visible.
        Dim cc As Microsoft.Office.Interop.Excel.Range = CType(ActiveCell, Microsoft.Office.Interop.Excel.Range).MergeArea

        '以下代码是获取当前单元格的有效区域行数。
        '获取结果不一定准确，主要原因跟隐藏行有关
        '以下代码的解决方案是：寻找合并区域，如果合并区域大于行数
        '就通过隐藏的方式
        '获取合并单元格的行数
        For Each Cc_Row As Microsoft.Office.Interop.Excel.Range In cc.Columns(1).Cells
            ' For example, B2:C5 with row 4 hidden and sheet row 3 in the removal list counts rows
            ' 2 and 5, giving VMergeCount 2.
            If Cc_Row.EntireRow.Hidden = False Then
                If RemoveRowsIndex.Contains(-1) Then
                    VMergeCount += 1
                Else
                    ' Removal entries are sheet row numbers, so they are compared with Cc_Row.Row
                    ' directly.
                    If RemoveRowsIndex.Contains(Cc_Row.Row) = False Then
                        VMergeCount += 1
                    End If
                End If
            End If
        Next

        ' Column spans ignore the removal list and drop only hidden columns. For B2:C5 with column
        ' C hidden the result is 1.
        For Each c_Column As Microsoft.Office.Interop.Excel.Range In cc.Rows(1).Cells
            If c_Column.EntireColumn.Hidden = False Then
                GridspanCount += 1
            End If
        Next
        ' Text is trimmed on both sides here, unlike the right-trim of the fast path. StartPoint
        ' holds the row in X and the column in Y.
        Dim emc As New CExcelMergeCell With {
                .CellText = Trim(cc.Cells(1).Text),
                .VMergeCount = VMergeCount,
                .GridspanCount = GridspanCount,
                .StartPoint = New System.Drawing.Point(cc.Cells(1).Row, cc.Cells(1).Column)
            }
        Return emc
    End Function

    ''' <summary>
    ''' 解释表格中标识了哪些行是无效行，需要删除。
    ''' </summary>
    ''' <param name="ExcelArea">Excel区域</param>
    ''' <param name="ZiDingyi_BlankColumnNames">Excel 列号名称</param>
    ''' <returns>返回需要删除的行</returns>
    Private Shared Function NeedRemoveRowsIndex_Zidingyi(ExcelArea As Object, ZiDingyi_BlankColumnNames As List(Of Integer), WordTitleCount As Byte) As List(Of Integer)
        ' Returns the sheet row numbers of the visible rows to drop, or Nothing after showing an
        ' exception.
        Try
            ' Moves the area down past the title rows and shrinks it by the same count, so title
            ' rows can never be marked for removal.
            If WordTitleCount > 0 Then
                ExcelArea = CType(ExcelArea, Microsoft.Office.Interop.Excel.Range).Offset(WordTitleCount).Resize(CType(ExcelArea, Microsoft.Office.Interop.Excel.Range).Rows.Count - WordTitleCount)
            End If
            Dim NeedRemoveRowsIndex As New List(Of Integer)
            ' Built on the shifted area, whose columns are the same, so blank-column entries are
            ' visible ordinals as elsewhere.
            Dim ExcelColumnToWordGrid_Dic As Dictionary(Of Integer, Integer) = ExcelEveryVisibleColumnToWord(ExcelArea)
            For Each MyCellRange As Range In CType(ExcelArea, Microsoft.Office.Interop.Excel.Range).Columns(1).Cells
                If MyCellRange.EntireRow.Hidden = False Then
                    Dim HasZiDingyiBlank As Byte = 0
                    For Each ZiDingyi_BlankColumnName As Integer In ZiDingyi_BlankColumnNames
                        ' An ordinal beyond the visible column count throws, and the error is
                        ' reported by the Catch.
                        Dim MyExcelCellRange As Microsoft.Office.Interop.Excel.Range = MyCellRange.Offset(0, ExcelColumnToWordGrid_Dic(ZiDingyi_BlankColumnName) - 1)
                        ' RegexHelper.Blank_Regex decides what counts as blank, tested against the
                        ' displayed text.
                        If RegexHelper.Blank_Regex.IsMatch(MyExcelCellRange.Text) Then
                            HasZiDingyiBlank += 1
                        End If
                    Next
                    ' A row is removed only when every listed column is blank. For columns [2, 3]
                    ' with both blank on sheet row 7, row 7 is added. An empty list matches 0 = 0,
                    ' so every visible row is added.
                    If HasZiDingyiBlank = ZiDingyi_BlankColumnNames.Count Then
                        ' Row holds the sheet row number, which is the form the callers and
                        ' GetExcelCellInfo compare against.
                        NeedRemoveRowsIndex.Add(MyCellRange.Row)
                    End If
                End If
            Next
            Return NeedRemoveRowsIndex
        Catch ex As Exception
            MessageBox.Show(ex.ToString, "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' 获取Excel所有可见列
    ''' </summary>
    ''' <param name="ExcelArea"></param>
    ''' <returns></returns>
    Private Shared Function ExcelEveryVisibleColumnToWord(ExcelArea As Object) As Dictionary(Of Integer, Integer)
        ' Keys are consecutive visible ordinals from 1. Values are 1-based column positions inside
        ' the area.
        Dim ExcelColumnToWordGrid_Dic As New Dictionary(Of Integer, Integer)
        Dim XH_Column As Integer
        ' Subtracting this offset makes values area-relative. For an area starting at column C,
        ' the offset is 2, so column E maps to 3.
        Dim sx_Offset As Integer = CType(ExcelArea, Microsoft.Office.Interop.Excel.Range).Cells(1).Column - 1

        ' Only the first row is scanned, because column hiding applies to the whole column.
        For Each MyCellRange As Microsoft.Office.Interop.Excel.Range In CType(ExcelArea, Microsoft.Office.Interop.Excel.Range).Rows(1).Cells
            With MyCellRange
                If .EntireColumn.Hidden = False Then
                    XH_Column += 1
                    '获取第一行所有可见列 
                    ExcelColumnToWordGrid_Dic.Add(XH_Column, .Column - sx_Offset)

                End If
            End With
        Next


        ' Returns an empty dictionary when every column of the area is hidden.
        Return ExcelColumnToWordGrid_Dic
    End Function

    ''' <summary>
    ''' Non-numeric input gives 0. Numeric input is parsed with Decimal.Parse after the IsNumeric
    ''' test.
    ''' </summary>
    Private Shared Function GetDecimalValue(AreaRange As Object) As Decimal
        Dim ZyItem As Decimal
        Dim IsNumericText As Boolean
        IsNumericText = IsNumeric(AreaRange)
        If IsNumericText Then
            ZyItem = Decimal.Parse(AreaRange)
        Else
            ZyItem = 0
        End If
        Return ZyItem
    End Function

    ''' <summary>
    ''' Orders cells by the text form of RowIndex using String.Compare, not by its numeric value.
    ''' </summary>
    Public Class SortCellColumn
        Implements IComparer(Of CCell)
        Public Function Compare(ByVal x As CCell, ByVal y As CCell) As Integer Implements IComparer(Of CCell).Compare
            Return String.Compare(CStr(x.RowIndex), CStr(y.RowIndex))
        End Function
    End Class
End Class
