' Shared helpers that edit Open XML Word tables and save a regenerated document. The table
' routines add or remove trailing columns, delete data rows whose chosen columns hold no text, and
' mark leading rows as repeating header rows. Saving relies on shared fields set before
' SaveWordDocument is called: SetWordbookmark1, wordpath, WordFileStream and an existing
' HeaderList. SaveWordDocument first records header relationship IDs into HeaderList. It then
' writes a new document into the application directory, copies it over the original file, and
' closes the stream whatever happens.
Imports System.IO
Imports System.Text
Imports System.Windows.Forms
Imports DocumentFormat.OpenXml
Imports DocumentFormat.OpenXml.Packaging
Imports DocumentFormat.OpenXml.Wordprocessing

Partial Public Class CWriteExcelToWord_xml

    Private Shared wordpath As String
    Private Shared SetWordbookmark1 As CWordReadHelper
    Private Shared WordFileStream As FileStream
    Private Shared ImagePath As String
    Private Shared headerpath As String
    ''' <summary>
    ''' Must already be created before ModifyHeaderXml runs; entries are only appended to it here.
    ''' </summary>
    Private Shared HeaderList As List(Of CSaveXmlHeader)

    ''' <summary>
    ''' 增加/减少表格列数
    ''' </summary>
    ''' <param name="Table"></param>
    ''' <param name="AddCols">增加减少列数</param>
    ''' <param name="ColumnWidth">增加列的列宽参数，Grid列中各列的Cols数量（非表格宽度）</param>
    ''' <remarks></remarks>
    Public Shared Sub AddOrDelTableCol_NoMergeCell(Table As Table, AddCols As Integer, Optional ColumnWidth As String = "2000")
        '下面代码来自官网，原理是设置GridColumn的W:w属性
        Dim NewTable As Table

        NewTable = Table
        ' An AddCols of zero matches neither case, so the table is left unchanged.
        Select Case AddCols
            Case Is > 0
                'Get the grid and its columns.
                Dim Grid As TableGrid = NewTable.Descendants(Of TableGrid).FirstOrDefault
                ' The query is lazy and is re-read on each pass, so a later pass clones the cell
                ' that the previous pass appended.
                Dim LastTableRows As IEnumerable(Of TableRow) = NewTable.Elements(Of TableRow)
                ' The Byte counter limits a single call to 255 columns; a larger AddCols overflows
                ' in CByte.
                For Cols1 As Byte = 1 To CByte(AddCols)
                    '加可选宽度，默认2000
                    Grid.AppendChild(Of GridColumn)(New GridColumn With {.Width = ColumnWidth})
                    For Each TableLastRow As TableRow In LastTableRows
                        ' Cloning copies the last cell's properties and text. For example, with
                        ' AddCols=2 each three-cell row gains two copies of its third cell, and
                        ' the grid gains two columns of width ColumnWidth.
                        Dim newCell As TableCell = CType(TableLastRow.Elements(Of TableCell).Last.Clone, TableCell)
                        TableLastRow.AppendChild(Of TableCell)(newCell)
                    Next
                Next
            Case Is < 0
                Dim LastTableRows As IEnumerable(Of TableRow) = NewTable.Elements(Of TableRow)
                'Get the grid and its columns.
                Dim Grid As TableGrid = NewTable.Descendants(Of TableGrid).FirstOrDefault
                Dim GridColCount As Integer = Grid.Descendants(Of GridColumn).Count
                For Cols2 As Byte = 1 To CByte(-AddCols)
                    ' Columns are removed from the right, as grid entries and as the last cell of
                    ' every row; asking to remove more columns than exist throws from Last.
                    Grid.RemoveChild(Of GridColumn)(Grid.Elements(Of GridColumn).Last)
                    For Each TableLastRow As TableRow In LastTableRows
                        TableLastRow.RemoveChild(Of TableCell)(TableLastRow.Elements(Of TableCell).Last)
                    Next
                Next
        End Select
        NewTable = Nothing
    End Sub

    ''' <summary>
    ''' 删除指定列全部为空的数据行（标题行除外）
    ''' </summary>
    ''' <param name="Table"></param>
    ''' <param name="blankColExplain">空列说明：1,2,4,12=第一列，第二列，第四列，第12列为空列</param>
    ''' <param name="TitleCount">标题行数</param>
    ''' <remarks></remarks>
    Private Shared Sub SpliteBlankCols(Table As Object, blankColExplain As Object, TitleCount As Byte)
        Try
            ' A Nothing or empty explanation means no columns to test, so no rows are removed.
            If Len(blankColExplain) = 0 Then Exit Sub

            ' Yields 1-based column numbers, which is why each index below subtracts one.
            Dim blankColList As List(Of Integer) = CWordTableTitleInfo.ExplainBlankCols(DirectCast(blankColExplain, String))

            Dim Rows As Integer = CType(Table, OpenXmlElement).Elements(Of TableRow)().Count
            Dim LastTableCellList As IEnumerable(Of TableCell)

            Dim strBuilder As New StringBuilder

            ' Walking backwards keeps the indexes of unvisited rows stable after a removal.
            ' Stopping at TitleCount protects the title rows: with 10 rows and TitleCount=2, rows
            ' 9 down to 2 are tested.
            For EorRowIndx As Integer = Rows - 1 To TitleCount Step -1
                '每循环一次，清理一次，否则会一直累加，当空列时判断不出空行
                strBuilder.Clear()
                LastTableCellList = CType(Table, OpenXmlElement).Elements(Of TableRow)(EorRowIndx).Elements(Of TableCell)()

                '获取空列(blankColExplain="1,2,4")
                For Each eorBlankCol As Integer In blankColList
                    '迭代空列
                    If LastTableCellList(eorBlankCol - 1) IsNot Nothing Then
                        If LastTableCellList(eorBlankCol - 1).Descendants(Of Run)() Is Nothing Then
                            strBuilder.Append("")
                        Else
                            ' Joins every Text node in the cell, so a cell containing only spaces
                            ' counts as not blank.
                            strBuilder.Append(String.Join("", LastTableCellList(eorBlankCol - 1).Descendants(Of Text)().Select(Function(t) t.Text).ToArray))
                        End If
                    Else
                        '无此列
                        strBuilder.Append("")
                    End If
                Next

                ' The row is removed only if all listed columns together produce no text.
                If String.Equals(String.Empty, strBuilder.ToString) Then
                    '删除该行
                    CType(Table, OpenXmlCompositeElement).RemoveChild(Of TableRow)(CType(Table, OpenXmlElement).Elements(Of TableRow)(EorRowIndx))
                End If
            Next
        Catch ex As Exception
            ' Any error stops the scan; rows already removed stay removed.
            MessageBox.Show(ex.Message, Language.GetLanguage(3558), MessageBoxButtons.OK, MessageBoxIcon.Hand)
        Finally

        End Try
    End Sub

    ''' <summary>
    ''' 将表格前几行设为在每页重复显示的标题行
    ''' </summary>
    ''' <param name="Table"></param>
    ''' <param name="TitleCount">标题行数</param>
    ''' <remarks></remarks>
    Public Shared Sub ReptTableTitile(Table As Table, TitleCount As Byte)
        Dim NewTable As Table = Table
        Dim EorRow As TableRow

        Dim NewtrPr As TableRowProperties
        Dim newTableHeader As TableHeader
        For irow As Byte = 0 To TitleCount - 1
            newTableHeader = New TableHeader
            EorRow = NewTable.Elements(Of TableRow)(irow)
            Dim myTableRowPropertiesList As IEnumerable(Of TableRowProperties)
            myTableRowPropertiesList = EorRow.Elements(Of TableRowProperties)
            Dim haveTableRowProperties As Boolean = myTableRowPropertiesList.Count > 0
            If haveTableRowProperties = True Then
                NewtrPr = myTableRowPropertiesList.ElementAt(0)
                ' Clearing any existing TableHeader first keeps repeated calls from stacking
                ' duplicate markers.
                NewtrPr.RemoveAllChildren(Of TableHeader)()
            Else
                NewtrPr = New TableRowProperties
                ' The row properties go after the property exceptions, or first in the row when
                ' there are none, so they stay ahead of the cells.
                EorRow.InsertAfter(NewtrPr, EorRow.GetFirstChild(Of TablePropertyExceptions)())
            End If

            NewtrPr.Append(New OpenXmlElement() {newTableHeader})
        Next
        NewTable = Nothing
    End Sub

    Public Shared Sub SaveWordDocument()
        ' Both paths join the prefix from GetLanguage(7478) with a file name taken from the opened
        ' document.
        ImagePath = Language.GetLanguage(7478) & Path.GetFileName(SetWordbookmark1.fs.Name)
        headerpath = Language.GetLanguage(7478) & Path.GetFileName(SetWordbookmark1.MainDocumentPart.Uri.ToString)

        Try
            ' HeaderList must be filled before FullParaText hands it to writeToWordDocx.
            Call ModifyHeaderXml()

            FullParaText()
        Finally
            ' The original stream is closed even when writing fails.
            WordFileStream.Close()
        End Try
    End Sub

    ''' <summary>
    ''' 记录各页眉部件的关系ID及对应的文件路径
    ''' </summary>
    ''' <remarks></remarks>
    Private Shared Sub ModifyHeaderXml()

        Dim headers As IEnumerable(Of HeaderPart) = SetWordbookmark1.MainDocumentPart.HeaderParts
        If headers IsNot Nothing Then
            For Each header As HeaderPart In headers
                Dim docParts As IEnumerable(Of IdPartPair) = SetWordbookmark1.MainDocumentPart.Parts
                If docParts IsNot Nothing Then
                    'Get part id
                    For Each eachPart As IdPartPair In docParts
                        ' A header part's relationship ID is found by matching it against the main
                        ' part's ID/part pairs; the search stops at the first match.
                        If header.Equals(eachPart.OpenXmlPart) = True Then
                            'New a object
                            Dim newObj As New CSaveXmlHeader(eachPart.RelationshipId, Language.GetLanguage(7478) & Path.GetFileName(header.Uri.ToString))
                            HeaderList.Add(newObj)
                            Exit For
                        End If
                    Next
                End If
            Next
        End If

    End Sub

    ''' <summary>
    ''' 生成新的Word文档，并用其覆盖原文件
    ''' </summary>
    ''' <remarks></remarks>
    Private Shared Sub FullParaText()
        Dim StyleDocPath As String
        ' A temporary copy with the same file name is built in the application base directory.
        StyleDocPath = AppDomain.CurrentDomain.BaseDirectory & Path.GetFileName(wordpath)

        writeToWordDocx(wordpath, ImagePath, headerpath, StyleDocPath, HeaderList)

        ' The temporary output overwrites the original file and is then deleted.
        File.Copy(StyleDocPath, wordpath, True)
        File.Delete(StyleDocPath)
    End Sub
End Class
