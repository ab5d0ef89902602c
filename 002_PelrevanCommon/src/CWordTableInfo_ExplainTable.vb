' Reads the cell layout of a Word table into CExcelTable data, either by walking Open XML table,
' row and cell elements or by driving Word through COM interop. Both routes yield cells with row,
' column, text, alignment and merge counts, plus row and column totals and a header count. The XML
' route numbers columns by adding up each cell's gridSpan, adds empty placeholder cells for
' spanned columns, and tracks vertical merges per column number. The COM route records each cell's
' width and left offset within its row. When the table is merged, it infers each cell's gridspan
' by comparing widths with other cells in the same column, then shifts later cells right.
Imports DocumentFormat.OpenXml.Wordprocessing

'WORD一个表格的信息

Public Class CWordTableInfo_ExplainTable
    Inherits CExcelTable

    ''' <summary>
    ''' Header row count: from GetTableTitleCount on the XML route, or the vertical span of the
    ''' first cell on the COM route.
    ''' </summary>
    Public Property TitleCount As Byte

    ''' <summary>
    ''' Caption text on the XML route, empty when the caption is not checked; the table's Title on
    ''' the COM route.
    ''' </summary>
    Public Property CaptionStr As String

#Region "!!!参见word训练营的例子!!!"

    ''' <summary>
    ''' Descendants also finds nested tables. Returns Nothing when the body has no table or on
    ''' error; the list can still be empty when every table is skipped.
    ''' </summary>
    Shared Function XML_WordTablesInfo(ByVal Body As DocumentFormat.OpenXml.Wordprocessing.Body,
                                       CheckTitle As Boolean) As List(Of CWordTableInfo_ExplainTable)

        Try

            Dim lstTables = Body.Descendants(Of DocumentFormat.OpenXml.Wordprocessing.Table)()
            If lstTables.Count <= 0 Then Return Nothing

            Dim lstTableInfo As New List(Of CWordTableInfo_ExplainTable)
            ' x counts every table found, skipped ones included, so TableIndex is the 1-based
            ' position among all tables: a third table keeps 3 even when the second was
            ' single-cell.
            Dim x As Integer
            For Each lst As Table In lstTables
                x += 1
                If CXmlTable.IsSingleCell(lst) Then Continue For

                Dim MyCell = xml_OneWordTableInfo(lst, CheckTitle)
                If MyCell Is Nothing Then Continue For

                MyCell.TableIndex = x
                lstTableInfo.Add(MyCell)
            Next

            Return lstTableInfo

        Catch ex As Exception
            MessageBox.Show(ex.ToString, ClsMsg.Info, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Function

    ''' <summary>
    ''' Returns Nothing when CheckTitle is set and the table has no caption, or when an error is
    ''' caught.
    ''' </summary>
    Shared Function xml_OneWordTableInfo(ByVal Table As DocumentFormat.OpenXml.Wordprocessing.Table,
                                         CheckTitle As Boolean) As CWordTableInfo_ExplainTable
        Try

            Dim lstCell = Table.Descendants(Of DocumentFormat.OpenXml.Wordprocessing.TableCell)()

            Dim TableTitle As String = String.Empty
            If CheckTitle Then
                TableTitle = CXmlTable.GetOneTableCaption_Xml(Table)
                If TableTitle Is Nothing Then Return Nothing
            End If

            Dim MyCell As New CWordTableInfo_ExplainTable
            MyCell.CaptionStr = TableTitle

            Dim MsCells As New List(Of CCell)

            Dim Rows = Table.Elements(Of DocumentFormat.OpenXml.Wordprocessing.TableRow)()
            Dim RowIndex As Integer
            Dim MaxColIndex As Integer
            Dim dic_ColIndex_TableCell As New Dictionary(Of Integer, DocumentFormat.OpenXml.Wordprocessing.TableCell)
            ' Maps a column number to the cell that started a vertical merge there, so
            ' continuation cells below can raise its VMergeCount; a new merge start in the same
            ' column replaces the entry.
            Dim dic_ColIndex_CCell As New Dictionary(Of Byte, CCell)

            For Each Row As DocumentFormat.OpenXml.Wordprocessing.TableRow In Rows

                ' RowCount holds the gridSpan of the previous cell in the row, and the next cell's
                ' column advances by it: spans 1, 2, 1 give columns 1, 2, 4.
                Dim ColIndex As Integer = 0
                Dim RowCount As Integer = 1

                RowIndex += 1

                lstCell = Row.Elements(Of DocumentFormat.OpenXml.Wordprocessing.TableCell)()
                For Each Cell As DocumentFormat.OpenXml.Wordprocessing.TableCell In lstCell

                    Dim sText As String = CXmlParagraph.GetParagraphsText_Xml(Cell)

                    ColIndex += RowCount

                    ' Alignment, bold and underline are taken from the first paragraph only.
                    Dim para0 As Paragraph = Cell.Elements(Of Paragraph)().First() '取第一段

                    Dim NewCell As New CCell
                    NewCell.RowIndex = RowIndex
                    NewCell.ColIndex = ColIndex
                    NewCell.CellText = sText
                    NewCell.HorizontalAlignment = CXmlParagraph.GetJustification_Xml(para0)
                    NewCell.IsBold = CXmlParagraph.IsBold(para0)
                    NewCell.UnderLine = CXmlParagraph.GetParagraphUnderline(para0)

                    If Not CXmlTable.IsMergeCell_Xml(Cell) Then

                        NewCell.VMergeCount = 1
                        NewCell.GridspanCount = 1
                        NewCell.VMergeCell = False
                        NewCell.VMergeStart = False

                        MsCells.Add(NewCell)
                        RowCount = 1

                    Else

                        ' For merged cells RowCount becomes this cell's gridSpan, which positions
                        ' the next cell and sizes the placeholders below.
                        RowCount = CXmlTable.GetGridSpanValue_Xml(Cell)

                        NewCell.VMergeCount = 1
                        NewCell.VMergeCell = True
                        NewCell.GridspanCount = CByte(RowCount)

                        If CXmlTable.IsFirstMergeCell_Xml(Cell) Then
                            NewCell.VMergeStart = True
                            MsCells.Add(NewCell)

                            If dic_ColIndex_CCell.ContainsKey(CByte(ColIndex)) Then
                                dic_ColIndex_CCell(CByte(ColIndex)) = NewCell '当前行合并单元格内容
                            Else
                                dic_ColIndex_CCell.Add(CByte(ColIndex), NewCell)
                            End If
                        Else
                            NewCell.VMergeStart = False

                            ' A continuation cell lengthens the recorded start above it; with no
                            ' recorded start in that column, it is kept as an ordinary cell.
                            If dic_ColIndex_CCell.ContainsKey(CByte(ColIndex)) Then
                                dic_ColIndex_CCell(CByte(ColIndex)).VMergeCount += 1
                            Else
                                NewCell.VMergeCell = False
                            End If

                            MsCells.Add(NewCell)
                        End If

                        ' Each grid column covered by a horizontal span gets an empty placeholder:
                        ' a span of 3 at column 2 adds columns 3 and 4.
                        If RowCount > 1 Then
                            MsCells.AddRange(AddMergeCell(CByte(RowCount - 1), CByte(ColIndex), RowIndex))
                        End If

                    End If

                Next

                ' The row's width is the last cell's column plus its span minus one: for spans 1,
                ' 2, 1 that is 4 + 1 - 1 = 4. A row without cells gives 0.
                MaxColIndex = Math.Max(MaxColIndex, ColIndex + RowCount - 1)

            Next

            MyCell.RowsCount = RowIndex
            MyCell.ColsCount = MaxColIndex
            MyCell.CellsValue = MsCells
            MyCell.TitleCount = CXmlTable.GetTableTitleCount(Table)

            Return MyCell

        Catch ex As Exception
            MessageBox.Show(ex.ToString(), ClsMsg.Info, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try


    End Function

    ''' <summary>
    ''' Builds TextCount empty placeholders at columns IndexJ+1 through IndexJ+TextCount in the
    ''' given row, each marked as a merge continuation with GridspanCount equal to TextCount; zero
    ''' adds none.
    ''' </summary>
    Private Shared Function AddMergeCell(ByVal TextCount As Byte,
                                         IndexJ As Byte,
                                         RowCount As Integer) As List(Of CCell)
        Try
            Dim MsCells As New List(Of CCell)
            For i As Byte = 1 To TextCount
                IndexJ += 1 '+右合并的列数,当前列数加1,

                MsCells.Add(New CCell With {.CellText = "",
                    .ColIndex = IndexJ, .GridspanCount = TextCount, .RowIndex = RowCount,
                    .VMergeCell = True, .VMergeStart = False, .VMergeCount = 1})
            Next

            Return MsCells

        Catch ex As Exception
            MessageBox.Show(ex.ToString(), ClsMsg.Info, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

#End Region

#Region "!!!COM STA模式，不参与部署!!!"


    ''' <summary>
    ''' COM route: reads cells in document order through Word itself, so a Word instance must own
    ''' the table; it also changes the table's autofit and width settings, accepts its revisions and
    ''' moves the selection.
    ''' </summary>
    Shared Function Com_GetOneTableCellsInfo(ByVal MsTable As Microsoft.Office.Interop.Word.Table) As CWordTableInfo_ExplainTable

        Dim App = MsTable.Application
        App.DisplayAlerts = Microsoft.Office.Interop.Word.WdAlertLevel.wdAlertsNone
        App.ScreenUpdating = False

        Dim MsCells As New List(Of CCell_Com)
        Dim dic_ColIndex_CellsCount As New Dictionary(Of Integer, Byte)
        Dim dic_Row_Value As New Dictionary(Of Integer, Single)

        ' Fixed layout with point widths makes the PreferredWidth read below come back in points,
        ' so widths from different rows can be compared.
        MsTable.AutoFitBehavior(Microsoft.Office.Interop.Word.WdAutoFitBehavior.wdAutoFitFixed)
        MsTable.AllowAutoFit = False  '这是固定宽度
        MsTable.PreferredWidthType = Microsoft.Office.Interop.Word.WdPreferredWidthType.wdPreferredWidthPoints

        Dim RowIndex As Integer
        Dim ColIndex As Integer
        Dim EndRowIndex As Integer
        Dim VMergeCount As Integer
        Dim Alignment As Integer
        Dim IsMergeCell As Boolean
        Dim IsStart As Boolean
        Dim CellsCount As Byte
        Dim CellText As String
        Dim CellWidth As Single
        Dim LeiJiDistance As Single

        For Each CellCurrent As Microsoft.Office.Interop.Word.Cell In MsTable.Range.Cells

            With CellCurrent
                ' The cell is selected because its end row number is read from the Selection.
                .Select()
                CellText = CStringUtils.ReplaceHideChar(.Range.Text)
                .PreferredWidthType = Microsoft.Office.Interop.Word.WdPreferredWidthType.wdPreferredWidthPoints
                CellWidth = CSng(Math.Round(.PreferredWidth, 2))

                RowIndex = .RowIndex
                ColIndex = .ColumnIndex
                Alignment = .Range.ParagraphFormat.Alignment

                EndRowIndex = CInt(App.Selection.Information(Microsoft.Office.Interop.Word.WdInformation.wdEndOfRangeRowNumber))

                ' An end row that differs from the start row means a vertical merge: a cell in row
                ' 2 ending at row 4 gets VMergeCount 3.
                If Not (EndRowIndex = RowIndex) Then
                    IsMergeCell = True
                    VMergeCount = EndRowIndex - RowIndex + 1
                    IsStart = True
                    CellsCount = 1
                Else
                    VMergeCount = 1
                    CellsCount = 1
                    IsMergeCell = False
                    IsStart = False
                End If

                ' Running width per row; LeiJiDistance is the cell's left offset. Widths 50 and 80
                ' give the second cell offset 50 and a row total of 130.
                If Not dic_Row_Value.ContainsKey(RowIndex) Then
                    dic_Row_Value.Add(RowIndex, 0)
                End If

                LeiJiDistance = dic_Row_Value.Item(RowIndex)
            End With

            ' WordCoIndex keeps Word's own column number, because ColIndex may later be shifted by
            ' AdjustMergeCell.
            Dim myCell As New CCell_Com With {.CellText = CellText, .ColIndex = ColIndex, .GridspanCount = CellsCount,
                .Cell = CellCurrent, .RowIndex = RowIndex, .VMergeCell = IsMergeCell, .VMergeCount = VMergeCount,
                .VMergeStart = IsStart, .Width = CellWidth, .LeijiDistance = LeiJiDistance,
                .HorizontalAlignment = Alignment, .WordCoIndex = ColIndex}

            dic_Row_Value.Item(RowIndex) = LeiJiDistance + CellWidth
            MsCells.Add(myCell)

        Next

        Dim CellCount As Byte = CByte(MsTable.Columns.Count)
        ' An unmerged table has exactly rows times columns cells; any other count runs the
        ' gridspan pass for each column.
        Dim IsMerge As Boolean = Not (MsTable.Range.Cells.Count = MsTable.Rows.Count * CellCount)

        If IsMerge Then
            For ji As Byte = 1 To CellCount
                Call SetCellCollect(ji, MsCells)
            Next
        End If

        MsTable.Range.Revisions.AcceptAll()

        Dim CW As New CWordTableInfo_ExplainTable
        With CW
            .CaptionStr = MsTable.Title
            .ColsCount = CellCount
            .RowsCount = MsTable.Rows.Count
            .CellsValue = MsCells
            .TitleCount = CByte(.CellsValue.ElementAtOrDefault(0).VMergeCount)
        End With

        App.Selection.Collapse(Microsoft.Office.Interop.Word.WdCollapseDirection.wdCollapseEnd)

        Return CW

    End Function

    ''' <summary>
    ''' For one column number, finds how many grid columns each cell's width covers, stores that as
    ''' GridspanCount, and shifts later cells in the merged rows to the right.
    ''' </summary>
    Private Shared Sub SetCellCollect(ColIndex As Byte, ByRef MsCells As IEnumerable(Of CCell_Com))

        Dim LeiJiDistance As Single
        Dim CellWidth As Single

        Try
            Dim Counter As Byte
            Dim StartRow As Integer

            Dim lstCols = MsCells.Where(Function(tt) tt.ColIndex = ColIndex)

            Dim MsCells2 As New List(Of CCell_Com)
            ' Caches, per column number, the reference cell whose width is added up; it is built
            ' once per call and reused for later cells of this column.
            Dim dic_ColIndex_Cell As New Dictionary(Of Byte, CCell_Com)

            For Each MsCell As CCell_Com In lstCols

                LeiJiDistance = 0
                Counter = 0

                CellWidth = MsCell.Width
                StartRow = MsCell.RowIndex
                ColIndex = CByte(MsCell.ColIndex)

                ' Adds reference widths column by column until the sum plus 8 points reaches the
                ' cell's width. For width 150 and references 50, 50, 45: 108 is short, 153 is
                ' enough, so Counter becomes 3.
                Do
                    If Not dic_ColIndex_Cell.ContainsKey(ColIndex + Counter) Then
                        MsCells2.Add(MsCell)
                        ' Candidates are the cell itself plus cells in the next column outside its
                        ' row range that end no further right than it; Min picks one by
                        ' CCell_Com's own ordering.
                        MsCells2.AddRange(MsCells.Where(Function(mm) mm.ColIndex = ColIndex + Counter AndAlso
                                                            (mm.RowIndex < StartRow Or mm.RowIndex > StartRow + MsCell.VMergeCount - 1) AndAlso
                                                            mm.LeijiDistance + mm.Width <= MsCell.LeijiDistance + MsCell.Width).ToList)

                        If MsCells2 IsNot Nothing Then
                            dic_ColIndex_Cell.Add(ColIndex + Counter, MsCells2.Min())
                        End If
                    End If

                    Dim Cell = dic_ColIndex_Cell.Item(ColIndex + Counter)
                    LeiJiDistance += Cell.Width
                    Counter += 1

                    MsCells2.Clear()
                Loop Until LeiJiDistance + 8 >= CellWidth OrElse LeiJiDistance - 8 >= CellWidth

                MsCell.GridspanCount = Counter

                ' A cell covering more than one grid column becomes a merge start, and cells after
                ' it in its rows move right by the extra columns.
                If Counter > 1 Then
                    MsCell.VMergeCell = True
                    MsCell.VMergeStart = True
                    Call AdjustMergeCell(MsCell, CByte(Counter - 1), MsCells)
                End If

            Next

        Catch ex As Exception
            MessageBox.Show(ex.ToString(), ClsMsg.Info, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Builds CellsCount empty continuation cells in the rows below RowIndex, in the same column,
    ''' offset and width. For CellsCount 2 and RowIndex 3, rows 4 and 5 are added, each with
    ''' VMergeCount 3.
    ''' </summary>
    Private Shared Function AddMergeCell(ByVal CellsCount As Integer,
                                         RowIndex As Integer,
                                         ColIndex As Byte,
                                         LeiJiDistance As Single,
                                         CellWidth As Single) As List(Of CCell_Com)
        Try
            Dim MsCells As New List(Of CCell_Com)
            For i As Byte = 1 To CByte(CellsCount)
                RowIndex += 1

                MsCells.Add(New CCell_Com With {.CellText = "",
                    .ColIndex = ColIndex, .GridspanCount = 1, .RowIndex = RowIndex,
                    .VMergeCell = True, .VMergeStart = False, .VMergeCount = CellsCount + 1,
                    .LeijiDistance = LeiJiDistance, .Width = CellWidth})
            Next

            Return MsCells

        Catch ex As Exception
            MessageBox.Show(ex.ToString(), ClsMsg.Info, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Shifts cells to the right of a widened cell by AddCount, in every row the cell spans
    ''' vertically; the cell objects are changed in place.
    ''' </summary>
    Private Shared Sub AdjustMergeCell(ByVal c As Object, ByVal AddCount As Byte, ByRef lstCols As IEnumerable(Of CCell_Com))
#Region "调整其他竖向单元格的宽度"

        With CType(c, CCell_Com)

            Dim StartRow As Integer = .RowIndex
            Dim StartCol As Integer = .ColIndex
            Dim RowsCount As Integer = .VMergeCount

            ' For a cell at row 2, column 1, with VMergeCount 2 and AddCount 2, cells at columns 2
            ' and 3 in rows 2 and 3 move to columns 4 and 5.
            For i As Integer = 0 To RowsCount - 1

                Dim lst = lstCols.Where(Function(mm) mm.ColIndex > StartCol AndAlso mm.RowIndex = StartRow + i)

                For Each lst2 In lst
                    lst2.ColIndex += AddCount
                Next

            Next

        End With

#End Region
    End Sub

#End Region


End Class
