' Brings Word tables up to date from the Excel ranges that their table titles point to. It can
' also unlink document-variable fields and table links. UpdateAllTablesAsync picks the tables (the
' selection's or the whole document's) and asks for confirmation. It then takes one of two routes:
' the fast route (UpdateDocumentXmlAsync) edits a copy of the file as XML and copies it back; the
' normal route (UpdateTablesAsync) walks each linked table through Word COM. On the normal route,
' each table's range is read through the running Excel instance via COM if the workbook is open
' (UpdateExcelTable), or straight from the file through NPOI otherwise (UpdateNpoiTable).
' Module-level dictionaries cache workbooks and merge-cell lists by path, and UpdateTablesAsync
' empties them at the start of every run. RunUpdateAsync separately unlinks fields and clears
' table titles, with an optional backup first.
Imports Pelrevan.Word
Imports System.IO
Imports System.Reflection
Imports System.Windows.Forms
Imports Pelrevan.Common
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Word
Imports NPOI.SS.UserModel
Imports WordAddin
Imports ResourceLookup
Imports Application = Microsoft.Office.Interop.Word.Application
Imports Bookmark = Microsoft.Office.Interop.Word.Bookmark
Imports Cell = Microsoft.Office.Interop.Word.Cell
Imports Document = Microsoft.Office.Interop.Word.Document
Imports Field = Microsoft.Office.Interop.Word.Field
Imports Range = Microsoft.Office.Interop.Word.Range
Imports Selection = Microsoft.Office.Interop.Word.Selection
Imports Table = Microsoft.Office.Interop.Word.Table
Imports Tables = Microsoft.Office.Interop.Word.Tables
Imports Task = System.Threading.Tasks.Task

