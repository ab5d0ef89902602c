' Sets horizontal alignment and underlines on table cells in an Open XML Wordprocessing body. The
' three body-level routines each walk every table under the body, nested ones included, skip
' tables whose description check returns True in Item2, and pass each remaining table to a
' per-table routine that reads its direct rows and its header-row count. Alignment choices come
' from a dictionary keyed by setting name; one path takes the Byte codes as they are, the other
' first turns codes 0, 1 and 2 into Left, Center and Right. The alignment routines ignore errors
' statement by statement, while the underline routines stop at the first exception and show it in
' a message box.
Imports System.Text
Imports System.Windows.Forms
Imports DocumentFormat.OpenXml
Imports DocumentFormat.OpenXml.Wordprocessing

''' <summary>
''' Applies alignment and underlines to body tables, skipping any table whose description check
''' returns True in Item2. Descendants also reaches nested tables, and each of them is
''' processed as its own table: a table's rows and cells are its direct ones.
''' </summary>
Public Class CSetTableCellFormat_Xml

    ''' <summary>
    ''' 将Table单元格水平居中、左对齐、右对齐
    ''' </summary>
    ''' <param name="Body"></param>
    ''' <remarks></remarks>
    Public Shared Sub SetTableCellAliMain_XMl(ByVal Body As Body, ByVal SettingDic As Dictionary(Of String, Byte))
        For Each Table As Table In Body.Descendants(Of Table)
            '不是表格区域，进行表格单元格处理
            If Not CXmlTable.GetOneTableTableDescription_Xml(Table).Item2 Then
                SetOneTableCellAli_xml(Table, SettingDic)
            End If
        Next
    End Sub
    ''' <summary>
    '''  从传入的left,mid,right转成JustificationValues类型
    ''' </summary>
    ''' <param name="MyComAli"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function FromLeftMidRightToJustificationValues(ByVal MyComAli As Byte) As Byte
        ' Code 0 is returned unchanged and every other code is shifted up by one, so 2 returns 3.
        Select Case (MyComAli)
            Case 0
                Return 0
        End Select
        Return MyComAli + 1
    End Function
    ''' <summary>
    ''' 将Table单元格水平居中、左对齐、右对齐
    ''' </summary>
    ''' <param name="Table"></param>
    ''' <remarks></remarks>
    Public Shared Sub SetOneTableCellAli_xml(ByVal Table As Table, ByVal SettingDic As Dictionary(Of String, Byte))
        ' Any failure, such as a missing settings key, a cell without a Justification, or an
        ' unknown column in the final pass, skips only the failing statement and processing
        ' continues.
        On Error Resume Next
        Dim AllRows As IEnumerable(Of TableRow) = Table.Elements(Of TableRow)()
        Dim TableTitleCount As Integer = CXmlTable.GetTableTitleCount(Table)
        '只有表头一行
        If AllRows.Count = TableTitleCount Then Exit Sub
        Dim AllCells As IEnumerable(Of TableCell)
        Dim Title_Justification As Justification
        Dim Title_Pro As ParagraphProperties
        Dim CellText As String
        Dim CellString As String
        ''记录当前行单元格横向（每行）是居中的列数
        Dim ZhongCount As New Dictionary(Of Byte, JustificationValues)
        '记录所有只有一个文本且是0的单元格,其返回值是当前行的所有单元格，为的是跳过非合计的情况
        Dim ZhiZeroTextCell As New Dictionary(Of TableCell, Byte)()
        Dim col As Byte
        ' Header rows are handled in this loop too; rows with index below TableTitleCount take the
        ' header branch further down.
        For k As Integer = 0 To AllRows.Count - 1
            ' col is a 1-based position that counts every direct cell in the row, including cells
            ' the merge check leaves alone.
            col = 0
            AllCells = AllRows(k).Elements(Of TableCell)()
            '添加　一行单元格横向　处理
            For Each TCell As TableCell In AllCells
                col += 1
                With TCell
                    '检测是否有垂直合并
                    If Not .TableCellProperties.First.Elements(Of VerticalMerge)().Any() OrElse _
                       (Not .Descendants(Of VerticalMerge).First Is Nothing AndAlso .Descendants(Of VerticalMerge).First.Val.Value = MergedCellValues.Restart) Then

                        ' Each direct paragraph goes through the two helpers before any
                        ' Justification is read, because the lookups below take the first
                        ' Justification found in the cell.
                        For Each Title_P As Paragraph In .Elements(Of Paragraph)
                            Title_Pro = CXmlWRAMElement.AddParagraphProperties(Title_P)
                            CXmlWRAMElement.AddJustification(Title_Pro)
                        Next

                        '生成前N行
                        If k <= TableTitleCount - 1 Then
                            .Descendants(Of Justification).First.Val.Value = JustificationValues.Center
                        Else
                            CellText = CXmlParagraph.GetParagraphsText_Xml(TCell)
                            ' Hidden characters and ChrW(1) are removed first, so a cell that
                            ' holds only such characters counts as empty.
                            CellString = CStringUtils.ReplaceHideChar(CellText.ToString()).Replace(ChrW(1), "")
                            ' Empty cells after the first column get no alignment yet; they wait
                            ' for the final loop. An empty first-column cell goes on to the sum
                            ' check and the first-column rule.
                            If CellString.Length = 0 AndAlso col > 1 Then
                                ZhiZeroTextCell.Add(TCell, col)
                                Continue For
                            End If
                            If CToolUtils.SumCellReg.IsMatch(CellString) Then
                                .Descendants(Of Justification).First.Val.Value = SettingDic.Item("[Table]合计单元格居中")
                                Continue For
                            End If
                            '判断如果是第一列加判断完值
                            If col = 1 Then
                                ' Every Justification in a first-column cell is set, not only the
                                ' first one.
                                For Each Title_Justification In .Descendants(Of Justification)
                                    Title_Justification.Val.Value = SettingDic.Item("[Table]第一列左对齐")
                                Next
                            Else
                                ' Only the first non-empty body cell in a column that reaches this
                                ' branch is recorded in ZhongCount. Cells matched as sums are not
                                ' recorded.
                                If IsNumeric(CellString) Or CToolUtils.ShitongZero.IsMatch(CellString) Then
                                    .Descendants(Of Justification).First.Val.Value = SettingDic.Item("[Table]数值单元格水平居中")
                                    If Not ZhongCount.ContainsKey(col) Then ZhongCount.Add(col, SettingDic.Item("[Table]数值单元格水平居中"))
                                Else
                                    '添加对齐方式
                                    For Each Title_Justification In .Descendants(Of Justification)
                                        Title_Justification.Val.Value = SettingDic.Item("[Table]第一列左对齐")
                                    Next
                                    If Not ZhongCount.ContainsKey(col) Then ZhongCount.Add(col, SettingDic.Item("[Table]第一列左对齐"))
                                End If
                            End If
                        End If
                    End If
                End With

            Next
        Next
        ' This runs after all rows so that a later row can still define a column's alignment. For
        ' example, if column 3 is empty in row 2 but holds "12.5" in row 5, the empty cell gets
        ' the numeric setting. If the column was never recorded, the lookup fails and that cell is
        ' left as it was.
        For Each cell As KeyValuePair(Of TableCell, Byte) In ZhiZeroTextCell
            cell.Key.Descendants(Of Justification).First.Val.Value = ZhongCount(cell.Value)
        Next
    End Sub
    ''' <summary>
    ''' 设置所有表格的合计行的下画双线
    ''' </summary>
    ''' <param name="Body"></param>
    ''' <remarks></remarks>
    Public Shared Sub SetTotalRowCellUnderlineDoubleMain_XMl(ByVal Body As Body)
        Try
            Dim IsZhuanYongTable As Boolean
            For Each Table As Table In Body.Descendants(Of Table)
                '不是表格区域，进行表格单元格处理
                IsZhuanYongTable = Not CXmlTable.GetOneTableTableDescription_Xml(Table).Item2
                If IsZhuanYongTable Then SetOneTableTotalRowCellUnderlineDouble_XML(Table)
            Next
        Catch ex As Exception
            ' An exception ends the loop, so the remaining tables are not underlined.
            MessageBox.Show(ex.ToString, GetStrShow(3558), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    '''  一个表格中的所有合计行设置下画双实线
    ''' </summary>
    ''' <param name="Table"></param>
    ''' <remarks></remarks>
    Public Shared Sub SetOneTableTotalRowCellUnderlineDouble_XML(ByVal Table As Table)
        Try
            Dim AllRows As IEnumerable(Of TableRow) = Table.Elements(Of TableRow)()
            Dim AllCells As IEnumerable(Of TableCell)
            Dim CellX As TableCell
            Dim TableTitleCount As Integer = CXmlTable.GetTableTitleCount(Table)
            '只有表头一行
            If AllRows.Count = TableTitleCount Then Exit Sub
            Dim RowFirstCellText As String
            Dim RowX As TableRow
            ' Only rows after the header rows are tested, and each row is judged by the text of
            ' its first cell alone.
            For k As Integer = TableTitleCount To AllRows.Count - 1
                RowX = AllRows(k)
                CellX = RowX.Elements(Of TableCell).First
                With CellX
                    RowFirstCellText = CStr(CXmlParagraph.GetParagraphsText_Xml(CellX))
                    '添加合计行上下边框
                    If CToolUtils.HejiRowLineDoubleReg.IsMatch(RowFirstCellText) Then
                        AllCells = RowX.Elements(Of TableCell)
                        For Each Cell As TableCell In AllCells
                            ' Only the first paragraph of each cell in the matching row is
                            ' underlined.
                            CXmlParagraph.SetParagraphUnderline(Cell.Elements(Of Paragraph).First, UnderlineValues.Double)
                        Next
                    End If
                    ' This check is separate from the double-underline check. If both patterns
                    ' match, the single underline is applied second.
                    If CToolUtils.XiaojiRowLineSingleReg.IsMatch(RowFirstCellText) Then
                        AllCells = RowX.Elements(Of TableCell)
                        For Each Cell As TableCell In AllCells
                            CXmlParagraph.SetParagraphUnderline(Cell.Elements(Of Paragraph).First, UnderlineValues.Single)
                        Next
                    End If
                End With
            Next
        Catch ex As Exception
            MessageBox.Show(ex.ToString, GetStrShow(3558), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    '''  设置单元格的对齐方式
    ''' </summary>
    ''' <param name="Body"></param>
    ''' <remarks></remarks>
    Public Shared Sub SetCellFormatAliByLocation(ByVal Body As Body, ByVal SettingDic As Dictionary(Of String, Byte))
        '按照单元格位置设置对齐方式
        Dim _SettingDic As New Dictionary(Of String, JustificationValues)
        ' Codes other than 0, 1 and 2 are dropped. Later lookups of those keys then fail, and the
        ' per-table routine skips those statements.
        For Each Item As KeyValuePair(Of String, Byte) In SettingDic
            Select Case Item.Value
                Case 0
                    _SettingDic.Add(Item.Key, JustificationValues.Left)
                Case 1
                    _SettingDic.Add(Item.Key, JustificationValues.Center)
                Case 2
                    _SettingDic.Add(Item.Key, JustificationValues.Right)
            End Select
        Next
        For Each Table As Table In Body.Descendants(Of Table)
            If Not CXmlTable.GetOneTableTableDescription_Xml(Table).Item2 Then
                SetOneTableCellFormatAliByLocation(Table, _SettingDic)
            End If
        Next
    End Sub
    ''' <summary>
    ''' 设置表格单元中的对齐方式
    ''' </summary>
    ''' <param name="Table"></param>
    ''' <remarks></remarks>
    Public Shared Sub SetOneTableCellFormatAliByLocation(ByVal Table As Table, ByVal SettingDic As Dictionary(Of String, JustificationValues))
        ' Errors, such as a missing key or a cell without a Justification, skip only the statement
        ' that failed.
        On Error Resume Next

        Dim AllRows As IEnumerable(Of TableRow) = Table.Elements(Of TableRow)()
        Dim TableTitleCount As Integer = CXmlTable.GetTableTitleCount(Table)
        '只有表头一行
        If AllRows.Count = TableTitleCount Then Exit Sub
        Dim AllCells As IEnumerable(Of TableCell)
        Dim Title_Pro As ParagraphProperties
        Dim CellTexts As IEnumerable(Of Text)
        Dim CellTextBuilder As New StringBuilder
        Dim ZhongCount As New Dictionary(Of Byte, JustificationValues)
        Dim col As Byte
        Dim CellCountCurrent As Byte
        ' Header rows are left untouched here; the loop starts at the first body row.
        For k As Integer = TableTitleCount To AllRows.Count - 1
            col = 0
            AllCells = AllRows(k).Elements(Of TableCell)()
            '添加　一行单元格横向　处理
            CellCountCurrent = AllCells.Count()
            For Each TCell As TableCell In AllCells
                col += 1
                CellTextBuilder.Clear()
                With TCell
                    '检测是否有垂直合并
                    If Not .TableCellProperties.First.Elements(Of VerticalMerge)().Any() OrElse _
                       (Not .Descendants(Of VerticalMerge).First Is Nothing AndAlso .Descendants(Of VerticalMerge).First.Val.Value = MergedCellValues.Restart) Then
                        For Each Title_P As Paragraph In .Elements(Of Paragraph)
                            Title_Pro = CXmlWRAMElement.AddParagraphProperties(Title_P)
                            CXmlWRAMElement.AddJustification(Title_Pro)
                        Next

                        ' All Text runs are joined with nothing removed. Unlike the other
                        ' alignment routine, hidden characters remain.
                        CellTexts = .Descendants(Of Text)
                        For Each CT As Text In CellTexts
                            CellTextBuilder.Append(CT.Text)
                        Next
                        If CToolUtils.SumCellReg.IsMatch(CellTextBuilder.ToString()) Then
                            .Descendants(Of Justification).First.Val.Value = SettingDic.Item("[Table]合计单元格居中")
                            Continue For
                        End If
                        '判断如果是第一列加判断完值
                        Select Case col
                            Case 1
                                .Descendants(Of Justification).First.Val.Value = SettingDic.Item("[Table]每行第一列单元格")
                            Case CellCountCurrent
                                .Descendants(Of Justification).First.Val.Value = SettingDic.Item("[Table]每行最后一列单元格")
                            Case Else
                                .Descendants(Of Justification).First.Val.Value = SettingDic.Item("[Table]数值单元格水平居中")
                        End Select
                    End If
                End With
            Next
        Next
    End Sub

End Class
