' Restructures Word tables through COM: it splits merged cells back into a regular grid and
' restores column widths, adds or removes rows and columns, pastes the visible Excel selection
' into a table at the cursor cell, and runs checks over a document's tables. Many methods work
' through the application's shared Selection: they select a cell and then act on the Selection, so
' each step depends on the select before it and moves the user's selection. ReadColWidth records
' per-column widths before splitting so that both UnMeger overloads can reapply them column by
' column afterwards. Several methods catch any exception and show it in a message box instead of
' rethrowing.
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Word
Imports System.IO
Imports System.Text
Imports Pelrevan.Common

Partial Public Class CWordTableUtils
    ''' <summary>
    ''' 将合并单元格的表格拆分改成普通的表格,并设置宽度均匀（会将原来的合并单元格拆分，不只是纵向合并，横向合并也会被拆分）
    ''' </summary>
    Public Shared Sub UnMegerWordTableCell_COM(WordTable As Table, Optional UpdateTitle As Boolean = False)
        ' Any COM error inside ends in the message box, and the caller gets no signal that the
        ' table was left part-way processed.
        Try
            Dim TitleRowCount As Integer = CToolUtils.BackTableTitleRowsCount(WordTable) '标题行数
            '选择要开始拆分的行
            Dim RowStart As Integer = If(UpdateTitle, 1, TitleRowCount)
            With WordTable
                .AutoFitBehavior(WdAutoFitBehavior.wdAutoFitFixed)
                .AllowAutoFit = False
                .PreferredWidthType = 3 '以磅为设置单位
                ' A table with no merged cells has exactly rows × columns cells. For example, a
                ' 4×3 table with 12 cells returns here, changed only by the fit settings above.
                If .Range.Cells.Count = .Rows.Count * .Columns.Count Then Return
                ' ColStart is a Byte, so this code expects at most 255 columns; a wider table
                ' overflows here and ends in the Catch.
                Dim ColStart As Byte = .Columns.Count
                ' Cell.Next walks left to right and then down row by row, and it yields Nothing
                ' after the last cell, which ends the loop.
                Dim aCell As Cell = .Cell(RowStart, 1)
                While aCell IsNot Nothing
                    With aCell
                        ' The cell is selected because the end row and end column of a merged cell
                        ' are read from Selection.Information, not from the Cell object.
                        .Select()
                        Dim aCR As Integer = .RowIndex
                        Dim aCC As Byte = .ColumnIndex
                        With WordAddin.AppGlobals.WordApp.Selection
                            Dim EndRow As Integer = .Information(WdInformation.wdEndOfRangeRowNumber)
                            Dim EndCol As Byte = .Information(WdInformation.wdEndOfRangeColumnNumber)
                            ' A selection ending on another row or column means the cell spans
                            ' several. A cell at row 3, column 2 reaching row 5, column 2 is split
                            ' into 3 rows by 1 column, and True merges before splitting.
                            If aCR <> EndRow Or aCC <> EndCol Then
                                .Cells.Split(EndRow - aCR + 1, EndCol - aCC + 1, True)
                            End If
                        End With
                        ' Next continues from the first piece of a split, so the new pieces are
                        ' visited too. Each of them is a single cell and is not split again.
                        aCell = .Next
                    End With
                End While

                ' This second pass rebuilds rows that still hold fewer cells than the table has
                ' columns, which are rows with horizontal merges.
                Dim RowCount As Integer = .Rows.Count
                ' The widths are read after the vertical splits, so they reflect the grid as it
                ' now stands. They are reapplied below only if some row gets rebuilt.
                Dim ColWidth As Dictionary(Of Byte, Single) = ReadColWidth(WordTable)
                Dim CellFormat As Dictionary(Of Byte, WdParagraphAlignment) = Nothing
                Dim isWdParagraphAlignment As Boolean = False
                For i = RowStart To RowCount
                    Dim CCount As Byte = 0
                    ' Selecting the whole row and counting Selection.Cells gives the number of
                    ' cells physically present in row i.
                    .Cell(i, 1).Select()
                    WordAddin.AppGlobals.WordApp.Selection.SelectRow()
                    Dim aCell1 As Cells = WordAddin.AppGlobals.WordApp.Selection.Cells
                    CCount = aCell1.Count
                    If CCount < ColStart Then
                        '一行之内有单元格被合并了的
                        isWdParagraphAlignment = True
                        ' A fresh dictionary is made for each rebuilt row. Its keys and values
                        ' come from late-bound property reads whose names are resource strings.
                        ' Two cells yielding the same key make Add throw, which ends in the Catch.
                        CellFormat = New Dictionary(Of Byte, WdParagraphAlignment)
                        For Each PC As Object In aCell1
                            CellFormat.Add(CByte(CallByName(PC, CStr(ResourceLookup.ResourceStrings.BoxInt(82706)), CallType.Get)),
                                           CInt(CallByName(CallByName(CallByName(PC, CStr(ResourceLookup.ResourceStrings.BoxInt(82732)), CallType.Get), CStr(ResourceLookup.ResourceStrings.BoxInt(82746)), CallType.Get), CStr(ResourceLookup.ResourceStrings.BoxInt(82780)), CallType.Get)))
                        Next
                        ' Merging from the first cell through the CCount-th cell leaves one cell
                        ' to re-split evenly; a row of one cell is already whole.
                        If CCount > 1 Then
                            .Cell(i, 1).Merge(.Cell(i, CCount))
                        End If
                        ' The merged cell's text is deleted before the split, so every cell of a
                        ' rebuilt row starts empty.
                        .Cell(i, 1).Range.Delete()
                        ' For example, a row with 3 cells in a 5-column table becomes 5 cells
                        ' here.
                        .Cell(i, 1).Split(1, ColStart)
                    End If
                Next
                ' Each column is selected starting from row 1 and given the width recorded under
                ' its index. This runs only if at least one row was rebuilt.
                If isWdParagraphAlignment Then
                    Dim ParentDoc As Document = .Parent
                    For i As Byte = 1 To ColStart
                        .Cell(1, i).Select()
                        With WordAddin.AppGlobals.WordApp
                            .Selection.SelectColumn()
                            .Selection.Columns.Width = .PointsToCentimeters(.CentimetersToPoints(ColWidth(i)))
                        End With
                    Next
                End If
                .AllowAutoFit = False
                ' Accepting revisions in the table range keeps the split and merge edits from
                ' staying as pending tracked changes.
                .Range.Revisions.AcceptAll()
            End With
        Catch ex As Exception
            MessageBox.Show(ex.ToString(), CStr(ResourceLookup.ResourceStrings.BoxInt(12134)), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' 从word表格中读取每列单元格宽度
    ''' </summary>
    Public Shared Function ReadColWidth(Table As Table) As Dictionary(Of Byte, Single)
        ' The result maps a 1-based column index to a cell's PreferredWidth in points. Cells are
        ' visited in document order, and a later cell of the same column overwrites the entry. The
        ' loop stops as soon as every column has a key; for a 3-column table that is after keys 1,
        ' 2 and 3 exist, usually at the end of the first full row.
        Dim ColWidth As New Dictionary(Of Byte, Single)
        Dim ColIndex As Byte
        Dim TotalCols As Byte
        With Table
            TotalCols = .Columns.Count
            ' Reading the widths changes the table too: it sets fixed autofit and sets
            ' PreferredWidthType on every visited cell.
            .AutoFitBehavior(WdAutoFitBehavior.wdAutoFitFixed)
            .AllowAutoFit = False
            .PreferredWidthType = 3 '以磅为设置单位
            For Each Cell As Cell In .Range.Cells
                Cell.PreferredWidthType = 3 '以磅为设置单位
                ColIndex = Cell.ColumnIndex
                If Not ColWidth.ContainsKey(ColIndex) Then
                    ColWidth.Add(ColIndex, WordAddin.AppGlobals.WordApp.CentimetersToPoints(WordAddin.AppGlobals.WordApp.PointsToCentimeters(Cell.PreferredWidth)))
                Else
                    ColWidth(ColIndex) = WordAddin.AppGlobals.WordApp.CentimetersToPoints(WordAddin.AppGlobals.WordApp.PointsToCentimeters(Cell.PreferredWidth))
                End If
                If ColWidth.Count = TotalCols Then Exit For
            Next
        End With
        Return ColWidth
    End Function

    ''' <summary>
    ''' 将合并单元格的表格拆分改成普通的表格,并设置宽度均匀
    ''' </summary>
    Public Shared Function UnMegerWordTableCell_COM(WordCellValues As IEnumerable(Of Pelrevan.Common.CCell), ByRef mYWordTable As Table) As Boolean
        ' A failing statement is skipped and the next one runs, so a True result means the loop
        ' finished, not that every split succeeded.
        On Error Resume Next
        UnMegerWordTableCell_COM = False
        ' Only cells flagged VMergeCell are kept. Each Count and each indexed access below
        ' re-evaluates this query over WordCellValues.
        Dim NodeCells = From n In WordCellValues Where n.VMergeCell
        If NodeCells.Count > 0 Then
            Dim ColWidth As Dictionary(Of Byte, Single) = ReadColWidth(mYWordTable)
            Dim i As Integer, j As Integer
            Dim tCell As Cell
            Dim isWdParagraphAlignment As Boolean = False
            ' The flagged cells are processed from last to first.
            For x = (NodeCells.Count - 1) To 0 Step -1
                Dim p As Pelrevan.Common.CCell = NodeCells(x)
                tCell = p.Cell
                i = p.VMergeCount
                j = p.GridspanCount
                ' Each cell is split into VMergeCount rows by GridspanCount columns; values of 3
                ' and 2 give six cells.
                tCell.Split(i, j)
                ' Column widths are restored only if some split produced more than one column.
                If j > 1 Then isWdParagraphAlignment = True
            Next
            If isWdParagraphAlignment Then
                With mYWordTable
                    Dim ParentDoc As Document = .Parent
                    For i = 1 To .Columns.Count
                        .Cell(1, i).Select()

                        With WordAddin.AppGlobals.WordApp
                            .Selection.SelectColumn()
                            .Selection.Columns.Width = .PointsToCentimeters(.CentimetersToPoints(ColWidth(CByte(i))))
                        End With
                    Next
                End With
            End If
            ' False is returned when no cell was flagged as vertically merged, and the table is
            ' then left untouched.
            UnMegerWordTableCell_COM = True

        End If
    End Function

    ''' <summary>
    ''' 获取相邻行单元格的边框样式，以及该行在当前列中的单元格宽度
    ''' </summary>
    Private Shared Function GetAdjacentRowBorderInfo(aCell As Cell, TotalRows As Integer, StartRow As Integer, EndRow As Integer, IsStart As Boolean) As (List(Of Single), Integer, Single, WdColor)
        ' For a merged block from StartRow to EndRow, the neighbour is chosen as follows. With
        ' IsStart, it is the row above unless the block starts at row 1, and then the row below.
        ' Otherwise it is the row below unless the block ends at the last row, and then the row
        ' above. The moves are relative to the selected cell aCell. The tuple holds the
        ' neighbour's cell widths in that column, then the style, width and colour of the border
        ' facing the block.
        Dim app = WordAddin.AppGlobals.WordApp
        Dim NearRange As Range
        Dim IsPrevious As Boolean = False
        aCell.Select()
        Dim LineStyle As Integer
        Dim RowNo As Single, LineWidth As Single
        Dim LineColor As WdColor
        Dim Widths As List(Of Single)
        With app.Selection
            If IsStart Then
                If StartRow = 1 Then
                    NearRange = .Next(WdUnits.wdRow, 1)
                    IsPrevious = False
                Else
                    NearRange = .Previous(WdUnits.wdRow, 1)
                    IsPrevious = True
                End If
            Else
                If EndRow = TotalRows Then
                    NearRange = .Previous(WdUnits.wdRow, 1)
                    IsPrevious = True
                Else
                    NearRange = .Next(WdUnits.wdRow, 1)
                    IsPrevious = False
                End If
            End If
        End With
        With NearRange.Cells(1)
            If IsPrevious Then
                ' The row above touches the block with its bottom border, and the row below
                ' touches it with its top border.
                LineStyle = .Borders(WdBorderType.wdBorderBottom).LineStyle
                LineWidth = .Borders(WdBorderType.wdBorderBottom).LineWidth
                LineColor = .Borders(WdBorderType.wdBorderBottom).Color
            Else
                LineStyle = .Borders(WdBorderType.wdBorderTop).LineStyle
                LineWidth = .Borders(WdBorderType.wdBorderTop).LineWidth
                LineColor = .Borders(WdBorderType.wdBorderTop).Color
            End If
            RowNo = .RowIndex
        End With
        ' The column is selected from aCell, and only cells whose row index equals the neighbour's
        ' row are kept, so the list can hold more than one width if several cells report that row.
        app.Selection.SelectColumn()
        Widths = New List(Of Single)
        For Each ColCell As Cell In app.Selection.Cells
            If ColCell.RowIndex = RowNo Then Widths.Add(ColCell.PreferredWidth)
        Next
        Return (Widths, LineStyle, LineWidth, LineColor)
    End Function

    ''' <summary>
    ''' 按给定的宽度列表设置选中区域每行单元格的宽度
    ''' </summary>
    Private Shared Sub SetSelectionCellsWidth(aSelection As Selection, ColWidths As List(Of Single))
        ' ColIdx restarts at 0 on the first cell of each new row and rises by one for each further
        ' cell. With widths [50, 80] and two rows of two cells, each row gets 50 then 80. A row
        ' with more cells than list entries throws and ends in the Catch.
        Dim RowList As List(Of Integer)
        Dim ColIdx As Integer
        Try
            With WordAddin.AppGlobals.WordApp
                RowList = New List(Of Integer)
                For Each aCell As Cell In aSelection.Cells
                    With aCell
                        If RowList.Contains(.RowIndex) Then
                            ColIdx += 1
                        Else
                            RowList.Add(.RowIndex)
                            ColIdx = 0
                        End If
                        .PreferredWidthType = 3 '以磅为设置单位
                        .Width = .Application.CentimetersToPoints(.Application.PointsToCentimeters(ColWidths(ColIdx)))
                    End With
                Next
            End With
        Catch ex As Exception
            MessageBox.Show(ex.ToString(), CStr(ResourceLookup.ResourceStrings.BoxInt(12134)), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' A positive AddCount inserts columns to the right of the first cell's column. A negative
    ''' AddCount deletes columns starting with the second column. Zero only re-applies the fit
    ''' settings.
    ''' </summary>
    Public Shared Sub AddTableColumns_COM(WordTable As Table, AddCount As Integer)
        Try
            With WordTable
                .Cell(1, 1).Select()
                Select Case AddCount
                    Case Is > 0
                        For i As Byte = 1 To AddCount
                            With WordAddin.AppGlobals.WordApp.Selection
                                .InsertColumnsRight()
                                .Cells.VerticalAlignment = WdCellVerticalAlignment.wdCellAlignVerticalCenter
                            End With
                        Next
                    Case Is < 0
                        ' Deletion starts from the cell after (1,1), so the first column is kept.
                        .Cell(1, 1).Next.Select()
                        For i As Byte = 1 To 0 - AddCount
                            WordAddin.AppGlobals.WordApp.Selection.Columns.Delete()
                        Next

                End Select
                .AllowAutoFit = False
                ' Once the column count has changed, fitting to the window redistributes the
                ' widths across the page.
                .AutoFitBehavior(WdAutoFitBehavior.wdAutoFitWindow) '设置自动拟合根据窗口
                .Application.ScreenUpdating = False

                .Range.Revisions.AcceptAll()
                .Application.ScreenUpdating = True
            End With
        Catch ex As Exception
            MessageBox.Show(ex.ToString(), CStr(ResourceLookup.ResourceStrings.BoxInt(12134)), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' InitinalCellRow is a Byte, so row numbers above 255 cannot be passed.
    ''' </summary>
    Public Shared Sub AddTableRows_COM(WordTable As Table, AddCount As Integer, InitinalCellRow As Byte)
        Try
            With WordTable
                Dim TotalRows = .Rows.Count
                Select Case AddCount
                    Case Is > 0
                        '如果表格行数大于选择行加1，将选择的单元格加1

                        If TotalRows > InitinalCellRow + 1 Then InitinalCellRow += 1
                        '插入的时候，选择对应的单元格行数
                        InitinalCellRow = Math.Min(InitinalCellRow, TotalRows)
                        .Cell(InitinalCellRow, 1).Select()
                        WordAddin.AppGlobals.WordApp.Selection.SelectRow()
                        With WordAddin.AppGlobals.WordApp.Selection
                            .InsertRowsBelow(AddCount)
                            .Cells.VerticalAlignment = WdCellVerticalAlignment.wdCellAlignVerticalCenter
                            .Range.Revisions.AcceptAll()
                        End With
                    Case Is < 0
                        ' Deletion uses InitinalCellRow unadjusted, and each Rows.Delete removes
                        ' the row that holds the current selection.
                        .Cell(InitinalCellRow, 1).Select()
                        For i = 1 To 0 - AddCount
                            .Application.Selection.Rows.Delete()
                            .Range.Revisions.AcceptAll()
                        Next

                End Select
                .Range.Revisions.AcceptAll() '修复bug 解决行不能同步问题
            End With
        Catch ex As Exception
            MessageBox.Show(ex.ToString(), CStr(ResourceLookup.ResourceStrings.BoxInt(12134)), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' 获取Com对象模式下,多个单元格合并的表格数,返回多个单元格合并的表格数
    ''' </summary>
    Public Shared Function Com_GetMultiplyCellsTablesNum(ByVal Doc As Document) As Integer
        ' Tables of a single cell are not counted. Document.Tables yields top-level tables only,
        ' so nested tables are not examined.
        Dim ret As Integer = 0
        For Each aTable As Table In Doc.Tables
            If aTable.Range.Cells.Count > 1 Then
                ret += 1
            End If
        Next
        Return ret
    End Function
#Region "复制Excel数据到Word选中的单元格"
    ''' <summary>
    ''' This runs only when Word's selection is inside a table. It attaches to a running Excel
    ''' instance with GetObject and reads the visible cells of Excel's selection. More than 100
    ''' cells needs the user's confirmation. The undo record groups every edit into one undo step.
    ''' </summary>
    Public Shared Function CopyDataFromExcel() As Pelrevan.Common.CExcelTable
        Try
            With WordAddin.AppGlobals.WordApp
                If .Selection.Information(WdInformation.wdWithInTable) = True Then
                    Dim aCell As Cell = WordAddin.AppGlobals.WordApp.Selection.Cells(1)
                    Dim Tbl As Table = WordAddin.AppGlobals.WordApp.Selection.Tables(1)

                    Dim ExcelApp As Excel.Application = GetObject(Nothing, CStr(ResourceLookup.ResourceStrings.BoxInt(81908)))
                    Dim exWorksSheet As Excel.Worksheet = ExcelApp.ActiveSheet
                    Dim xlSelection As Excel.Range = ExcelApp.Selection
                    Dim arange As Excel.Range = xlSelection.SpecialCells(Excel.XlCellType.xlCellTypeVisible)
                    If arange.Count > 100 Then
                        If MessageBox.Show(String.Format(CStr(ResourceLookup.ResourceStrings.BoxInt(82870)), arange.Count), CStr(ResourceLookup.ResourceStrings.BoxInt(12134)), MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> DialogResult.Yes Then Return Nothing
                    End If
                    CToolUtils.AppUpdateAndDisplayAlerts(False, WordAddin.AppGlobals.WordApp) '关闭屏幕更新提升速度
                    .UndoRecord.StartCustomRecord(CStr(ResourceLookup.ResourceStrings.BoxInt(82944)))
                    Dim TitileInfo As New Pelrevan.Common.CWordTableTitleInfo()
                    TitileInfo.SortCol = 0
                    ' Only the area address is set; the sort and blank-column settings stay at
                    ' their empty defaults.
                    TitileInfo.AreaName = xlSelection.Address(, , Excel.XlReferenceStyle.xlA1)
                    TitileInfo.BlankCols = ""
                    TitileInfo.SortStyle = ""
                    Dim ExcelTable As Pelrevan.Common.CExcelTable = CExcelAreaToList_COM.ExcelAreaToList_Com(exWorksSheet, TitileInfo, 0, 0, Nothing).Item1
                    Dim WordRowsCount = Tbl.Rows.Count
                    Dim WordColCount = Tbl.Columns.Count
                    Dim RowIndex = aCell.RowIndex
                    Dim ColIndex = aCell.ColumnIndex
                    Dim ExcelRowsCount As Integer = ExcelTable.RowsCount '获取excel行数
                    Dim ExcelColCount As Integer = ExcelTable.ColsCount '获取excel列数

                    ' With 5 Word rows, the cursor at row 4 and 4 Excel rows, 5 − 4 + 1 = 2 < 4,
                    ' so 4 − 5 + 4 − 1 = 2 rows are inserted, giving rows 4 to 7 for the data.
                    ' Columns are never added, and data wider than the remaining columns makes
                    ' Tbl.Cell throw.
                    If WordRowsCount - RowIndex + 1 < ExcelRowsCount Then
                        '复制的单元格的行数大于word单元格的行数
                        aCell.Select()
                        WordAddin.AppGlobals.WordApp.Selection.SelectRow()
                        With WordAddin.AppGlobals.WordApp.Selection
                            .InsertRowsBelow(ExcelRowsCount - WordRowsCount + RowIndex - 1)
                            .Cells.VerticalAlignment = WdCellVerticalAlignment.wdCellAlignVerticalCenter
                        End With
                    End If


                    For Each xCell As Pelrevan.Common.CCell In ExcelTable.CellsValue
                        Dim isVmerge As Boolean
                        Dim VMergeCount As Integer
                        Dim GridspanCount As Integer
                        Dim UnderLine As Integer
                        Dim CellText As String
                        Dim SpaceCel As Cell
                        With xCell
                            isVmerge = .VMergeStart
                            '合并单元格值赋在开始位置
                            If .VMergeCell AndAlso Not isVmerge Then Continue For
                            VMergeCount = .VMergeCount
                            GridspanCount = .GridspanCount
                            ' Excel cell (r, c) lands on Word cell (RowIndex + r − 1, ColIndex + c
                            ' − 1), relative to the cursor cell.
                            SpaceCel = Tbl.Cell(RowIndex + .RowIndex - 1, ColIndex + .ColIndex - 1)
                            CellText = .CellText
                            UnderLine = .UnderLine
                        End With

                        With SpaceCel
                            .Range.Text = ""
                            SplitSelectWordCell(.Range, True)
                            If isVmerge Then
                                ' The merge reaches VMergeCount − 1 rows down and GridspanCount −
                                ' 1 columns across. A start at (2,3) with counts 2 and 3 merges
                                ' through (3,5). The span's text is cleared first so that only the
                                ' Excel value remains.
                                Dim tableCell As Cell = Tbl.Cell(.RowIndex + VMergeCount - 1, .ColumnIndex + GridspanCount - 1)
                                Dim aCellRange As Range = WordAddin.AppGlobals.WordApp.ActiveDocument.Range(.Range.Start, tableCell.Range.End)
                                aCellRange.Text = ""
                                .Merge(tableCell)
                            End If
                            .Range.Text = CellText
                            SetCellParagraphAlignment(.Range, CellText)
                            ' An Excel underline code of −4119 or 5 becomes a double underline, 2
                            ' becomes a single underline, and any other value removes the
                            ' underline.
                            .Range.Font.Underline = If(UnderLine = -4119 Or UnderLine = 5, WdUnderline.wdUnderlineDouble, If(UnderLine = 2, WdUnderline.wdUnderlineSingle, WdUnderline.wdUnderlineNone))
                            .VerticalAlignment = WdCellVerticalAlignment.wdCellAlignVerticalCenter
                        End With

                    Next
                    .UndoRecord.EndCustomRecord()
                    CToolUtils.AppUpdateAndDisplayAlerts(True, WordAddin.AppGlobals.WordApp) '打开屏幕更新
                Else
                    CToolUtils.NotisFyShow(Nothing, CStr(ResourceLookup.ResourceStrings.BoxInt(82954)), ToolTipIcon.Error, 200)
                End If
            End With

        Catch ex As Exception
            MessageBox.Show(ex.ToString(), CStr(ResourceLookup.ResourceStrings.BoxInt(12134)), MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' Finally runs on every exit, including the early Return and any exception, so screen
            ' updating and alerts are always switched back on.
            CToolUtils.AppUpdateAndDisplayAlerts(True, WordAddin.AppGlobals.WordApp) '打开屏幕更新
        End Try
    End Function
#End Region

    ''' <summary>
    ''' 根据单元格内容设置段落对齐方式（合计、数字、文本）
    ''' </summary>
    Private Shared Sub SetCellParagraphAlignment(aRange As Range, CellText As String)
        ' The checks run in order. First comes the total-row pattern, then numeric text once a
        ' resource-defined string is removed, or the second pattern. Anything else counts as text.
        ' A value matching both the total pattern and the numeric test gets the total alignment.
        ' All three alignments come from user settings.
        With aRange.ParagraphFormat
            If Pelrevan.Common.CToolUtils.SumCellReg.IsMatch(CellText) Then
                .Alignment = My.Settings.TableFormat_Cell_TotalTextCellPostionAli
            ElseIf IsNumeric(CellText.Replace(CStr(ResourceLookup.ResourceStrings.BoxInt(66028)), "")) Or Pelrevan.Common.CToolUtils.ShitongZero.IsMatch(CellText) Then
                .Alignment = My.Settings.TableFormat_Cell_NumberCell
            Else
                .Alignment = My.Settings.TableFormat_Cell_TextCell
            End If
        End With
    End Sub

    ''' <summary>
    ''' 根据表格描述判断是否设置表格格式
    ''' </summary>
    Public Shared Function IsSetTableFormat(Style As Byte, Table As Table) As Boolean
        Dim RetValue As Boolean
        Dim tableString As String = Table.Descr
        RetValue = False
        ' The table's description text must match TableDescrReg. Style 0 reads capture group 1,
        ' and any other Style reads group 2. CBool accepts text such as "True" or "1" and throws
        ' on other text. An empty description gives False.
        If Len(tableString) > 0 AndAlso Pelrevan.Common.CToolUtils.TableDescrReg.IsMatch(tableString) Then
            If Style = 0 Then
                RetValue = CBool(Pelrevan.Common.CToolUtils.TableDescrReg.Match(tableString).Groups(1).Value)
            Else
                RetValue = CBool(Pelrevan.Common.CToolUtils.TableDescrReg.Match(tableString).Groups(2).Value)
            End If
        End If
        Return RetValue
    End Function
    ''' <summary>
    ''' 将空白方框替换为空
    ''' </summary>
    Public Shared Sub DeleteTableCellBlankfangkuang()
        Dim aw As Selection = WordAddin.AppGlobals.WordApp.Selection
        Dim isInTable As Boolean = aw.Information(WdInformation.wdWithInTable)
        If isInTable Then
            For Each acCell As Cell In aw.Cells
                ' From each selected cell, a resource-defined string and one character code are
                ' removed, and the text is trimmed. A selection outside a table does nothing and
                ' shows no notification.
                acCell.Range.Text = Trim(acCell.Range.Text.Replace(CStr(ResourceLookup.ResourceStrings.BoxInt(83028)), "").Replace(Chr(-24159), ""))
            Next
            CToolUtils.NotisFyShow(Nothing, CStr(ResourceLookup.ResourceStrings.BoxInt(50146)), ToolTipIcon.Info, 200)
        End If
    End Sub

    ''' <summary>
    ''' 检查文档中的表格是否含有嵌套表格，并输出检查结果
    ''' </summary>
    Public Shared Async Sub CheckTableHaveNest()
        ' The scan runs on a thread-pool thread via Task.Run. Because the method is Async Sub, its
        ' caller cannot await it or observe its exceptions.
        Dim NestInfo As New StringBuilder()
        Await Task.Run(Sub()
                           Dim TableIndex As Integer
                           Dim TableCount As Integer
                           Dim NestCount As Integer
                           With WordAddin.AppGlobals.WordApp.ActiveDocument
                               TableCount = .Tables.Count
                               For Each aTable As Table In .Tables
                                   ' TableIndex counts every table, so the index in the report is
                                   ' the 1-based position in the document's table collection,
                                   ' including skipped single-cell tables.
                                   TableIndex += 1
                                   System.Windows.Forms.Application.DoEvents()
                                   .Application.StatusBar = String.Format(CStr(ResourceLookup.ResourceStrings.BoxInt(78736)), TableIndex, TableCount)
                                   ' Only tables with more than one cell are checked for nested
                                   ' tables.
                                   If aTable.Range.Cells.Count > 1 Then
                                       NestCount = aTable.Tables.Count
                                       If NestCount > 0 Then
                                           NestInfo.AppendLine(String.Format(CStr(ResourceLookup.ResourceStrings.BoxInt(138912)), TableIndex, NestCount))
                                       End If
                                   End If
                               Next
                               .Application.StatusBar = ""
                           End With
                       End Sub)
        If NestInfo.Length = 0 Then
            CToolUtils.NotisFyShow(Nothing, CStr(ResourceLookup.ResourceStrings.BoxInt(138946)), ToolTipIcon.Info, 200)
        Else
            ' The report overwrites any earlier file of the same name under ProcessedPath.
            ' Process.Start then opens it with the program the system associates with its type.
            Dim FilePath As String = Path.Combine(WordAddin.ProcessedPath, CStr(ResourceLookup.ResourceStrings.BoxInt(138972)))
            File.WriteAllText(FilePath, NestInfo.ToString())
            CToolUtils.NotisFyShow(Nothing, CStr(ResourceLookup.ResourceStrings.BoxInt(139004)), ToolTipIcon.Error, 200)
            Process.Start(FilePath)
        End If
    End Sub

End Class
