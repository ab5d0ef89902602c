' Applies a set of border definitions to a Word table held as an Open XML element tree.
' SetTableBordersMain is the entry point and first finds the footer row with GetFooterRowIndex.
' For each non-null border in the set, it first removes the matching cell-level borders and then
' writes the table-level border into tblBorders. The title-bottom and footer-top lines are drawn
' as per-cell bottom borders on a single row. GetTableBorders and GetTableCellBorders find or
' create the property containers that the setters write into, and two shared fields decide which
' border goes above the footer row for every table handled in the process.
Imports System.Text.RegularExpressions
Imports DocumentFormat.OpenXml
Imports DocumentFormat.OpenXml.Wordprocessing

''' <summary>
''' 封装表格边框的集合。包括上下左右各边框和内部边框。
''' 一个表格分为两部分，标题与后续内容
''' </summary>
''' <remarks></remarks>
Partial Public Class CWordTableBorder_Xml
    ''' <summary>
    ''' 表格标题的上边框，即表头上边框
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property TitleTop As Xml_CBorder
    ''' <summary>
    ''' 表格标题的下边框，即表头下边框
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property TitleBottom As Xml_CBorder

    ''' <summary>
    ''' 左边框，包括表头部分和内容部分
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property Left As Xml_CBorder
    ''' <summary>
    ''' 右边框，包括表头部分和内容部分
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property Right As Xml_CBorder

    ''' <summary>
    ''' 中间竖线，包括表头部分和内容部分；中间横线，仅内容部分。
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property MidVer As Xml_CBorder
    ''' <summary>
    ''' Used twice: as the table's inside horizontal border, and as the fallback bottom border of
    ''' the row above the footer when SetBottomBorderDif is True and the footer text does not match.
    ''' </summary>
    Public Property MidHor As Xml_CBorder

    ''' <summary>
    ''' Drawn as the bottom border of each cell in the row just above the footer row, not as a top
    ''' border of the footer row itself.
    ''' </summary>
    Public Property FooterTop As Xml_CBorder
    Public Property FooterBottom As Xml_CBorder

    '注意，只在下面的函数指定正文的这条边框和上面的边框不同时才用到，其他地方无用
    Public Shared SetBottomBorderDif As Boolean

    ''' <summary>
    ''' Tested against the text of the footer row's first cell only when SetBottomBorderDif is True;
    ''' IsMatch is called on it directly, so it must be assigned before such a call.
    ''' </summary>
    Public Shared LastRowFirstColText As Regex

    ''' <summary>
    ''' 按边框集合设置表格边框，若某一边框为空则不更新
    ''' </summary>
    ''' <remarks></remarks>
    Public Shared Sub SetTableBordersMain(MyTable As Table,
                                          TitleCount As Integer, MyBorderSet As CWordTableBorder_Xml, MyTableShading As CTableShading_Xml)
        Dim FooterRow As Integer
        Dim TableRowCount As Integer
        Dim RowCount As Integer

        ' FooterRow is a 0-based row index. TableRowCount holds the count from before any border
        ' is changed.
        FooterRow = GetFooterRowIndex(MyTable)
        TableRowCount = CXmlTable.GetTableRowsCount(MyTable)

        With MyBorderSet
            '表格上边框
            If .TitleTop IsNot Nothing Then
                ' In Word, cell borders (tcBorders) override table borders (tblBorders), so the
                ' first row's top cell borders are removed first; otherwise the table-level top
                ' border set next would stay hidden. Code 0 selects the top border.
                Call RemoveFirstRowTopBorders(MyTable)
                Call SetTableBorder(MyTable, 0, .TitleTop)
            End If

            '表格下边框
            If .FooterBottom IsNot Nothing Then
                ' Same pattern as the top border: last-row cell bottom borders are cleared, then
                ' code 1 writes the table-level bottom border.
                Call RemoveLastRowBottomBorders(MyTable)
                Call SetTableBorder(MyTable, 1, .FooterBottom)
            End If

            '中间竖线
            If .MidVer IsNot Nothing Then
                ' Left and right borders are removed from every cell, outer columns included; the
                ' Left and Right steps below redraw the outer edges at table level. Code 3 is the
                ' inside vertical line.
                Call RemoveCellLeftRightBorders(MyTable)
                Call SetTableBorder(MyTable, 3, .MidVer)
            End If

            '中间横线
            If .MidHor IsNot Nothing Then
                ' Example: TitleCount=2, FooterRow=9, TableRowCount=10 gives calls (0,1) and
                ' (2,9); the third call is skipped because 9 is not below 9. With TitleCount=1 the
                ' first call is skipped.
                If TitleCount >= 2 Then
                    Call SetTableBorderRows(MyTable, 0, TitleCount - 1)
                End If
                Call SetTableBorderRows(MyTable, TitleCount, FooterRow)
                If FooterRow < TableRowCount - 1 Then
                    Call SetTableBorderRows(MyTable, FooterRow, TableRowCount - 1)
                End If
                ' Code 2 writes the inside horizontal border.
                Call SetTableBorder(MyTable, 2, .MidHor)
            End If

            '左边框
            If .Left IsNot Nothing Then
                ' Code 4 writes the table-level left border after the first cell's left border is
                ' removed in each row.
                Call RemoveFirstColumnLeftBorders(MyTable)
                Call SetTableBorder(MyTable, 4, .Left)
            End If

            '右边框
            If .Right IsNot Nothing Then
                ' Code 5 writes the table-level right border after the last cell's right border is
                ' removed in each row.
                Call RemoveLastColumnRightBorders(MyTable)
                Call SetTableBorder(MyTable, 5, .Right)
            End If

            ' RowCount is re-read after the steps above, while TableRowCount still holds the
            ' earlier count; the guards below use RowCount and the range ends use TableRowCount.
            RowCount = CXmlTable.GetTableRowsCount(MyTable)

            '标题下边框
            If .TitleBottom IsNot Nothing Then
                ' Runs only when rows exist after the title rows. Min caps the range end at the
                ' last row index.
                If RowCount > TitleCount Then
                    Call SetTableBorderRows(MyTable, TitleCount - 1, System.Math.Min(TitleCount, TableRowCount - 1))
                    ' With r=2, the row changed is index TitleCount-1. For example, TitleCount=2
                    ' puts TitleBottom under the second row (index 1), the last title row.
                    Call SetTableCellBorder(MyTable, TitleCount, .TitleBottom, 2, Nothing)
                End If
            End If

            '表尾上边框
            If .FooterTop IsNot Nothing Then
                ' The guard checks that rows exist beyond the title, not where the footer lies.
                If RowCount > TitleCount Then
                    Call SetTableBorderRows(MyTable, FooterRow - 1, System.Math.Min(FooterRow, TableRowCount - 1))
                    ' With r=3, row FooterRow-1 gets the bottom border. MidHor is passed as the
                    ' fallback for when SetBottomBorderDif is True and the footer's first-cell
                    ' text is empty or does not match LastRowFirstColText.
                    Call SetTableCellBorder(MyTable, FooterRow, .FooterTop, 3, .MidHor)
                End If
            End If
        End With
    End Sub


    '清除所有单元格的左右边框
    Private Shared Sub RemoveCellLeftRightBorders(c As Object)
        Dim MyCellBordersList As IEnumerable(Of TableCellBorders),
            MyCellBorders As TableCellBorders

        ' Descendants also reaches tcBorders of cells in nested tables. Only children of each
        ' tcBorders are removed, so the sequence being enumerated is left intact.
        MyCellBordersList = CType(c, OpenXmlElement).Descendants(Of TableCellBorders)()

        For Each MyCellBorders In MyCellBordersList
            CType(MyCellBorders, OpenXmlElement).RemoveAllChildren(Of LeftBorder)()
            CType(MyCellBorders, OpenXmlElement).RemoveAllChildren(Of RightBorder)()
        Next
    End Sub


    '清除每行第一个单元格的左边框
    Private Shared Sub RemoveFirstColumnLeftBorders(c As Object)
        Dim MyLeftBorder As LeftBorder,
            MyTableRows As IEnumerable(Of TableRow),
            MyRow As TableRow

        ' Only direct rows of this table are visited. At most one LeftBorder, the first one found
        ' under each row's first cell, is removed per row.
        MyTableRows = CType(c, OpenXmlElement).Elements(Of TableRow)()

        For Each MyRow In MyTableRows
            MyLeftBorder = CType(CType(MyRow, OpenXmlElement).GetFirstChild(Of TableCell)(), OpenXmlElement).Descendants(Of LeftBorder)().FirstOrDefault()
            If MyLeftBorder IsNot Nothing Then
                MyLeftBorder.Remove()
            End If
        Next
    End Sub


    '清除每行最后一个单元格的右边框
    Private Shared Sub RemoveLastColumnRightBorders(c As Object)
        Dim MyRightBorder As RightBorder,
            MyTableRows As IEnumerable(Of TableRow),
            MyTableRow As TableRow

        MyTableRows = CType(c, OpenXmlElement).Elements(Of TableRow)()

        For Each MyTableRow In MyTableRows
            ' Last() requires every row to hold at least one cell. At most one RightBorder is
            ' removed per row.
            MyRightBorder = CType(CType(MyTableRow, OpenXmlElement).Elements(Of TableCell)().Last(), OpenXmlElement).Descendants(Of RightBorder)().FirstOrDefault()
            If MyRightBorder IsNot Nothing Then
                MyRightBorder.Remove()
            End If
        Next
    End Sub


    '清除第一行的上边框
    Private Shared Sub RemoveFirstRowTopBorders(c As Object)
        Dim MyRow As TableRow
        Dim MyTopBorders As IEnumerable(Of TopBorder)
        Dim MyTopBorder As TopBorder

        MyRow = CType(c, OpenXmlElement).GetFirstChild(Of TableRow)()
        ' ToList copies the matches before removal, so removing elements does not disturb the lazy
        ' tree walk. Every top border under the first row is removed, including those in nested
        ' tables.
        MyTopBorders = CType(MyRow, OpenXmlElement).Descendants(Of TopBorder)().ToList()

        For Each MyTopBorder In MyTopBorders
            MyTopBorder.Remove()
        Next
    End Sub


    '清除最后一行的下边框
    Private Shared Sub RemoveLastRowBottomBorders(c As Object)
        Dim MyRow As TableRow
        Dim MyBottomBorders As IEnumerable(Of BottomBorder)
        Dim MyBottomBorder As BottomBorder

        ' Last() requires the table to have at least one row.
        MyRow = CType(c, OpenXmlElement).Elements(Of TableRow)().Last()
        MyBottomBorders = CType(MyRow, OpenXmlElement).Descendants(Of BottomBorder)().ToList()

        For Each MyBottomBorder In MyBottomBorders
            MyBottomBorder.Remove()
        Next
    End Sub


    '取表尾所在的行号，第一列有纵向合并时往回找
    Private Shared Function GetFooterRowIndex(c As Object) As Integer
        Dim MyTableRows As IEnumerable(Of TableRow),
            MyTableRow As TableRow,
            RowIndex As Integer,
            NoMerge As Boolean,
            MyFirstTableCell As TableCell,
            i As Integer,
            MyVerticalMerge As EnumValue(Of MergedCellValues)

        MyTableRows = CType(c, OpenXmlElement).Elements(Of TableRow)()
        MyTableRow = MyTableRows.Last()
        ' Only the first cell of the last row is checked for a vMerge element.
        NoMerge = CType(MyTableRow, OpenXmlElement).Elements(Of TableCell)().First().Descendants(Of VerticalMerge)().Count() = 0

        If NoMerge Then
            ' With no vertical merge, the footer is the last row, at index Count-1.
            RowIndex = MyTableRows.Count() - 1
        Else
            i = MyTableRows.Count() - 1
            ' The walk starts at the second-to-last row and moves up. It stops at the first row
            ' whose first cell's vMerge has no val or has val Continue. Example: rows 7 restart, 8
            ' continue, 9 continue gives a return of 8.
            Do
                i -= 1
                MyFirstTableCell = CType(MyTableRows.ElementAt(i), OpenXmlElement).Elements(Of TableCell)().First()
                MyVerticalMerge = CType(MyFirstTableCell, OpenXmlElement).Descendants(Of VerticalMerge)().First().Val
                If MyVerticalMerge Is Nothing OrElse MyVerticalMerge.Value = MergedCellValues.Continue Then
                    RowIndex = i
                    Exit Do
                End If
            Loop
        End If

        Return RowIndex
    End Function


    '先判断是否有这个元素，没有则添加
    Private Shared Function GetTableBorders(c As Object) As TableBorders
        Dim MyTableProperties As TableProperties,
            MyTableBorders As TableBorders,
            Exist As Boolean

        ' Only this table's own properties are searched, so a tblBorders in a nested table
        ' is not used.
        Exist = CType(c, OpenXmlElement).Elements(Of TableProperties)().SelectMany(Function(p) p.Elements(Of TableBorders)()).Count() > 0

        If Exist Then
            ' Takes tblBorders from the first of this table's own tblPr elements that holds one.
            MyTableBorders = CType(c, OpenXmlElement).Elements(Of TableProperties)().SelectMany(Function(p) p.Elements(Of TableBorders)()).FirstOrDefault()
        Else
            MyTableProperties = CType(c, OpenXmlElement).Elements(Of TableProperties)().FirstOrDefault()
            ' A missing tblPr is created and appended after the table's existing children.
            If MyTableProperties Is Nothing Then
                MyTableProperties = New TableProperties()
                CType(c, OpenXmlCompositeElement).AppendChild(MyTableProperties)
            End If

            MyTableBorders = CType(MyTableProperties, OpenXmlElement).Descendants(Of TableBorders)().FirstOrDefault()
            If MyTableBorders Is Nothing Then
                MyTableBorders = New TableBorders()
                MyTableProperties.AppendChild(MyTableBorders)
            End If
        End If

        Return MyTableBorders
    End Function


    '先判断是否有这个元素，没有则添加
    Private Shared Function GetTableCellBorders(c As Object) As TableCellBorders
        Dim MyTableCellProperties As TableCellProperties,
            MyTableCellBorders As TableCellBorders,
            Exist As Boolean

        ' Searches all descendants of c, not only its own tcPr, and returns the first tcBorders
        ' found in document order.
        Exist = CType(c, OpenXmlElement).Descendants(Of TableCellBorders)().Count() > 0

        If Exist Then
            MyTableCellBorders = CType(c, OpenXmlElement).Descendants(Of TableCellBorders)().FirstOrDefault()
        Else
            ' If no tcBorders exists, the first tcPr found is reused or a new one is appended at
            ' the end of c, and an empty tcBorders is added to it.
            MyTableCellProperties = CType(c, OpenXmlElement).Descendants(Of TableCellProperties)().FirstOrDefault()
            If MyTableCellProperties Is Nothing Then
                MyTableCellProperties = New TableCellProperties()
                CType(c, OpenXmlElement).Append(MyTableCellProperties)
            End If

            MyTableCellBorders = CType(MyTableCellProperties, OpenXmlElement).Descendants(Of TableCellBorders)().FirstOrDefault()
            If MyTableCellBorders Is Nothing Then
                MyTableCellBorders = New TableCellBorders()
                MyTableCellProperties.Append(MyTableCellBorders)
            End If
        End If

        Return MyTableCellBorders
    End Function


    '设置表格边框
    'r: 0--上，1--下，2--中间横线，3--中间竖线，4--左，5--右
    Private Shared Sub SetTableBorder(c As Object, r As Byte, o As Xml_CBorder)
        Dim MyTableBorders As TableBorders
        Dim MyBorder As BorderType

        MyTableBorders = GetTableBorders(c)

        ' Each code finds the matching child of tblBorders or appends a new one. Only codes 0 to 5
        ' select an element.
        Select Case r
            Case 2
                MyBorder = MyTableBorders.Descendants(Of InsideHorizontalBorder)().FirstOrDefault()
                If MyBorder Is Nothing Then
                    MyBorder = New InsideHorizontalBorder()
                    MyTableBorders.AppendChild(CType(MyBorder, InsideHorizontalBorder))
                End If
            Case 4
                MyBorder = MyTableBorders.Descendants(Of LeftBorder)().FirstOrDefault()
                If MyBorder Is Nothing Then
                    MyBorder = New LeftBorder()
                    MyTableBorders.AppendChild(CType(MyBorder, LeftBorder))
                End If
            Case 3
                MyBorder = MyTableBorders.Descendants(Of InsideVerticalBorder)().FirstOrDefault()
                If MyBorder Is Nothing Then
                    MyBorder = New InsideVerticalBorder()
                    MyTableBorders.AppendChild(CType(MyBorder, InsideVerticalBorder))
                End If
            Case 5
                MyBorder = MyTableBorders.Descendants(Of RightBorder)().FirstOrDefault()
                If MyBorder Is Nothing Then
                    MyBorder = New RightBorder()
                    MyTableBorders.AppendChild(CType(MyBorder, RightBorder))
                End If
            Case 0
                MyBorder = MyTableBorders.Descendants(Of TopBorder)().FirstOrDefault()
                If MyBorder Is Nothing Then
                    MyBorder = New TopBorder()
                    MyTableBorders.AppendChild(CType(MyBorder, TopBorder))
                End If
            Case 1
                MyBorder = MyTableBorders.Descendants(Of BottomBorder)().FirstOrDefault()
                If MyBorder Is Nothing Then
                    MyBorder = New BottomBorder()
                    MyTableBorders.AppendChild(CType(MyBorder, BottomBorder))
                End If
        End Select

        ' Val, Size and Color come from o, and Space is always written as 0, so a border reused
        ' from the document loses its spacing.
        With MyBorder
            .Val = o.Val
            .Size = CUInt(o.Size)
            .Color = CStr(o.Color)
            .Space = 0UI
        End With
    End Sub


    '设置单元格边框
    'r: 0--每行第一个单元格的左边框，1--每行最后一个单元格的右边框，
    '   2、3--第n行各单元格的下边框
    Private Shared Sub SetTableCellBorder(c As Object, n As Integer, o As Xml_CBorder, r As Byte, Optional s As Xml_CBorder = Nothing)
        Dim MyTableRows As IEnumerable(Of TableRow)
        Dim MyRow As TableRow
        Dim MyCell As TableCell
        Dim MyCellBorders As TableCellBorders
        Dim MyLeftBorder As LeftBorder
        Dim MyRightBorder As RightBorder
        Dim MyBottomBorder As BottomBorder
        Dim MyCells As IEnumerable(Of TableCell)
        Dim NextRowText As String = Nothing

        ' A Nothing border leaves the table unchanged, so callers can pass optional set members
        ' straight through.
        If o Is Nothing Then
            Exit Sub
        End If

        Select Case r
            Case 1
                '右边框
                MyTableRows = CType(c, OpenXmlElement).Elements(Of TableRow)()
                For Each MyRow In MyTableRows
                    ' Reuses any RightBorder already under the row's last cell. Otherwise the
                    ' cell's tcBorders is found or created and a RightBorder is appended to it.
                    MyCell = CType(MyRow, OpenXmlElement).Elements(Of TableCell)().LastOrDefault()
                    If CType(MyCell, OpenXmlElement).Descendants(Of RightBorder)().Count() > 0 Then
                        MyRightBorder = CType(MyCell, OpenXmlElement).Descendants(Of RightBorder)().FirstOrDefault()
                    Else
                        MyCellBorders = GetTableCellBorders(MyCell)
                        MyRightBorder = CType(MyCellBorders, OpenXmlElement).Descendants(Of RightBorder)().FirstOrDefault()
                        If Err.Number > 0 OrElse MyRightBorder Is Nothing Then
                            Err.Clear()
                            MyRightBorder = New RightBorder()
                            MyCellBorders.AppendChild(MyRightBorder)
                        End If
                    End If

                    With MyRightBorder
                        .Val = o.Val
                        .Size = CUInt(o.Size)
                        .Color = CStr(o.Color)
                        .Space = 0UI
                    End With
                Next

            Case 0
                '左边框
                MyTableRows = CType(c, OpenXmlElement).Elements(Of TableRow)()
                For Each MyRow In MyTableRows
                    ' Mirrors the r=1 branch, using each row's first cell and its LeftBorder.
                    MyCell = CType(MyRow, OpenXmlElement).Elements(Of TableCell)().FirstOrDefault()
                    If CType(MyCell, OpenXmlElement).Descendants(Of LeftBorder)().Count() > 0 Then
                        MyLeftBorder = CType(MyCell, OpenXmlElement).Descendants(Of LeftBorder)().FirstOrDefault()
                    Else
                        MyCellBorders = GetTableCellBorders(MyCell)
                        MyLeftBorder = CType(MyCellBorders, OpenXmlElement).Descendants(Of LeftBorder)().FirstOrDefault()
                        If Err.Number > 0 OrElse MyLeftBorder Is Nothing Then
                            Err.Clear()
                            MyLeftBorder = New LeftBorder()
                            MyCellBorders.AppendChild(MyLeftBorder)
                        End If
                    End If

                    With MyLeftBorder
                        .Val = o.Val
                        .Size = CUInt(o.Size)
                        .Color = CStr(o.Color)
                        .Space = 0UI
                    End With
                Next

            Case 2, 3
                '第n行各单元格的下边框
                MyRow = CType(c, OpenXmlElement).Elements(Of TableRow)().ElementAtOrDefault(n - 1)
                ' Descendants also returns cells of tables nested in this row, so they get the
                ' same bottom border.
                MyCells = CType(MyRow, OpenXmlElement).Descendants(Of TableCell)()

                If r = 3 Then
                    '下一行第一个单元格的文字
                    NextRowText = CXmlParagraph.GetParagraphsText_Xml(CType(MyRow, OpenXmlElement).NextSibling(Of TableRow)().GetFirstChild(Of TableCell)())
                End If

                For Each MyCell In MyCells
                    MyCellBorders = GetTableCellBorders(MyCell)
                    MyBottomBorder = CType(MyCellBorders, OpenXmlElement).Descendants(Of BottomBorder)().FirstOrDefault()
                    If MyBottomBorder Is Nothing Then
                        MyBottomBorder = New BottomBorder()
                        MyCellBorders.AppendChild(MyBottomBorder)
                    End If

                    With MyBottomBorder
                        ' r=2 always applies o, without looking at the shared fields.
                        If r = 2 Then
                            .Val = o.Val
                            .Size = CUInt(o.Size)
                            .Color = CStr(o.Color)
                        ElseIf (SetBottomBorderDif AndAlso Len(NextRowText) > 0 AndAlso LastRowFirstColText.IsMatch(NextRowText)) Or Not SetBottomBorderDif Then
                            .Val = o.Val
                            .Size = CUInt(o.Size)
                            .Color = CStr(o.Color)
                        ElseIf s IsNot Nothing Then
                            .Val = s.Val
                            .Size = CUInt(s.Size)
                            .Color = CStr(s.Color)
                        End If
                        ' Space is reset to 0 in every branch, including when no style values are
                        ' written.
                        .Space = 0UI
                    End With
                Next
        End Select
    End Sub
End Class