Namespace Global.WordTableUpdate
    Partial Module TableUpdater

        ''' <summary>
        ''' 声明全局变量记录所有Excel表格中的合并单元格信息
        ''' </summary>
        Private List_MergeCells As New Dictionary(Of String, List(Of CExcelMergeCell))

        ''' <summary>
        '''     统一管理所有引用的excel文件对象
        ''' </summary>
        Private ExcelObject As New Dictionary(Of String, Excel.Workbook)

        ''' <summary>
        '''     统一管理所有引用的excel文件对象
        ''' </summary>
        Private ExcelObject_NPOI As New Dictionary(Of String, IWorkbook)

        ''' <summary>
        ''' Reset to False just before each table is written in UpdateTablesAsync, so after a run it
        ''' holds whatever the last table's handling left in it. UpdateAllTablesAsync reads it to
        ''' pick the wording of the single-table notice.
        ''' </summary>
        Private UpdateStyle32 As Boolean
        ''' <summary>
        ''' Also reset before each table is written. When it is True after a successful write,
        ''' UpdateTablesAsync reapplies the row height from the AddTableSet_TableRowheight setting
        ''' to that table.
        ''' </summary>
        Private UpdateStyle_NoDelete_UpdateSinglevalue As Boolean

        ''' <summary>
        ''' 清除表格的标题
        ''' </summary>
        Public Sub ClearTableTitle(ByVal sender As Object)
            ' Clearing the title is what breaks the link. UpdateTablesAsync only updates tables
            ' whose title matches CWordTableTitleInfo.TableTitleReg, so an untitled table is
            ' reported with error code 3 instead of being refreshed.
            CType(sender, Table).Title = ""
        End Sub

        ''' <summary>
        ''' 清除所有表格的标题，返回处理的表格个数
        ''' </summary>
        Public Function ProcessDocumentTables(ByVal sender As Object) As Integer
            ' The application object is only needed here to show progress in Word's status bar.
            Dim aWordApp As Application = WordAddin.AppGlobals.WordApplication
            ' Taken once up front so each status message can show "current of total". The cast
            ' means sender must be a Word Tables collection; RunUpdateAsync passes the tables of
            ' the selected range.
            Dim NumWordTableCount As Integer = CType(sender, Tables).Count
            Dim UpdateCount As Integer
            ' Every table in the collection is cleared without any check, so the returned count
            ' always equals the number of tables enumerated.
            For Each wWordTable As Table In CType(sender, Tables)
                ClearTableTitle(wWordTable)
                UpdateCount += 1
                ' Lets Word repaint between tables so the status-bar progress is actually visible
                ' during a long loop.
                System.Windows.Forms.Application.DoEvents()
                aWordApp.StatusBar = String.Format(ResourceStrings.BoxInt(130592), UpdateCount, NumWordTableCount)
            Next
            ' Clears the progress text so it does not stay in the status bar after the loop.
            aWordApp.StatusBar = ""
            aWordApp = Nothing
            Return UpdateCount
        End Function

        ''' <summary>
        ''' 解除传入的所有域的链接，返回解除的域个数
        ''' </summary>
        Public Function UnlinkFieldsAndCount(ByVal sender As IEnumerable(Of Object)) As Integer
            ' Counts one per element, so the result is the length of the sequence. Each element is
            ' cast to Field in the loop, so the sequence must hold only Word fields.
            Dim UnlinkCount As Integer
            For Each aField As Field In sender
                ' Unlink replaces the field with its current result text, so the value stays in
                ' the document but no longer updates.
                aField.Unlink()
                UnlinkCount += 1
            Next
            Return UnlinkCount
        End Function

        ''' <summary>
        ''' 选中区域中是否含有文档变量的域
        ''' </summary>
        Private Function HasDocVariableField(ByVal sender As Object) As Boolean
            ' Returns early when the selection contains no fields at all.
            If CType(sender, Selection).Fields.Count = 0 Then Return False
            For Each aField As Field In CType(sender, Selection).Fields
                ' One field whose code text matches CDocVariable.MyTextReg is enough.
                ' UpdateAllTablesAsync uses this answer to decide whether document variables
                ' should be updated along with the tables.
                If CDocVariable.MyTextReg.IsMatch(aField.Code.Text) Then Return True
            Next
            Return False
        End Function

        ''' <summary>
        ''' 读取表格边框的配置
        ''' </summary>
        Public Function LoadBorderSettings() As CWordTableBorder_Xml
            Dim aWordTableBorder As New CWordTableBorder_Xml
            ' All border settings come from one dictionary read from the settings store. Item
            ' throws if a key is missing, so every key looked up below must be present.
            Dim aDic As Dictionary(Of String, Object) = Pelrevan.Tools.CDoSql.SearchSetDbToDic(ResourceStrings.BoxInt(81514))
            ' A single colour is converted once and shared by all eight border parts built below.
            Dim ColorVal As String = Pelrevan.Word.CToolUtils.FromColorTo16(CInt(aDic.Item(ResourceStrings.BoxInt(81674))))

            With aWordTableBorder
                ' Each border part has its own on/off flag. When the flag is off, that property of
                ' the returned object is left at its default, and the part's two values are not
                ' read.
                If aDic.Item(ResourceStrings.BoxInt(106288)) = True Then
                    '设置标题行的上边框
                    .TitleTop = New Xml_CBorder(CStr(aDic.Item(ResourceStrings.BoxInt(106260))), CStr(aDic.Item(ResourceStrings.BoxInt(106274))), ColorVal)
                End If

                If aDic.Item(ResourceStrings.BoxInt(106330)) = True Then
                    '设置标题行的下边框
                    .TitleBottom = New Xml_CBorder(CStr(aDic.Item(ResourceStrings.BoxInt(106302))), CStr(aDic.Item(ResourceStrings.BoxInt(106316))), ColorVal)
                End If

                If aDic.Item(ResourceStrings.BoxInt(106372)) = True Then
                    '设置左边框
                    .Left = New Xml_CBorder(CStr(aDic.Item(ResourceStrings.BoxInt(106344))), CStr(aDic.Item(ResourceStrings.BoxInt(106358))), ColorVal)
                End If

                If aDic.Item(ResourceStrings.BoxInt(106414)) = True Then
                    '设置右边框
                    .Right = New Xml_CBorder(CStr(aDic.Item(ResourceStrings.BoxInt(106386))), CStr(aDic.Item(ResourceStrings.BoxInt(106400))), ColorVal)
                End If

                If aDic.Item(ResourceStrings.BoxInt(106460)) = True Then
                    '设置中线（垂直）边框
                    .MidVer = New Xml_CBorder(CStr(aDic.Item(ResourceStrings.BoxInt(106428))), CStr(aDic.Item(ResourceStrings.BoxInt(106444))), ColorVal)
                End If

                If aDic.Item(ResourceStrings.BoxInt(106508)) = True Then
                    '设置横向中线
                    .MidHor = New Xml_CBorder(CStr(aDic.Item(ResourceStrings.BoxInt(106476))), CStr(aDic.Item(ResourceStrings.BoxInt(106492))), ColorVal)
                End If

                If aDic.Item(ResourceStrings.BoxInt(106552)) = True Then
                    '设置尾标题行的上边框
                    .FooterTop = New Xml_CBorder(CStr(aDic.Item(ResourceStrings.BoxInt(106524))), CStr(aDic.Item(ResourceStrings.BoxInt(106538))), ColorVal)
                End If

                If aDic.Item(ResourceStrings.BoxInt(106594)) = True Then
                    '设置尾标题行的下边框
                    .FooterBottom = New Xml_CBorder(CStr(aDic.Item(ResourceStrings.BoxInt(106566))), CStr(aDic.Item(ResourceStrings.BoxInt(106580))), ColorVal)
                End If
            End With
            ' Consumed by UpdateDocumentXmlAsync, which hands it to CWriteExcelToWord_xml for the
            ' fast XML update.
            Return aWordTableBorder
        End Function

        ''' <summary>
        '''     通过Excel程序读取表格域对应的Excel区域
        ''' </summary>
        Public Function UpdateExcelTable(ByVal sender) As (TableAfterExcel As CExcelTable, SheetLastRow As Byte, TableTitleUpdate As Boolean, ColIndexDic As Dictionary(Of Integer, Integer), ErrResult As CUpdateErrorResult)
            ' Only reached when the Excel file is already open (see UpdateTablesAsync). Sender
            ' must be a CreateExcelArgument. Every failure comes back as a tuple with Nothing in
            ' the table slot and an error carrying code 0.
            Dim aExcelObject As Excel.Workbook
            ' Parsing the stored title string yields the Excel path, sheet name, area name and the
            ' other link options used below.
            Dim aTableTitle As New CWordTableTitleInfo() With {.TitleInfo = CType(sender, CreateExcelArgument).TableTitle}
            Dim ErrResult As CUpdateErrorResult = Nothing
            With aTableTitle
                Try
                    Dim ExcelPath As String = .ExcelPath
                    Dim ExcelSheetName As String = .SheetName

                    ' Several Word tables can point to the same workbook, so the bound workbook is
                    ' cached by path. The cache lives until the next UpdateTablesAsync run clears
                    ' it.
                    If ExcelObject.ContainsKey(ExcelPath) = True Then
                        '如果名字重复了就用已有的workbook
                        aExcelObject = ExcelObject.Item(ExcelPath)
                    Else
                        '如果是新名字则新建workbook 加入字典
                        aExcelObject = CType(GetObject(ExcelPath), Excel.Workbook)
                        ExcelObject.Add(ExcelPath, aExcelObject)
                    End If
                    ' Excel's screen updating and alerts are switched off while reading. Every
                    ' exit below, including the Catch, switches them back on.
                    Pelrevan.Word.CToolUtils.AppUpdateAndDisplayAlerts(False, aExcelObject.Application)

                    Dim aWorksheet As Excel.Worksheet
                    ' If the sheet name does not exist, this COM call throws and the Catch returns
                    ' the same code-0 error as a missing area name.
                    aWorksheet = CType(aExcelObject.Worksheets(ExcelSheetName), Excel.Worksheet) ' 获取标签名

                    ' The table's area name must exist as an Excel name on that sheet. Otherwise
                    ' the error is tagged with the Word table object, which CreateExcelArgument
                    ' carries in TableIndex.
                    If aWorksheet Is Nothing OrElse Not Pelrevan.Common.CToolUtils.IsExcelNameExist(aWorksheet, .AreaName, False) Then
                        ErrResult = New CUpdateErrorResult(0, aTableTitle.ErrorStr, CType(sender, CreateExcelArgument).TableIndex, True)
                        Pelrevan.Word.CToolUtils.AppUpdateAndDisplayAlerts(True, aExcelObject.Application)
                        Return (Nothing, Nothing, False, Nothing, ErrResult)
                    End If

                    ' With the expand-group setting on, outline levels up to 8 are shown for rows
                    ' and columns, so grouped rows and columns are expanded on the sheet before it
                    ' is read.
                    If My.Settings.AddTableSet_ExplanGroup Then aWorksheet.Outline.ShowLevels(8, 8)

                    Dim 返回值 As (CExcelTable, CUpdateErrorResult)
                    Dim titlecountNext As Byte
                    Dim LineStyle_Word As Boolean
                    Dim ColIndexDic As Dictionary(Of Integer, Integer) = Nothing

                    ' This is the Word table's header-row count. The reader receives it minus one;
                    ' for example, a table with 2 header rows passes 1.
                    titlecountNext = CType(sender, CreateExcelArgument).TitleCountNext
                    LineStyle_Word = .UpdateHeader <> 0 'Word表格是否更新标题
                    ' When the title holds no column mapping, ColIndexDic stays Nothing and is
                    ' passed on and returned as Nothing.
                    If Len(.LieRelationship) > 0 Then ColIndexDic = CWordTableTitleInfo.ExplainLieRelationship(.LieRelationship)

                    返回值 = CExcelAreaToList_COM.ExcelAreaToList_Com(aWorksheet, aTableTitle, titlecountNext - 1, CType(sender, CreateExcelArgument).ColsCount, ColIndexDic)
                    Pelrevan.Word.CToolUtils.AppUpdateAndDisplayAlerts(True, aExcelObject.Application)
                    ' An error from the reader is tagged with the Word table and marked TableOrVar
                    ' True, the same as the errors this method builds itself.
                    ErrResult = 返回值.Item2
                    If ErrResult IsNot Nothing Then
                        ErrResult.Tag = CType(sender, CreateExcelArgument).TableIndex
                        ErrResult.TableOrVar = True
                    End If
                    ' The second slot, named SheetLastRow, actually carries the header-row count.
                    ' UpdateTablesAsync passes it on when formatting the table.
                    Return (返回值.Item1, titlecountNext, LineStyle_Word, ColIndexDic, ErrResult)

                Catch ex As Exception
                    ' aExcelObject is still Nothing if GetObject itself failed, so alerts are only
                    ' restored when a workbook was obtained.
                    If aExcelObject IsNot Nothing Then Pelrevan.Word.CToolUtils.AppUpdateAndDisplayAlerts(True, aExcelObject.Application)
                    ErrResult = New CUpdateErrorResult(0, aTableTitle.ErrorStr, CType(sender, CreateExcelArgument).TableIndex, True)
                    Return (Nothing, Nothing, False, Nothing, ErrResult)
                Finally

                End Try
            End With
        End Function

        ''' <summary>
        '''     新版本的更新单元格函数，通过NPOI读取Excel区域
        ''' </summary>
        Public Function UpdateNpoiTable(ByVal sender) As (TableAfterExcel As CExcelTable, SheetLastRow As Byte, TableTitleUpdate As Boolean, ColIndexDic As Dictionary(Of Integer, Integer), ErrResult As CUpdateErrorResult)

            ' Used when the file is not open in Excel: the workbook is read straight from disk
            ' through NPOI. The return shape matches UpdateExcelTable, so the caller treats both
            ' routes the same way.
            Try
                Dim aTableTitle As New CWordTableTitleInfo() With {.TitleInfo = CType(sender, CreateExcelArgument).TableTitle}
                Dim TitleRowsCount As Byte
                Dim LineStyle_Word As Boolean '是否更新标题行
                Dim ErrResult As CUpdateErrorResult = Nothing
                With aTableTitle
                    Dim ExcelPath As String = .ExcelPath
                    Dim ExcelSheetName As String = .SheetName
                    Dim ExcelAreaName As String = .AreaName
                    Dim aISheet As ISheet

                    ' NPOI workbooks are cached by path. On first use, GetISheet opens the file
                    ' and returns both the workbook, which is stored, and the requested sheet.
                    If ExcelObject_NPOI.ContainsKey(ExcelPath) = True Then
                        '如果名字重复了就用已有的workbook
                        aISheet = CNpoiExcelReaderHelper.GetISheet(ExcelObject_NPOI.Item(ExcelPath), ExcelSheetName)
                    Else
                        '如果是新名字则新建workbook 加入字典
                        Dim aExcel32 As (IWorkbook, ISheet) = CNpoiExcelReaderHelper.GetISheet(ExcelPath, ExcelSheetName)
                        ExcelObject_NPOI.Add(ExcelPath, aExcel32.Item1)
                        aISheet = aExcel32.Item2
                    End If

                    ' A missing sheet yields the same code-0 error that UpdateExcelTable returns
                    ' for a missing name.
                    If aISheet Is Nothing Then
                        ErrResult = New CUpdateErrorResult(0, aTableTitle.ErrorStr, CType(sender, CreateExcelArgument).TableIndex, True)
                        Return (Nothing, Nothing, False, Nothing, ErrResult)
                    End If

                    '判断表格中是否有该域
                    Dim aName As IName = CNpoiExcelReaderHelper.GetIName(aISheet, ExcelAreaName)

                    ' The area name must exist, and a name whose formula contains the #NAME? error
                    ' text is treated the same as a missing one.
                    If aName Is Nothing OrElse aName.RefersToFormula.Contains("#NAME?") Then
                        ErrResult = New CUpdateErrorResult(0, aTableTitle.ErrorStr, CType(sender, CreateExcelArgument).TableIndex, True)
                        Return (Nothing, Nothing, False, Nothing, ErrResult)
                    End If

                    ' Ungrouping only touches the in-memory workbook held in ExcelObject_NPOI,
                    ' which later tables from the same file reuse.
                    If My.Settings.AddTableSet_ExplanGroup Then aISheet.UngroupRow(1, aISheet.LastRowNum)
                    LineStyle_Word = .UpdateHeader <> 0
                    TitleRowsCount = CType(sender, CreateExcelArgument).TitleCountNext
                    Dim ColIndexDic As Dictionary(Of Integer, Integer) = Nothing
                    If Len(.LieRelationship) > 0 Then ColIndexDic = CWordTableTitleInfo.ExplainLieRelationship(.LieRelationship)

                    Dim aMergeCell As List(Of CExcelMergeCell)
                    ' Merge information is cached per "path-sheet" key, for example
                    ' "book.xlsx-Sheet1". Several tables on one sheet therefore share a single
                    ' scan made by GetAllMergeCelllist.
                    If List_MergeCells.ContainsKey($"{ExcelPath}-{ExcelSheetName}") Then
                        '如果名字重复了就用已有的合并单元格信息
                        aMergeCell = List_MergeCells.Item($"{ExcelPath}-{ExcelSheetName}")
                    Else
                        aMergeCell = CExcelAreaToList_NPOI.GetAllMergeCelllist(ExcelPath, ExcelSheetName)
                        List_MergeCells.Add($"{ExcelPath}-{ExcelSheetName}", aMergeCell)
                    End If

                    ' Besides the parsed title, the cached merges and the column mapping, the
                    ' reader gets the header-row count minus one and the Word table's column
                    ' count.
                    Dim GetExcelTable As (CExcelTable, CUpdateErrorResult) = CExcelAreaToList_NPOI.ExcelAreaToList_NPOI(aTableTitle, aMergeCell, TitleRowsCount - 1, CType(sender, CreateExcelArgument).ColsCount, ColIndexDic)
                    Dim aExcelTable As CExcelTable = GetExcelTable.Item1
                    ErrResult = GetExcelTable.Item2

                    ' Error index 2 discards the table entirely; UpdateTablesAsync reacts to that
                    ' code by deleting the Word table. Any other error is returned together with
                    ' the table, but UpdateTablesAsync then overwrites ErrResult with the result
                    ' of writing the table.
                    If ErrResult IsNot Nothing AndAlso ErrResult.ErrResultIndex = 2 Then
                        Return (Nothing, Nothing, False, Nothing, ErrResult)
                    End If
                    Return (aExcelTable, TitleRowsCount, LineStyle_Word, ColIndexDic, ErrResult)

                End With
            Catch ex As Exception
                ' After the message box, Nothing gives a default tuple whose slots are all Nothing
                ' or False. UpdateTablesAsync then finds neither a table nor an error for this
                ' table and records nothing for it.
                MessageBox.Show(ex.ToString, "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return Nothing
            Finally

            End Try
        End Function

        ''' <summary>
        '''     把Excel单元格写入word表格，并合并纵向合并的单元格
        ''' </summary>
        Private Function FillWordTableCells(ByVal sender As Object, ByVal ColRanges As Dictionary(Of Integer, Integer),
           ByVal ThisCells As IEnumerable(Of CCell), ByVal ExcelCellsCount As Integer,
                                    ByVal titlecountNext As Integer) As CUpdateErrorResult
            ' ThisCells is a flat, row-major list: its index advances once for every (row, column)
            ' pair. For example, with ColRanges keys {2,3} and rows 3 to 4, items 0 to 3 go to
            ' cells (3,2), (3,3), (4,2) and (4,3). Rows run from titlecountNext to ExcelCellsCount
            ' inclusive, so ExcelCellsCount acts as the last Word row index.
            Try
                Dim TableBookmarkerr As CUpdateErrorResult
                Dim allbookmarks As New List(Of Bookmark)
                Dim aCCell As CCell
                ' The two captured groups are read as the extra rows and extra columns that a
                ' merge must span from its starting cell.
                Dim aRg As New System.Text.RegularExpressions.Regex("_Toc(\d+)_(\d+)_u")
                Dim wExcelCol As Integer = 0
                Dim wCurrCell As Cell
                '获取word文档中整个表格
                Dim wTable = CType(sender, Table)
                '循环区域所有的行，遍历要放数据的列，纵向合并的起始单元格起个书签

                For R = titlecountNext To ExcelCellsCount
                    For Each wCol In ColRanges

                        ' Only the key of each ColRanges entry is used here, as the Word column
                        ' index.
                        wCurrCell = wTable.Cell(R, wCol.Key)
                        aCCell = ThisCells(wExcelCol)
                        With aCCell
                            ' A cell that is not part of a vertical merge simply receives its
                            ' text.
                            If Not .VMergeCell Then
                                wCurrCell.Range.Text = .CellText
                            Else
                                If .VMergeStart Then
                                    wCurrCell.Range.Text = .CellText
                                    ' The bookmark name records the span as VMergeCount-1 extra
                                    ' rows and GridspanCount-1 extra columns. The dash-free GUID
                                    ' keeps names unique when several merges share the same span.
                                    allbookmarks.Add(wCurrCell.Range.Bookmarks.Add(String.Format("_Toc{0}_{1}_{2}", .VMergeCount - 1, .GridspanCount - 1, Guid.NewGuid.ToString.Replace("-", ""))))
                                Else
                                    ' Continuation cells are emptied so the merged cell keeps only
                                    ' the starting cell's text; Word joins the contents of all
                                    ' merged cells.
                                    wCurrCell.Range.Text = ""
                                End If
                            End If
                        End With

                        wExcelCol = wExcelCol + 1
                    Next
                Next

                Dim ArroundBookmark = ThisCells.Count

                ' Bookmarks are handled in reverse order of creation, so the last merge start
                ' written is merged first.
                For a = allbookmarks.Count - 1 To 0 Step -1
                    Dim abookmark = allbookmarks(a)

                    If aRg.IsMatch(abookmark.Name) Then
                        wCurrCell = abookmark.Range.Cells(1)
                        ' The target cell is offset from the bookmark's cell by the captured
                        ' counts. For example, a name carrying 2 and 0 at cell (5,1) merges (5,1)
                        ' through (7,1). The helper bookmark is then deleted.
                        wCurrCell.Merge(wTable.Cell(CInt(wCurrCell.RowIndex + CDbl(aRg.Match(abookmark.Name).Groups(1).Value)),
                                                    CInt(wCurrCell.ColumnIndex + CDbl(aRg.Match(abookmark.Name).Groups(2).Value))))
                        abookmark.Delete()
                    End If
                Next

                wTable = Nothing
                allbookmarks = Nothing
                TableBookmarkerr = Nothing
                ' On success the method returns Nothing; the caller treats any non-Nothing value
                ' as an error.
                Return TableBookmarkerr

            Catch ex As Exception
                MessageBox.Show(ex.ToString, "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)
                ' Any failure is reported as code 4, with the error text built from the table's
                ' title and the table itself as the tag.
                Return New CUpdateErrorResult(4, (New CWordTableTitleInfo() With {.TitleInfo = CType(sender, Table).Title}).ErrorStr, sender, True)
            Finally

            End Try
        End Function

        ''' <summary>
        ''' 删除表格前面的正文空段落，并删除表格
        ''' </summary>
        Public Sub DeleteParagraphBeforeTable(ByVal sender As Object)
            ' Only the paragraph directly before the table is checked, and it is removed only at
            ' body-text outline level. A heading just above the table is kept.
            Dim aRange As Range = CType(sender, Table).Range.Previous(WdUnits.wdParagraph, 1)
            If aRange IsNot Nothing AndAlso aRange.ParagraphFormat.OutlineLevel = WdOutlineLevel.wdOutlineLevelBodyText Then
                aRange.Delete()
                ' The first Delete clears the range's content. The second removes one more
                ' character at the collapsed range.
                aRange.Delete(WdUnits.wdCharacter, 1)
            End If
            ' The table is deleted whether or not a paragraph was removed. UpdateTablesAsync calls
            ' this for error code 2 after pointing the error's Tag at a neighbouring character.
            CType(sender, Table).Delete()
        End Sub

        ''' <summary>
        ''' 解除选中区域中文档变量的域和表格的链接，解除前可以备份文档
        ''' </summary>
        Public Async Sub RunUpdateAsync(ByVal UnlinkFields As Boolean, ByVal UnlinkTables As Boolean, ByVal Confirmed As Boolean)
            Dim aFields As IEnumerable(Of Field)
            ' The returned flag and, when it is False, whether BackTables finds more than one
            ' table decide which of three confirmation texts is shown.
            Dim aRange As (Range, Boolean) = CBackOpenWordObjects.BackSelectionRng()
            Dim Counts As Integer()
            Dim aTables As Tables
            Dim aMessage As String

            If Not aRange.Item2 Then
                If CBackOpenWordObjects.BackTables(WordAddin.AppGlobals.WordApplication.ActiveDocument, WordAddin.AppGlobals.WordApplication.Selection).Item2.Count > 1 Then
                    aMessage = String.Format(ResourceStrings.BoxInt(150970), ResourceStrings.BoxInt(57678), ResourceStrings.BoxInt(57678), ResourceStrings.BoxInt(57678))
                Else
                    aMessage = String.Format(ResourceStrings.BoxInt(151084), ResourceStrings.BoxInt(57678), ResourceStrings.BoxInt(57678), ResourceStrings.BoxInt(57678))
                End If
            Else
                aMessage = String.Format(ResourceStrings.BoxInt(151198), ResourceStrings.BoxInt(57678), ResourceStrings.BoxInt(57678), ResourceStrings.BoxInt(57678))
            End If

            If Len(aMessage) > 0 Then
                ' Yes backs up and continues, No continues without a backup, and Cancel stops
                ' before anything changes.
                Dim aResult As DialogResult = MessageBox.Show(aMessage, "提示", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
                If aResult = DialogResult.Cancel Then Return
                If aResult = DialogResult.Yes Then
                    '备份文档
                    WordAddin.AppGlobals.WordApplication.ActiveDocument.Save()
                    Dim DocPath As String = WordAddin.AppGlobals.WordApplication.ActiveDocument.FullName
                    Dim BackupPath As String = Path.Combine(WordAddin.AppGlobals.ProcessedPath, ResourceStrings.BoxInt(79464), String.Format(ResourceStrings.BoxInt(79480), Path.GetFileNameWithoutExtension(DocPath), Date.Now.ToString(ResourceStrings.BoxInt(79510)), Path.GetExtension(DocPath)))
                    File.Copy(DocPath, BackupPath, True)
                End If
            End If

            ' Three slots (0 to 2): slot 0 receives the unlinked field count, slot 1 the cleared
            ' table count, and slot 2 stays 0.
            Counts = New Integer(2) {}
            Pelrevan.Word.CToolUtils.AppUpdateAndDisplayAlerts(False, WordAddin.AppGlobals.WordApplication)
            ' Both unlink operations sit inside one custom undo record, so a single Undo in Word
            ' reverses them together.
            WordAddin.AppGlobals.WordApplication.UndoRecord.StartCustomRecord(ResourceStrings.BoxInt(18268))

            Dim FieldsTask As Task
            Dim TablesTask As Task
            If UnlinkFields Then
                ' The matching fields are copied into a list before unlinking, so the range's
                ' Fields collection is not enumerated while fields are being unlinked.
                FieldsTask = Task.Factory.StartNew(Sub()
                                                       aFields = (From aField As Field In aRange.Item1.Fields
                                                                  Where CDocVariable.MyTextReg.IsMatch(aField.Code.Text)
                                                                  Select aField).ToList
                                                       Counts(0) = UnlinkFieldsAndCount(aFields)
                                                   End Sub)
            Else
                ' When an operation is switched off, a trivial task still runs and records 0, so
                ' WaitAll always receives two tasks.
                FieldsTask = Task.Factory.StartNew(Function()
                                                       Counts(0) = 0
                                                       Return True
                                                   End Function)
            End If

            If UnlinkTables Then
                TablesTask = Task.Factory.StartNew(Sub()
                                                       aTables = aRange.Item1.Tables
                                                       Counts(1) = ProcessDocumentTables(aTables)
                                                   End Sub)
            Else
                TablesTask = Task.Factory.StartNew(Function()
                                                       Counts(1) = 0
                                                       Return True
                                                   End Function)
            End If

            ' Both tasks must finish before the undo record is closed and alerts are switched back
            ' on.
            Task.WaitAll(New Task() {FieldsTask, TablesTask})
            WordAddin.AppGlobals.WordApplication.UndoRecord.EndCustomRecord()
            Pelrevan.Word.CToolUtils.AppUpdateAndDisplayAlerts(True, WordAddin.AppGlobals.WordApplication)

            ' The notice appears only when the total exceeds 1. For example, one field plus one
            ' table gives 2 and shows it, while a single unlinked item does not.
            If Counts.Sum() > 1 Then
                Pelrevan.Word.CToolUtils.NotisFyShow(Nothing, ResourceStrings.BoxInt(151318), ToolTipIcon.Info, 200)
            End If
        End Sub

        ''' <summary>
        '''     更新文档中的表格（全部或选中的表格）
        ''' </summary>
        Public Async Function UpdateAllTablesAsync(ByVal UpdateVariables As Boolean, Optional ByVal AllTables As Boolean = False) As Task(Of List(Of CUpdateErrorResult))
            Dim aWordApp As Application = WordAddin.AppGlobals.WordApplication
            Try
                ' A document with no tables exits immediately, and the function's result is
                ' Nothing.
                If aWordApp.ActiveDocument.Tables.Count = 0 Then Exit Function

                Dim IsSelectionTables As Boolean
                Dim NumWordTable As Tables
                ' For a partial update, BackTables supplies both the tables and the flag that
                ' decides whether to ask for confirmation. A whole-document update forces that
                ' flag to True.
                If Not AllTables Then
                    Dim aTablesInfo As (Boolean, Tables) = CBackOpenWordObjects.BackTables(aWordApp.ActiveDocument, aWordApp.Selection)
                    IsSelectionTables = aTablesInfo.Item1
                    NumWordTable = aTablesInfo.Item2
                Else
                    IsSelectionTables = True
                    NumWordTable = aWordApp.ActiveDocument.Tables
                End If

                Dim NumWordTableCount As Integer = NumWordTable.Count
                Dim IsXmlUpdate As Boolean = False
                Dim aStopwatch As Stopwatch
                ' The stopwatch is started only for more than one table, which matches the only
                ' branch that reads it.
                If NumWordTableCount > 1 Then aStopwatch = Stopwatch.StartNew()

                Dim List_ErrorResult As List(Of CUpdateErrorResult)
                ' The confirmation text reflects the fast-update and single-value settings; any
                ' answer other than Yes aborts. After confirming, the FastUpdate setting chooses
                ' the XML route.
                If IsSelectionTables Then
                    Dim aResult As DialogResult = MessageBox.Show(String.Format(ResourceStrings.BoxInt(151336),
                                                                                If(Not My.Settings.AddTableSet_FastUpdate, ResourceStrings.BoxInt(151392), ResourceStrings.BoxInt(151376)),
                                                                                If(My.Settings.AddTableSet_UpdateSinglevalue, ResourceStrings.BoxInt(151408), "")) & ResourceStrings.BoxInt(151418),
                                                                  ResourceStrings.BoxInt(56568), MessageBoxButtons.YesNo, MessageBoxIcon.Question)
                    If aResult <> DialogResult.Yes Then Exit Function

                    Pelrevan.Word.CToolUtils.DeleteBookMark(ResourceStrings.BoxInt(13264))
                    If My.Settings.AddTableSet_FastUpdate Then IsXmlUpdate = True
                Else
                    ' Without confirmation, the caller's UpdateVariables value is replaced by
                    ' whether the selection holds document-variable fields.
                    UpdateVariables = HasDocVariableField(aWordApp.Selection)
                End If

                If IsXmlUpdate Then
                    List_ErrorResult = Await UpdateDocumentXmlAsync(UpdateVariables)
                Else
                    ' IsSelectionTables is passed into UpdateTablesAsync's UpdateSinglevalue
                    ' parameter.
                    List_ErrorResult = Await UpdateTablesAsync(UpdateVariables, IsSelectionTables, NumWordTable)
                End If

                aWordApp.StatusBar = ""
                ' After the update the selection moves down one paragraph.
                aWordApp.Selection.MoveDown(WdUnits.wdParagraph, 1, Missing.Value)
                Pelrevan.Word.CToolUtils.AppUpdateAndDisplayAlerts(True, WordAddin.AppGlobals.WordApplication)

                If NumWordTableCount > 1 Then
                    ' The multi-table summary reports the table count, the error count and the
                    ' elapsed minutes and seconds.
                    Pelrevan.Word.CToolUtils.NotisFyShow(Nothing, String.Format(ResourceStrings.BoxInt(151508), NumWordTableCount, List_ErrorResult.Count, aStopwatch.Elapsed.Minutes, aStopwatch.Elapsed.Seconds), ToolTipIcon.Info, 200)
                    aStopwatch.Stop()
                Else
                    Pelrevan.Word.CToolUtils.NotisFyShow(Nothing, String.Format(ResourceStrings.BoxInt(151568), NumWordTableCount, List_ErrorResult.Count, If(Not UpdateStyle32, ResourceStrings.BoxInt(82462), ResourceStrings.BoxInt(151634))), ToolTipIcon.Info, 200)
                End If
                Return List_ErrorResult

            Catch ex As Exception
                ' Alerts are restored here and again in Finally, so a failure anywhere above still
                ' leaves Word responsive.
                Pelrevan.Word.CToolUtils.AppUpdateAndDisplayAlerts(True, WordAddin.AppGlobals.WordApplication)
                MessageBox.Show(ex.ToString, "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return Nothing
            Finally
                Pelrevan.Word.CToolUtils.AppUpdateAndDisplayAlerts(True, WordAddin.AppGlobals.WordApplication)
            End Try
        End Function

        '''<Summary>
        ''' 逐个更新表格，需要时先更新文档变量
        '''</Summary>
        Private Async Function UpdateTablesAsync(ByVal UpdateVariables As Boolean, ByVal UpdateSinglevalue As Boolean, ByVal aTables As Tables) As Task(Of List(Of CUpdateErrorResult))
            Dim List_ErrorResult As New List(Of CUpdateErrorResult)()
            Dim NumWordTable As Tables = aTables
            Dim NumWordTableCount = NumWordTable.Count

            Pelrevan.Word.CToolUtils.AppUpdateAndDisplayAlerts(False, WordAddin.AppGlobals.WordApplication)
            Dim aWordApp As Application = WordAddin.AppGlobals.WordApplication

            ' Document variables are refreshed first only when more than one table is being
            ' updated and UpdateVariables is set. This step has its own undo record, and its
            ' errors go into the same result list.
            If NumWordTableCount > 1 AndAlso UpdateVariables Then
                aWordApp.UndoRecord.StartCustomRecord(ResourceStrings.BoxInt(22094))
                Dim allUpdateVariable As List(Of CDocVariable) = (Await CDocVariableUtils_COM.GetDocVariablesWithValue(UpdateSinglevalue)).Item1
                CDocVariableUtils_COM.UpdateDocVariableValue(allUpdateVariable, UpdateSinglevalue, aWordApp.Selection.Range, List_ErrorResult)
                aWordApp.UndoRecord.EndCustomRecord()
            End If

            ' The table updates get a second, separate undo record.
            aWordApp.UndoRecord.StartCustomRecord(ResourceStrings.BoxInt(45848))
            ' Emptying the caches at the start of each run makes a workbook that changed since the
            ' last run be read again rather than served stale.
            List_MergeCells.Clear()
            ExcelObject.Clear()
            ExcelObject_NPOI.Clear()

            '遍历word文档中的表格，分标识符界定
            Dim TableIndex As Integer
            ' TableIndex counts every table from 1 and is used in the not-linked message.
            ' UpdateIndex counts only linked tables and drives the progress text.
            Dim UpdateIndex As Integer
            Dim TableParam As (TableAfterExcel As CExcelTable, SheetLastRow As Byte, TableTitleUpdate As Boolean, ColIndexDic As Dictionary(Of Integer, Integer), ErrResult As CUpdateErrorResult)

            For Each wWordTable As Table In NumWordTable
                Dim TableTitle As String = wWordTable.Title
                TableIndex += 1

                ' Tables with an empty title, or a title the pattern rejects, skip all Excel work
                ' and are reported as code 3 with their position.
                If Len(TableTitle) > 0 AndAlso CWordTableTitleInfo.TableTitleReg.IsMatch(TableTitle) Then
                    UpdateIndex += 1
                    System.Windows.Forms.Application.DoEvents()
                    aWordApp.StatusBar = String.Format(ResourceStrings.BoxInt(151640), UpdateIndex, NumWordTableCount)

                    Dim aWordTableTitleInfo As New CWordTableTitleInfo() With {.TitleInfo = TableTitle}
                    Dim ExcelPath As String = aWordTableTitleInfo.ExcelPath

                    ' A linked file that no longer exists is reported as code 1 and the table is
                    ' left untouched.
                    If Not File.Exists(ExcelPath) Then
                        List_ErrorResult.Add(New CUpdateErrorResult(1, aWordTableTitleInfo.ErrorStr, wWordTable, True))
                    Else
                        ' CByte throws an OverflowException for a column count or header-row count
                        ' above 255, which ends the whole update in UpdateAllTablesAsync's Catch.
                        Dim CreateExcelParam As New CreateExcelArgument With {
                            .ColsCount = CByte(wWordTable.Columns.Count),
                            .TableIndex = wWordTable,
                            .TableTitle = wWordTable.Title,
                            .TitleCountNext = CByte(Pelrevan.Word.CToolUtils.BackTableTitleRowsCount(wWordTable))
                        }

                        ' A workbook already open in Excel is read through COM; otherwise NPOI
                        ' reads the file from disk.
                        If Pelrevan.Common.CToolUtils.isOpened(ExcelPath) Then
                            TableParam = UpdateExcelTable(CreateExcelParam)
                        Else
                            TableParam = UpdateNpoiTable(CreateExcelParam)
                        End If

                        UpdateStyle32 = False
                        UpdateStyle_NoDelete_UpdateSinglevalue = False

                        If TableParam.TableAfterExcel IsNot Nothing Then
                            ' The value returned by YCkMpoRaNp replaces ErrResult. A non-Nothing
                            ' value is recorded, and the follow-up formatting for this table is
                            ' skipped.
                            TableParam.ErrResult = YCkMpoRaNp(TableParam.TableAfterExcel, wWordTable, TableParam.TableTitleUpdate, aWordTableTitleInfo.SortCol, TableParam.ColIndexDic, True)
                            If TableParam.ErrResult IsNot Nothing Then
                                List_ErrorResult.Add(TableParam.ErrResult)
                            Else
                                WordTableInterop.WordTableUtils.JDd1jsqEQa(wWordTable, aWordTableTitleInfo.ReptTableTitle <> 0, TableParam.SheetLastRow)
                                If UpdateStyle_NoDelete_UpdateSinglevalue Then
                                    CSetTableFormat.SetSetTableRowHeight(wWordTable, My.Settings.AddTableSet_TableRowheight)
                                End If
                            End If
                        ElseIf TableParam.ErrResult IsNot Nothing Then
                            List_ErrorResult.Add(TableParam.ErrResult)
                            ' For code 2 the table is removed. The error's Tag is first set to the
                            ' character before the table, or after it when the table starts at
                            ' position 0, so the entry still points to a location once the table
                            ' is gone.
                            If TableParam.ErrResult.ErrResultIndex = 2 Then
                                If wWordTable.Range.Start > 0 Then
                                    TableParam.ErrResult.Tag = wWordTable.Range.Previous(WdUnits.wdCharacter, 1)
                                Else
                                    TableParam.ErrResult.Tag = wWordTable.Range.Next(WdUnits.wdCharacter, 1)
                                End If
                                DeleteParagraphBeforeTable(wWordTable)
                            End If
                        End If
                    End If
                Else
                    List_ErrorResult.Add(New CUpdateErrorResult(3, String.Format(ResourceStrings.BoxInt(134620), TableIndex), wWordTable, True))
                End If
            Next

            ' The status bar, undo record and alerts are closed or restored even when every table
            ' produced an error.
            aWordApp.StatusBar = ""
            aWordApp.UndoRecord.EndCustomRecord()
            aWordApp = Nothing
            Pelrevan.Word.CToolUtils.AppUpdateAndDisplayAlerts(True, WordAddin.AppGlobals.WordApplication)
            Return List_ErrorResult
        End Function

        ''' <summary>
        '''     快速更新：复制文档，以xml方式更新文档变量和表格，再覆盖原文档
        ''' </summary>
        Private Async Function UpdateDocumentXmlAsync(ByVal UpdateVariables As Boolean) As Task(Of List(Of CUpdateErrorResult))
            Dim List_ErrorResult As New List(Of CUpdateErrorResult)
            Dim aWordApp As Application = WordAddin.AppGlobals.WordApplication
            Dim aWordDoc As Document = aWordApp.ActiveDocument
            Dim DocFullName As String = aWordDoc.FullName
            ' All editing happens on a copy of the document. If no copy path is returned, the
            ' method returns Nothing instead of a list.
            Dim CopyPath As String = Await Pelrevan.Word.CToolUtils.CopyFile(DocFullName, ResourceStrings.BoxInt(60862))

            If CopyPath Is Nothing Then Return Nothing

            Dim aFont As New CCFont
            Dim aAlignments As New Dictionary(Of String, Byte)
            Dim RowHeight As Integer
            With My.Settings
                ' The row-height setting is multiplied by 567.6 and rounded by CInt; for example,
                ' 0.8 gives 454.08, which becomes 454.
                RowHeight = CInt(567.6 * .AddTableSet_TableRowheight)
                aFont.ChineseFontName = .AddTableSet_ChineseFontName
                aFont.EnglishName = .AddTableSet_EnglishFontName
                ' Open XML stores font sizes in half-points, so the size is doubled; for example,
                ' 10.5 becomes "21".
                aFont.FontSize = CStr(.AddTableSet_FontSize * 2)
                aFont.isbold = False
                ' Three alignment settings are converted to Open XML justification values and
                ' keyed by resource strings for the table writer.
                aAlignments.Add(ResourceStrings.BoxInt(108736), CSetTableCellFormat_Xml.FromLeftMidRightToJustificationValues(.TableFormat_Cell_TextCell))
                aAlignments.Add(ResourceStrings.BoxInt(108744), CSetTableCellFormat_Xml.FromLeftMidRightToJustificationValues(.TableFormat_Cell_NumberCell))
                aAlignments.Add(ResourceStrings.BoxInt(108752), CSetTableCellFormat_Xml.FromLeftMidRightToJustificationValues(.TableFormat_Cell_TotalTextCell))
            End With

            Dim aTableBorder As CWordTableBorder_Xml = LoadBorderSettings()
            ' The writer opens the copy. Document variables are updated through its main document
            ' part before the tables.
            Dim aWriter As New CWriteExcelToWord_xml(CopyPath, aFont, aTableBorder)

            If UpdateVariables Then
                aWordApp.StatusBar = ResourceStrings.BoxInt(78758)
                Dim VariableErrors As List(Of CUpdateErrorResult) = CUpdateDocVariable_xml.UpdateDocVariableMain_xml(aWriter.MymainDocumentPart)
                If VariableErrors IsNot Nothing Then List_ErrorResult.AddRange(VariableErrors)
            End If

            aWordApp.StatusBar = ResourceStrings.BoxInt(151668)
            ' InitionalxmlBordeReg is called before the table update starts.
            Pelrevan.Word.CToolUtils.InitionalxmlBordeReg()
            Dim TableErrors As List(Of CUpdateErrorResult) = Await CWriteExcelToWord_xml.UpdateWordTables_WordXML(aAlignments, RowHeight)
            If TableErrors IsNot Nothing Then List_ErrorResult.AddRange(TableErrors)

            aWordApp.StatusBar = ""
            ' The updated copy is written back over the original path, replacing the open
            ' document's file.
            Pelrevan.Word.CToolUtils.xml_CopyNewDocOverOldpath(aWordDoc, CopyPath, DocFullName)
            Return List_ErrorResult
        End Function

        ''' <summary>
        '''     关闭指定路径的Excel工作簿，不保存
        ''' </summary>
        Private Async Function CloseWorkbooksAsync(ByVal WorkbookPaths As List(Of String)) As Task
            ' Each workbook is bound via GetObject and closed without saving. The closes run one
            ' at a time on the thread pool, each awaited before the next begins.
            For Each aPath As String In WorkbookPaths
                Await Task.Run(Sub()
                                   Dim aWorkbook As Excel.Workbook = CType(GetObject(aPath), Excel.Workbook)
                                   aWorkbook.Close(False, Missing.Value, Missing.Value)
                               End Sub)
            Next
        End Function

    End Module
End Namespace
