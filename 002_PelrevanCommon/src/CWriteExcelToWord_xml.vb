' Brings tables in a Word document, edited through the Open XML SDK, into line with table data
' read from Excel as CExcelTable and CCell objects. The constructor opens the document through
' CWordReadHelper and stores its body, stream, main part, font and border settings in shared
' fields, so this state is process-wide and the most recently constructed instance wins.
' UpdateOneTableDataOrCreate compares Excel and Word cells and then picks the smallest edit that
' fits: rewrite the changed cells, add or remove body rows, add or remove columns, or rebuild the
' table structure. WriteDataToOneBookMark_xml and AddOrDelTableRow carry out the cell and row
' edits.
Imports System.IO
Imports DocumentFormat.OpenXml.Packaging
Imports NPOI.SS.UserModel

''' <summary>
''' 用于填写进word的类
''' </summary>
''' <remarks></remarks>
Partial Public Class CWriteExcelToWord_xml
    ''' <summary>
    ''' 用于被写入的word路径
    ''' </summary>
    ''' <remarks></remarks>
    Private Shared myFilePath As String


    ''' <summary>
    ''' 存储上次改变过的单元格前景色
    ''' </summary>
    ''' <remarks></remarks>
    Private Shared lastFor_xml As String

    ''' <summary>
    ''' 存储上次改变过的单元格背景色
    ''' </summary>
    ''' <remarks></remarks>
    Private Shared lastBackCol_xml As String

    ''' <summary>
    ''' Font handed to the constructor; the same object is also published as g_Font and rFont.
    ''' </summary>
    Private Shared myFont As CCFont


    ''' <summary>
    ''' Document body taken from the CWordReadHelper when the class is constructed.
    ''' </summary>
    Private Shared myBody As DocumentFormat.OpenXml.Wordprocessing.Body
    ''' <summary>
    ''' Helper that opened the file at myFilePath; its stream is kept in myFs1 and its body in
    ''' myBody.
    ''' </summary>
    Private Shared myexCuk As CWordReadHelper

    ''' <summary>
    ''' Created once when the type is loaded and not reset by the constructor, so its entries
    ''' persist across instances.
    ''' </summary>
    Private Shared htw_ExcelMergeCells As Dictionary(Of String, List(Of CExcelMergeCell)) = New Dictionary(Of String, List(Of CExcelMergeCell))()


    Private Shared myFs1 As FileStream
    Private Shared lastFor As String
    Private Shared lastBackCol As String
    ''' <summary>
    ''' A single list for the whole process; every constructor hands this same list to HeaderList
    ''' instead of making a new one.
    ''' </summary>
    Private Shared ltmlList As List(Of CSaveXmlHeader) = New List(Of CSaveXmlHeader)()

    ''' <summary>
    ''' 边框类
    ''' </summary>
    ''' <remarks></remarks>

    Private Shared myWborder As CWordTableBorder_Xml

    ''' <summary>
    ''' word的主文档对象
    ''' </summary>
    ''' <remarks></remarks>
    Public Property MymainDocumentPart As MainDocumentPart

    Private Shared myCount As Integer

    ''' <summary>
    ''' Like htw_ExcelMergeCells, this is created once and survives every new instance.
    ''' </summary>
    Private Shared htw_OneWordTableInfo_NPOI As Dictionary(Of String, IWorkbook) = New Dictionary(Of String, IWorkbook)()

    Private myIndex As Integer

    ''' <summary>
    ''' 传入需要写入的word路径和需要写入的字体
    ''' </summary>
    ''' <param name="WordPath"></param>
    ''' <param name="CCFont"></param>
    ''' <param name="MyBorderSet"></param>
    ''' <remarks></remarks>

    Public Sub New(ByVal WordPath As String, ByVal CCFont As CCFont, ByVal MyBorderSet As CWordTableBorder_Xml)
        Dim mian As CWordReadHelper
        myFilePath = WordPath
        myFont = CCFont
        myWborder = MyBorderSet
        myexCuk = New CWordReadHelper(myFilePath)
        mian = myexCuk
        myFs1 = mian.fs
        myBody = mian.Body
        MymainDocumentPart = mian.mainDocumentPart
        ' Publishes the same path, helper, stream, fonts and header list under further shared
        ' names. Because all of these are shared, constructing a second instance replaces the
        ' first one's document for every shared method.
        CWriteExcelToWord_xml.wordpath = WordPath : SetWordbookmark1 = myexCuk : g_WordRead = myexCuk : WordFileStream = myFs1
        g_Font = CCFont : rFont = CCFont : HeaderList = ltmlList
        mian = Nothing
    End Sub

    ''' <summary>
    ''' ''读取word信息并判断是否一样。
    ''' 如果不一样就修改并确认修改
    ''' 如果一样跳过不管
    ''' </summary>
    ''' <param name="ExcelTable"></param>
    ''' <param name="WordTable"></param>
    ''' <param name="TitleCount"></param>
    ''' <param name="UpdateTitle"></param>
    ''' <remarks></remarks>
    Public Shared Function UpdateOneTableDataOrCreate(ByVal ExcelTable As CExcelTable, ByVal WordTable As CWordTableInfo_ExplainTable, ByVal Table As DocumentFormat.OpenXml.Wordprocessing.Table, ByVal TitleCount As Integer, ByVal UpdateTitle As Boolean, ByVal CellAli As Dictionary(Of String, System.Byte), ByVal RowHeight As Integer, ByVal LieRelationshipDic As Dictionary(Of Integer, Integer)) As (Integer, Boolean)

        ' -1 means nothing was written. Later it is set to 0 (changed cells only), 1 (rows added
        ' or removed), 2 (columns changed) or 5 (full rebuild). Item2 of the result is True only
        ' when an exception was caught.
        Dim ReturnType As Integer = -1

        Try

            ''判断word表格列数是否是excel表格列数
            Dim ColCount = WordTable.ColsCount
            Dim ExcelColCount = ExcelTable.ColsCount

            ' Positive when Excel has more columns: Excel 6 and Word 5 gives 1. Any difference
            ' forces title rows into the comparison. UpdateTitle is ByVal, so the caller's value
            ' is untouched.
            Dim dif = ExcelColCount - ColCount

            If dif <> 0 Then
                UpdateTitle = True
            End If


            ' Title cells are those whose 1-based RowIndex is at most TitleCount. They are used
            ' later only to compare header counts and structure in the row-count branch.
            Dim ExcelTitleCells As IEnumerable(Of CCell) = ExcelTable.CellsValue.Where(Function(n As CCell) n.RowIndex <= TitleCount)
            Dim WordTitleCells As IEnumerable(Of CCell) = WordTable.CellsValue.Where(Function(n As CCell) n.RowIndex <= TitleCount)

            ''excel独有
            Dim fromE2W As IEnumerable(Of CCell)

            ''Word独有
            Dim fromW2E As IEnumerable(Of CCell)


            ''排除标题行
            If UpdateTitle = False Then
                ' Without a title update, only body rows are compared. With one, Excel cells not
                ' mapped to a Word column (WordCoIndex 0) are dropped, while all Word cells stay.
                fromE2W = ExcelTable.CellsValue.Where(Function(n As CCell) n.RowIndex > TitleCount)
                fromW2E = WordTable.CellsValue.Where(Function(n As CCell) n.RowIndex > TitleCount)
            Else
                fromE2W = ExcelTable.CellsValue.Where(Function(n As CCell) n.WordCoIndex > 0)
                fromW2E = WordTable.CellsValue
            End If

            ''排除相同内容单元格
            Dim CompareResult As (IEnumerable(Of CCell), IEnumerable(Of CCell)) = MCompareExcelAndWord.CompareExcelAndWordValue(fromE2W, fromW2E)
            Dim ExcelCells As IEnumerable(Of CCell) = CompareResult.Item1


            ''excel数据和word数据相等直接跳过  或者 不更新标题并且excel独有数据里的所有相关单元格都是标题行
            If ExcelCells.Count + CompareResult.Item2.Count = 0 Or (UpdateTitle = False AndAlso ExcelCells.Count > 0 AndAlso ExcelCells.Where(Function(n As CCell) n.RowIndex <= TitleCount).Count = ExcelCells.Count) Then
                ' Returns (-1, False) when nothing differs, or when only title-row cells differ
                ' and titles are not being updated.
                Return (ReturnType, False)
            End If


            ''比较完了不一样进行检查

            ''根据行列
            ''------------列，行一样------(直接跳过)
            ''------------列，行一样（结构不一样）---------直接修改(清空-填写)行
            ''------------列一样，行不一样--------直接修改（删除、添加）行并填写新增
            ''------------列行都不一样——----直接修改（删除，添加）列
            '''

            Dim wordRowCount As Integer = WordTable.RowsCount
            Dim ExcelRowCount As Integer = ExcelTable.RowsCount

            ' Example: Excel 10 rows against Word 8 gives rowdif 2; with dif 0 this leads to the
            ' row branch, where two rows are cloned.
            Dim rowdif As Integer = ExcelRowCount - wordRowCount

            ''只填写内容(word 独有和 excel独有数据)
            ExcelCells = fromE2W.Except(fromW2E, New CCellComPare())

            ''行一样，列一样
            If rowdif = 0 AndAlso dif = 0 Then
                ''判断表格结构是否一样(独有数据中有合并的单元格)
                Dim ExcelDiffCells As IEnumerable(Of CCell) = fromE2W.Except(fromW2E, New CCellStructureCompare())
                ''如果行列一样 表格结构也一样，直接填写
                If ExcelDiffCells.Count = 0 Then

                    ' Rows, columns and structure under CCellStructureCompare all match, so only
                    ' the cells that differ under CCellComPare are rewritten in place. If the
                    ' structure differs, control falls through to the rebuild at ReturnType 5.
                    ReturnType = 0
                    ''''写入表格
                    WriteDataToOneBookMark_xml(Table, ExcelCells)
                    Return (ReturnType, False)
                End If

            Else

                ''word独有

                ''列数相等 行数不相等
                If dif = 0 AndAlso Not rowdif = 0 Then
                    ''word独有数据 在excel的列（不要行，因为要新增）里都找不到才算新增或删除
                    ''修改行数,为了不修改成验收表格，excel只更新标题栏，值不更新（不是word标题对应word和excel对应列的标题少于等于excel） 并 excel的值必须和word里存在的值相等
                    If (fromE2W.FirstOrDefault(Function(n As CCell) n.WordCoIndex = 0) Is Nothing AndAlso fromW2E.FirstOrDefault(Function(n As CCell) n.WordCoIndex = 0) Is Nothing) OrElse (UpdateTitle = True AndAlso ExcelTitleCells.Where(Function(n As CCell) n.ISTitleCell = True).Count() = fromE2W.Where(Function(n As CCell) n.ISTitleCell = True).Count() AndAlso WordTitleCells.Where(Function(n As CCell) n.ISTitleCell = True).Count() = fromW2E.Where(Function(n As CCell) n.ISTitleCell = True).Count() AndAlso ExcelTitleCells.Except(WordTitleCells, New CCellStructureCompare()).Count = 0) Then

                        ' Reached when every compared cell on both sides maps to a Word column, or
                        ' when header counts and header structure agree. Rows change below the
                        ' titles, then every compared Excel cell is written, which also overwrites
                        ' text copied into cloned rows.
                        ReturnType = 1
                        ''''删除行
                        ''''根据标题栏可能要新增行
                        AddOrDelTableRow(Table, rowdif, TitleCount)
                        WriteDataToOneBookMark_xml(Table, fromE2W)
                        Return (ReturnType, False)


                    End If

                Else ''判断word新增
                    ''列数不相等
                    ''找到表格不是独有的列  如果是excel的表格列相对于word少了，那么word里是存在excel表格的表头数据单元格的
                    If dif <> 0 AndAlso fromE2W.FirstOrDefault(Function(n As CCell) n.VMergeCell = False AndAlso n.WordCoIndex > 0) Is Nothing AndAlso fromW2E.FirstOrDefault(Function(n As CCell) n.VMergeCell = False AndAlso n.WordCoIndex > 0) Is Nothing Then

                        ' Taken only when neither side has a cell that is both mapped to a Word
                        ' column and not vertically merged. Any row-count difference is corrected
                        ' after the columns.
                        ReturnType = 2
                        ''''删除列

                        AddOrDelTableCol_NoMergeCell(Table, dif, "修改表头")
                        '''''替换其它单元格(先删除列再填写值，因为删除列无法删除合并单元格，混合方式删除位置不确定)
                        If rowdif <> 0 Then
                            AddOrDelTableRow(Table, rowdif, TitleCount)
                        End If


                        WriteDataToOneBookMark_xml(Table, fromE2W)
                        Return (ReturnType, False)
                    End If


                End If



            End If

            ' Fallback for every case the branches above did not handle. UpdateTableStructure
            ' returns the title flag that the rewrite then uses, and cell alignment from CellAli
            ' is applied last.
            ReturnType = 5
            UpdateTitle = CWriteExcelToWord_xml.UpdateTableStructure(Table, ExcelTable.ColsCount, TitleCount, UpdateTitle)
            CWriteExcelToWord_xml.WriteExcelToWord_MsFormatXml(ExcelTable, Table, TitleCount, UpdateTitle, RowHeight, LieRelationshipDic)
            CSetTableCellFormat_Xml.SetOneTableCellAli_xml(Table, CellAli)
            Return (ReturnType, False)

        Catch ex As Exception
            ' Any exception, including one thrown by the helpers, is shown to the user and
            ' reported as Item2 = True with ReturnType as it stood. An edit may therefore already
            ' be partly applied.
            MessageBox.Show(ex.ToString(), "错误", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return (ReturnType, True)
        Finally

        End Try

    End Function


    ''' <summary>
    ''' 将excel的值填写到一个书签中
    ''' </summary>
    ''' <param name="Table"></param>
    ''' <param name="ExcelCells"></param>
    ''' <remarks></remarks>
    Private Shared Sub WriteDataToOneBookMark_xml(ByVal Table As Object, ByVal ExcelCells As IEnumerable(Of CCell))
        Try
            Dim WordTable As DocumentFormat.OpenXml.Wordprocessing.Table = Table
            For Each cc In ExcelCells

                ' RowIndex and WordCoIndex are 1-based, hence the -1: RowIndex 3 and WordCoIndex 2
                ' select the third direct row and its second cell. Indexing an IEnumerable in VB
                ' uses ElementAtOrDefault, so an out-of-range row yields Nothing. There is no
                ' Catch here, so the resulting exception reaches the caller's handler.
                Dim ARow = WordTable.Elements(Of DocumentFormat.OpenXml.Wordprocessing.TableRow)(cc.RowIndex - 1)

                ''从包含 Boo 的元素中获取第 x 个元素
                Dim TableCell As DocumentFormat.OpenXml.Wordprocessing.TableCell = ARow.Elements(Of DocumentFormat.OpenXml.Wordprocessing.TableCell)(cc.WordCoIndex - 1)

                CXmlParagraph.ModifyTableCellText(TableCell, cc.CellText)

            Next
            WordTable = Nothing
        Finally

        End Try
    End Sub

    ''' <summary>
    ''' 通过增加或删除行更新表格 
    ''' </summary>
    ''' <param name="Table"></param>
    ''' <param name="dif"></param>
    ''' <remarks></remarks>
    Private Shared Sub AddOrDelTableRow(ByVal Table As Object, dif As Integer, TitleCount As Integer)
        Dim WordTable As DocumentFormat.OpenXml.Wordprocessing.Table = Table


        ' Elements is lazy and is evaluated again on each index. After a removal,
        ' WordTr(TitleCount) therefore yields the row that moved into that position. It only
        ' includes direct rows, so rows of nested tables are skipped.
        Dim WordTr As IEnumerable(Of DocumentFormat.OpenXml.Wordprocessing.TableRow) = WordTable.Elements(Of DocumentFormat.OpenXml.Wordprocessing.TableRow)()
        Dim LastTableRow As DocumentFormat.OpenXml.Wordprocessing.TableRow

        Dim lastcc As DocumentFormat.OpenXml.Wordprocessing.TableRow
        Dim AddOrDelCount As Integer = dif


        ''添加行
        If AddOrDelCount > 0 Then

            ' Zero-based index TitleCount is the first row after the titles; with TitleCount 1 it
            ' is the second row. If no such row exists, ElementAtOrDefault gives Nothing and the
            ' last row serves as the template.
            LastTableRow = WordTr(TitleCount)
            If LastTableRow Is Nothing Then
                LastTableRow = WordTr.LastOrDefault()
            End If

            For y As Integer = 1 To dif
                ' A deep clone keeps the template's cells and formatting. TableHeader is stripped
                ' so that a copy of a header-flagged row does not repeat at the top of each page.
                lastcc = LastTableRow.CloneNode(True)
                If lastcc.TableRowProperties IsNot Nothing Then lastcc.TableRowProperties.RemoveAllChildren(Of DocumentFormat.OpenXml.Wordprocessing.TableHeader)()
                ' Each clone is inserted directly after the template. With TitleCount 1 and dif 2,
                ' the new rows become rows 3 and 4, and the existing body rows shift down.
                WordTable.InsertAfter(lastcc, CType(LastTableRow, DocumentFormat.OpenXml.OpenXmlElement))
            Next

        ElseIf AddOrDelCount < 0 Then

            ' 0 - dif turns a negative difference into a count, so -3 gives 3 passes. Each pass
            ' removes the first row after the titles, so original rows TitleCount+1 to
            ' TitleCount+3 are deleted and the title rows stay.
            For x As Integer = 1 To 0 - dif
                ''删除行   
                LastTableRow = WordTr(TitleCount)
                WordTable.RemoveChild(Of DocumentFormat.OpenXml.Wordprocessing.TableRow)(LastTableRow)
            Next

        End If

        WordTable = Nothing

    End Sub

End Class
