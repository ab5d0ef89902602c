' Builds an output .docx and fills Word tables from spreadsheet cell data using Open XML.
' writeToWordDocx copies the package held in the shared g_WordRead stream into a new zip, entry by
' entry. While copying, it swaps in new document.xml and settings.xml and matches header parts to
' new XML through GetRelationshipList and GetHeaderXml. WriteExcelToWord_MsFormatXml appends one
' TableRow per selected row index of a CExcelTable and sizes each cell from the table grid via
' GetColsWidth. UpdateTableStructure, AddTableColumns_Xml and the removal helpers reshape an
' existing table's grid, rows and borders, or remove the table.
Imports DocumentFormat.OpenXml
Imports DocumentFormat.OpenXml.Packaging
Imports DocumentFormat.OpenXml.Wordprocessing
Imports System.IO
Imports System.Text
Imports System.Xml

Partial Public Class CWriteExcelToWord_xml

    ''' <summary>
    ''' Supplies the font size given to every cell built in WriteExcelToWord_MsFormatXml, so it must
    ''' be assigned before that method runs.
    ''' </summary>
    Private Shared g_Font As CCFont
    ''' <summary>
    ''' Its fs stream is the source package that writeToWordDocx reads, so it must be set and
    ''' readable before that call.
    ''' </summary>
    Private Shared g_WordRead As CWordReadHelper
    ''' <summary>
    ''' Table number used only in the error record and message when building rows fails.
    ''' </summary>
    Private Shared g_CurTableCount As Integer

    ''' <summary>
    ''' word文件替换保存为文件(直接操作Xml)--word2010(word2010以上版本兼容)
    ''' 替换word中的document.xml，settins.xml(settins.xml影响页眉页脚奇偶页设置)，HEAD.xml(用于保存页眉) 文件
    ''' </summary>
    ''' <param name="sourceFilePath"></param>
    ''' <param name="docxml"></param>
    ''' <param name="settingxml"></param>
    ''' <param name="outFilePath"></param>
    ''' <param name="myHeaderList"></param>
    Public Shared Sub writeToWordDocx(ByVal sourceFilePath As String, ByVal docxml As String, ByVal settingxml As String, ByVal outFilePath As String, ByVal myHeaderList As List(Of CSaveXmlHeader))
        '将word副本替换内容生成zipOutputStream
        Dim zipOutputStream As ICSharpCode.SharpZipLib.Zip.ZipOutputStream = New ICSharpCode.SharpZipLib.Zip.ZipOutputStream(File.Create(outFilePath))
        ' Declared outside the Try so Finally can close it; the output file already exists at this
        ' point, so a failure here still leaves an output file behind.
        Dim zipFile As ICSharpCode.SharpZipLib.Zip.ZipFile = Nothing
        Try

        '将fs文件放到zipfile中
        zipFile = New ICSharpCode.SharpZipLib.Zip.ZipFile(g_WordRead.fs)
        ' Read once up front so each header entry met below can be mapped from its part name to
        ' its relationship Id.
        Dim myRelationshipList = GetRelationshipList(zipFile)


        Dim zipEnum As IEnumerator
        zipEnum = zipFile.GetEnumerator
        ' Every source entry is visited once, in source order; replaced parts get new bytes, other
        ' parts are copied as they are.
        Do While zipEnum.MoveNext
            Dim zipEntry As ICSharpCode.SharpZipLib.Zip.ZipEntry
            zipEntry = zipEnum.Current
            If zipEntry.Name = "word/document.xml" Then

                '对于document.xml写入xml
                Dim bytes11 = Encoding.UTF8.GetBytes(docxml)

                ' Only the entry name is carried into the new ZipEntry; other metadata of the
                ' source entry is not copied.
                zipOutputStream.PutNextEntry(New ICSharpCode.SharpZipLib.Zip.ZipEntry(zipEntry.Name))
                zipOutputStream.Write(bytes11, 0, bytes11.Length)
                zipOutputStream.CloseEntry()

            ElseIf zipEntry.Name = "word/settings.xml" Then

                '对于settings.xml写入xml
                Dim bytes22 = System.Text.Encoding.UTF8.GetBytes(settingxml)

                zipOutputStream.PutNextEntry(New ICSharpCode.SharpZipLib.Zip.ZipEntry(zipEntry.Name))
                zipOutputStream.Write(bytes22, 0, bytes22.Length)
                zipOutputStream.CloseEntry()

            ElseIf zipEntry.Name.IndexOf("word/header") = 0 Then

                '对于页眉写入xml
                Dim myXmlHeader = GetHeaderXml(zipEntry.Name, myRelationshipList, myHeaderList)
                ' When no new header XML matches, nothing is written for this entry, so that
                ' header part is left out of the output package.
                If Not myXmlHeader Is Nothing Then
                    Dim bytes33 = System.Text.Encoding.UTF8.GetBytes(myXmlHeader.HeaderXml)
                    zipOutputStream.PutNextEntry(New ICSharpCode.SharpZipLib.Zip.ZipEntry(zipEntry.Name))
                    zipOutputStream.Write(bytes33, 0, bytes33.Length)
                    zipOutputStream.CloseEntry()
                End If

            Else

                '流写入 ---未改文件
                Using inputStream As Stream = zipFile.GetInputStream(zipEntry.ZipFileIndex)
                Dim byts As Byte()
                ' The buffer is sized from the entry's uncompressed Size; a size of 0 gives an
                ' empty array and an empty entry.
                ReDim byts(zipEntry.Size - 1L)
                zipOutputStream.PutNextEntry(New ICSharpCode.SharpZipLib.Zip.ZipEntry(zipEntry.Name))
                Dim readTotal As Integer = 0
                Do While readTotal < byts.Length
                    ' Read may return fewer bytes than requested, so the loop keeps reading until
                    ' the buffer is full or the stream ends.
                    Dim readCount As Integer = inputStream.Read(byts, readTotal, byts.Length - readTotal)
                    If readCount <= 0 Then Exit Do
                    readTotal += readCount
                Loop
                For i = 0 To byts.Length - 1
                    zipOutputStream.WriteByte(byts(i))
                Next
                zipOutputStream.CloseEntry()
                End Using

            End If

        Loop
        Finally
        ' Closing the output stream finishes the archive; the file is only a complete zip after
        ' this runs, even when an exception was thrown.
        zipOutputStream.Close()
        If zipFile IsNot Nothing Then zipFile.Close()
        End Try
    End Sub

    ''' <summary>
    ''' 获取页眉于Xml的对照及内容
    ''' </summary>
    ''' <param name="name2">传入目标值(如word/header1.xml)</param>
    ''' <param name="zhanduanList1">页眉名称与XMLid的对照</param>
    ''' <param name="xmlHeaderList1">新生成XML组</param>
    ''' <returns></returns>
    Private Shared Function GetHeaderXml(ByVal name2 As Object, ByVal zhanduanList1 As List(Of CMyRelationship), ByVal xmlHeaderList1 As List(Of CSaveXmlHeader)) As CSaveXmlHeader
        ' Two-step lookup from part name to relationship Id to new XML. For example, a
        ' relationship with Target "word/header1.xml" and Id "rId8" returns the header whose Id is
        ' "rId8". The first match wins, and Nothing is returned when either step finds nothing.
        For Each item In zhanduanList1
            If item.Target = name2 Then
                For Each xmlHeader In xmlHeaderList1
                    If xmlHeader.Id = item.Id Then '匹配id
                        Return xmlHeader
                    End If
                Next
            End If
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' 获取关系列表(此方法要求只读一个节)
    ''' </summary>
    ''' <param name="zipFile"></param>
    ''' <returns></returns>
    Private Shared Function GetRelationshipList(ByVal zipFile) As List(Of CMyRelationship)
        Dim myRelationships = New List(Of CMyRelationship)
        ' Reads the main document's relationships part, where each header part is listed with its
        ' Id.
        Dim zipDocumentXmlRels = zipFile.GetEntry("word/_rels/document.xml.rels")
        Dim myDoc = New XmlDocument()
        myDoc.Load(zipFile.GetInputStream(zipDocumentXmlRels))
        Dim root As XmlElement = myDoc.DocumentElement
        Dim nodeListRes As XmlNodeList
        nodeListRes = root.GetElementsByTagName("Relationship")

        If Not nodeListRes Is Nothing Then
            For Each xn1 As XmlNode In nodeListRes
                Dim myRelationship = New CMyRelationship
                Dim xe1 As XmlElement = CType(xn1, XmlElement) '节点转元素
                Dim xeAttrs = xe1.Attributes
                ' An attribute that is absent leaves the matching property as Nothing, so that
                ' relationship can never match.
                For Each item As XmlAttribute In xeAttrs

                    If item.Name = "Id" Then
                        myRelationship.Id = item.InnerText
                    ElseIf item.Name = "Target" Then
                        ' The prefix makes targets directly comparable with zip entry names, so
                        ' "header1.xml" becomes "word/header1.xml".
                        myRelationship.Target = ("word/" & item.InnerText)
                    End If
                Next

                myRelationships.Add(myRelationship)
            Next
        End If
        Return myRelationships
    End Function

    ''' <summary>
    ''' Returns Nothing on success and a CUpdateErrorResult on failure. Rows are appended after
    ''' whatever rows the table already holds.
    ''' </summary>
    Public Shared Function WriteExcelToWord_MsFormatXml _
              (ByVal MyCExcelTable As CExcelTable,
              ByVal Table As Table,
              ByVal TitleCount As Byte,
              ByVal UpdateTitle As Boolean,
              ByVal RowHeight As Integer,
              Optional ByVal LieRelationshipDic As Dictionary(Of Integer, Integer) = Nothing) As CUpdateErrorResult

        Dim CRow As TableRow
        Dim tableCell As TableCell
        Dim CellIndex As Integer


        Dim LevelList As List(Of Integer)


        Dim GridColumns As IEnumerable(Of GridColumn)
        Dim ChildCCList As List(Of CCell)

        Try


            GridColumns = Table.Descendants(Of GridColumn)()


            Dim ColsWidth As String

            ''查询出有多少行
            If UpdateTitle Then
                ' With UpdateTitle all row indexes are rebuilt; otherwise title rows are skipped,
                ' so TitleCount 2 over rows 0 to 5 selects 2, 3, 4 and 5.
                LevelList = (From c As CCell In MyCExcelTable.CellsValue Select c.CellRowindex Distinct).ToList
                '更新
            Else
                LevelList = (From c As CCell In MyCExcelTable.CellsValue Where c.CellRowindex >= TitleCount Select c.CellRowindex Distinct).ToList
                '不更新
            End If

            Dim Xs As Double = 240

            For Each Level In LevelList
                ' CellIndex restarts at 0 for each row and counts cells, not grid columns; it is
                ' passed as the first grid column for the width lookup.
                CellIndex = 0
                CRow = New TableRow


                ''查询出第几行有几列
                ChildCCList = (From c In MyCExcelTable.CellsValue Where c.CellRowindex = Level).ToList

                For Each cc As CCell In ChildCCList

                    ColsWidth = GetColsWidth(GridColumns, CellIndex, cc.GridspanCount)
                    tableCell = WriteExcelToWord_MsFormatXml_ByStackPanel(cc, False, ColsWidth, Xs, g_Font.FontSize)

                    CRow.Append(tableCell)
                    CellIndex += 1
                Next


                ' Height is applied after all cells are in place, then the finished row is
                ' appended to the table.
                SetTableRowHeight(CRow, RowHeight)

                Table.Append(CRow)

            Next


            Return Nothing

        Catch ex As Exception
            ' On any failure the error is shown and the table is marked through AddUpdateXMLError.
            ' Rows appended before the failure stay in the table.
            MessageBox.Show(ex.ToString, MyString.Constring2, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Call CToolUtils.AddUpdateXMLError(True, Table, g_CurTableCount, False)

            Return New CUpdateErrorResult(4, (New CWordTableTitleInfo With {.TitleInfo = CXmlTable.GetOneTableCaption_Xml(Table)}).ErrorStr, String.Format(My.Resources.UpdateMsg.UpdateTableError, g_CurTableCount), True)

        End Try
    End Function
    ''' <summary>
    ''' 获取列宽度
    ''' </summary>
    ''' <param name="gridColumns"></param>
    ''' <param name="tcIndex"></param>
    ''' <returns></returns>
    Public Shared Function GetColsWidth(ByVal gridColumns As IEnumerable(Of GridColumn), ByVal tcIndex As Integer, ByVal gridspanCount As Integer) As String
        ' Sums the widths of the grid columns the cell spans, starting at tcIndex. Widths 1500,
        ' 2000 and 2500 with tcIndex 0 and span 2 give "3500". The grid query is lazy, so each
        ' call reads the table's current columns.
        Try
            If gridColumns.Count > 0 Then
                Dim mySize As String = gridColumns.ElementAt(tcIndex).Width
                Dim mySizeI As Integer = Integer.Parse(mySize)
                If gridspanCount > 1 Then
                    For i = 1 To gridspanCount - 1
                        mySizeI = mySizeI + Integer.Parse(gridColumns.ElementAt(tcIndex + i).Width)
                    Next
                End If
                Return mySizeI.ToString
            Else
                ' An empty grid, an index past the last column, or a width that is not an integer
                ' all end with Nothing; the last two also show the error.
                Return Nothing
            End If
        Catch ex As Exception
            MessageBox.Show(ex.ToString, MyString.Constring2, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return Nothing
    End Function

    ''' <summary>
    ''' 调整表格列数并清除数据行
    ''' </summary>
    ''' <param name="tableObj"></param>
    ''' <param name="colsCount"></param>
    ''' <param name="titleCount"></param>
    ''' <param name="rebuild"></param>
    ''' <returns></returns>
    Private Shared Function UpdateTableStructure(ByVal tableObj As Object, ByVal colsCount As Integer, ByVal titleCount As Byte, ByVal rebuild As Boolean) As Boolean
        Try
            ' CByte throws for more than 255 columns; the exception is caught, so the method
            ' returns False.
            Dim oldColsCount As Byte = CByte(CXmlTable.GetTableColumnsCount(tableObj))
            Dim addCols As Integer = colsCount - oldColsCount
            ' A change in column count resets table width and layout, adds or removes grid
            ' columns, and forces a full rebuild because existing rows no longer match the grid.
            If addCols <> 0 Then
                CXmlTable.SetTableWidth(CType(tableObj, Table), 1, 5000)
                CXmlTable.SetTableLayout(tableObj, 1)
                AddTableColumns_Xml(CType(tableObj, Table), addCols)
                rebuild = True
            End If
            If rebuild Then
                CType(tableObj, OpenXmlElement).RemoveAllChildren(Of TableRow)()
            Else
                Dim rows As IEnumerable(Of TableRow) = CType(tableObj, OpenXmlElement).Descendants(Of TableRow)()
                Dim lastIndex As Integer = rows.Count - 1
                ' Keeps the first titleCount rows and removes the rest from the end backwards, so
                ' 6 rows with titleCount 2 lose rows 5, 4, 3 and 2. Going backwards keeps the
                ' lazily re-evaluated indexes valid.
                For i As Integer = lastIndex To titleCount Step -1
                    rows.ElementAtOrDefault(i).Remove()
                Next
            End If
            ' True tells the caller that title rows were also removed and must be rebuilt; False
            ' is also returned after an error.
            Return rebuild
        Catch ex As Exception
            MessageBox.Show(ex.ToString, MyString.Constring2, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return False
    End Function

    ''' <summary>
    ''' 删除表格
    ''' </summary>
    ''' <param name="tableObj"></param>
    Private Shared Sub RemoveTable(ByVal tableObj As Object)
        ' Requires the table to sit directly in the Body; a table nested elsewhere makes the cast
        ' throw.
        Dim body As Body = CType(CType(tableObj, Table).Parent, Body)
        body.RemoveChild(Of Table)(CType(tableObj, Table))
    End Sub

    ''' <summary>
    ''' 删除单元格边框
    ''' </summary>
    ''' <param name="tableObj"></param>
    Private Shared Sub RemoveTableCellBorders(ByVal tableObj As Object)
        Dim bordersList As IEnumerable(Of TableCellBorders) = CType(tableObj, OpenXmlElement).Descendants(Of TableCellBorders)()
        If bordersList IsNot Nothing Then
            ' ToList takes a snapshot, since removing elements while enumerating the live
            ' Descendants query would break the iteration.
            For Each borders As TableCellBorders In CType(tableObj, OpenXmlElement).Descendants(Of TableCellBorders)().ToList()
                borders.Remove()
            Next
        End If
    End Sub

    ''' <summary>
    ''' 增加或删除表格列
    ''' </summary>
    ''' <param name="Table"></param>
    ''' <param name="AddCols"></param>
    ''' <param name="ColumnWidth"></param>
    Public Shared Sub AddTableColumns_Xml(ByVal Table As Table, ByVal AddCols As Integer, Optional ByVal ColumnWidth As String = "2000")
        ' Only the first TableGrid's GridColumn entries change; cells in existing rows are left
        ' untouched. A value of 0 does nothing, and magnitudes above 255 overflow CByte.
        Select Case AddCols
            Case Is > 0
                Dim tableGrid As TableGrid = Table.Descendants(Of TableGrid)().FirstOrDefault()
                Dim addCount As Byte = CByte(AddCols)
                For i As Byte = 1 To addCount
                    Dim gridColumn As GridColumn = New GridColumn()
                    gridColumn.Width = ColumnWidth
                    tableGrid.AppendChild(Of GridColumn)(gridColumn)
                Next
            Case Is < 0
                Dim tableGrid As TableGrid = Table.Descendants(Of TableGrid)().FirstOrDefault()
                Dim colCount As Integer = tableGrid.Descendants(Of GridColumn)().Count()
                Dim removeCount As Byte = CByte(0 - AddCols)
                For j As Byte = 1 To removeCount
                    ' Removes from the end, so AddCols -2 on five columns removes index 4 and then
                    ' index 3.
                    tableGrid.RemoveChild(Of GridColumn)(tableGrid.Elements(Of GridColumn)().ElementAtOrDefault(colCount - 1))
                    colCount = colCount - 1
                Next
        End Select
    End Sub
End Class
