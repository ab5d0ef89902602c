' Refreshes Word (Open XML) tables from Excel areas read with NPOI. The public function clears the
' shared path-to-workbook cache, runs the table update on a background task, then closes every
' cached workbook and returns the collected error results. OneTableUpdater handles one Word table.
' It parses the table's caption into title info and opens the workbook, or reuses a cached one. It
' checks the named area, gets the sheet's merged-cell list from a second shared cache, converts
' the area to a table and writes it into the Word table. The cache must be cleared before the run
' and its workbooks closed after it.
Imports System.Windows.Forms
Imports DocumentFormat.OpenXml.Wordprocessing
Imports NPOI.SS.UserModel
Imports Table = DocumentFormat.OpenXml.Wordprocessing.Table

Partial Public Class CWriteExcelToWord_xml

    ''' <summary>
    ''' word格式(xml)的表格刷新
    ''' </summary>
    ''' <param name="CellAli">Excel单元格设置开关</param>
    ''' <param name="RowHeight">设置单元格高度：自动调整为0，固定高度为1</param>
    Public Shared Async Function UpdateWordTables_WordXML(ByVal CellAli As Dictionary(Of String, Byte), ByVal RowHeight As Integer) As Task(Of List(Of CUpdateErrorResult))
        ' Results gets a fresh list before the background run, and this same list is what the
        ' caller receives.
        Dim Updater = New TableUpdater(Nothing) With {.CellAli = CellAli, .RowHeight = RowHeight}
        Updater.Results = New List(Of CUpdateErrorResult)
        ' The cache is cleared before UpdateTables because UpdateOneTable adds to it, so each run
        ' opens its workbooks anew.
        htw_OneWordTableInfo_NPOI.Clear()

        Try
            '可根据需求自己修改此方法，建议先将所有表格合并单元格…等一些表达属性记录下来，
            '然后再一个一个的插入数据（插入数据会清空表达属性，虽然已经自己自动刷新合并单元格…属性
            '但表格中引用插入了图片的单元格，刷新单元格后，如果目标单元格插入的有图片，那么就会变形：只会出现一部分图片，可能原因这跟Cell有关的图片有关），
            '这样刷新word中的表格，效果会更好一点

            Await Task.Run(New Action(AddressOf Updater.UpdateTables))

            ' Workbooks are closed only after the awaited run has finished, so no table is still
            ' reading from them.
            For Each t In htw_OneWordTableInfo_NPOI.Values
                t.Close()
            Next

            Return Updater.Results
        Catch ex As Exception
            ' On any exception a message box is shown and the function falls through, so the
            ' awaited result is Nothing.
            MessageBox.Show(ex.ToString, CLanguageRes.Instance.Msg3558, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' 更新word的单表
    ''' </summary>
    Partial Friend NotInheritable Class OneTableUpdater

        ''' <summary>
        ''' The Word table to update; it must be set before UpdateOneTable is called.
        ''' </summary>
        Public WordTable As Table
        ''' <summary>
        ''' Stays Nothing when no error is recorded. This method sets codes 0, 1, 3 and 4, and the
        ''' area conversion can supply others.
        ''' </summary>
        Public ErrorResult As CUpdateErrorResult
        Public CellAli As Dictionary(Of String, Byte)
        Public RowHeight As Integer

        Friend Sub UpdateOneTable()
            Try
                Dim UpdateHeader As Byte
                Dim CellValue As String
                Dim aTitleInfo As CWordTableTitleInfo
                Dim ExcelPath As String
                Dim SheetName As String
                Dim UpdateHeaderText As String
                Dim BlankCols As String
                Dim ReptTableTitle As Boolean
                Dim LieRelationship As String
                Dim AreaName As String

                ' The title row count is used as the header row count for the conversion and the
                ' write.
                UpdateHeader = CXmlTable.GetTableTitleCount(WordTable)
                CellValue = CXmlTable.GetOneTableCaption_Xml(WordTable)

                ' A table without a caption gets code 3, with the Word table itself as the
                ' result's tag.
                If CellValue Is Nothing Then
                    ErrorResult = New CUpdateErrorResult(3, "", WordTable, True)
                    Exit Sub
                End If

                aTitleInfo = New CWordTableTitleInfo
                aTitleInfo.TitleInfo = CellValue

                With aTitleInfo
                    ExcelPath = .ExcelPath
                    SheetName = .SheetName
                    UpdateHeaderText = CStr(.UpdateHeader)
                    BlankCols = .BlankCols
                    ReptTableTitle = CBool(.ReptTableTitle)
                    LieRelationship = .LieRelationship
                    AreaName = .AreaName
                End With

                Dim TargetSheet As ISheet

                ' A missing Excel file gives code 1, tagged with the current table count.
                If IO.File.Exists(ExcelPath) = False Then
                    ErrorResult = New CUpdateErrorResult(1, aTitleInfo.ErrorStr, String.Format(CLanguageRes.Instance.Msg7062, CWriteExcelToWord_xml.g_CurTableCount), True)
                    Exit Sub
                End If

                ' Each path's workbook is opened once per run, and later tables from the same file
                ' look up their sheet in the cached workbook.
                If htw_OneWordTableInfo_NPOI.ContainsKey(ExcelPath) = True Then
                    TargetSheet = CNpoiExcelReaderHelper.GetISheet(htw_OneWordTableInfo_NPOI.Item(ExcelPath), SheetName)
                Else
                    Dim WorkBook As IWorkbook
                    Dim SheetX As ISheet
                    Dim typleX As (WorkBook As IWorkbook, SheetX As ISheet) = CNpoiExcelReaderHelper.GetISheet(ExcelPath, SheetName)
                    WorkBook = typleX.WorkBook
                    SheetX = typleX.SheetX

                    htw_OneWordTableInfo_NPOI.Add(ExcelPath, WorkBook)
                    TargetSheet = SheetX
                End If

                ' A missing sheet, a missing named area, or an area formula containing the
                ' CRegDiyString marker all give code 0.
                If TargetSheet Is Nothing Then
                    ErrorResult = New CUpdateErrorResult(0, aTitleInfo.ErrorStr, String.Format(CLanguageRes.Instance.Msg7062, CWriteExcelToWord_xml.g_CurTableCount), True)
                    Exit Sub
                Else
                    Dim nmx As IName = CNpoiExcelReaderHelper.GetIName(TargetSheet, AreaName)
                    If nmx Is Nothing OrElse nmx.RefersToFormula.Contains(CRegDiyString.b9UtZnWDOZ) = True Then
                        ErrorResult = New CUpdateErrorResult(0, aTitleInfo.ErrorStr, String.Format(CLanguageRes.Instance.Msg7062, CWriteExcelToWord_xml.g_CurTableCount), True)
                        Exit Sub
                    End If

                End If

                Dim arr As List(Of CExcelMergeCell)
                ' Merged cells are cached under a key formatted from path and sheet. This method
                ' never clears that cache, so entries outlive a single run.
                If CWriteExcelToWord_xml.htw_ExcelMergeCells.ContainsKey(String.Format(CLanguageRes.Instance.Msg10048, ExcelPath, SheetName)) = True Then
                    arr = CWriteExcelToWord_xml.htw_ExcelMergeCells.Item(String.Format(CLanguageRes.Instance.Msg10048, ExcelPath, SheetName))
                Else
                    arr = CExcelAreaToList_NPOI.GetAllMergeCelllist(ExcelPath, SheetName)
                    CWriteExcelToWord_xml.htw_ExcelMergeCells.Add(String.Format(CLanguageRes.Instance.Msg10048, ExcelPath, SheetName), arr)
                End If

                Dim LieRelationCollection As Dictionary(Of Integer, Integer) = Nothing
                Dim ExcelColumn As Integer = 0
                ' The column mapping is built only when LieRelationship is non-empty. Otherwise
                ' ExcelColumn stays 0 and the mapping stays Nothing.
                If Len(LieRelationship) > 0 Then
                    ExcelColumn = CWriteExcelToWord_xml.GetTableColumnCount(WordTable)
                    LieRelationCollection = CWordTableTitleInfo.ExplainLieRelationship(LieRelationship)
                End If

                Dim tpl = CExcelAreaToList_NPOI.ExcelAreaToList_NPOI(aTitleInfo, arr, UpdateHeader, CByte(ExcelColumn), LieRelationCollection)
                Dim aXlsTable As CExcelTable = tpl.Item1

                ErrorResult = tpl.Item2


                ' Any error from the conversion stops the update. Code 2 gets the table-count tag
                ' and the Word table is marked. Code 4 gets the tag only, and other codes are kept
                ' unchanged.
                If ErrorResult IsNot Nothing Then
                    Select Case ErrorResult.ErrResultIndex
                        Case 2
                            ErrorResult.Tag = String.Format(CLanguageRes.Instance.Msg7062, CWriteExcelToWord_xml.g_CurTableCount)

                            CWriteExcelToWord_xml.MarkErrorTable(WordTable)

                        Case 4
                            ErrorResult.Tag = String.Format(CLanguageRes.Instance.Msg7062, CWriteExcelToWord_xml.g_CurTableCount)

                    End Select
                    Exit Sub
                End If

                If aXlsTable IsNot Nothing Then

                    Dim aWordTableDescription = CWordTableInfo_ExplainTable.xml_OneWordTableInfo(WordTable, False)
                    Dim tpl_ As (TableSize As Integer, RowCountEquel As Boolean) = UpdateOneTableDataOrCreate(aXlsTable, aWordTableDescription, WordTable, UpdateHeader, CBool(UpdateHeaderText), CellAli, RowHeight, LieRelationCollection)

                    ' Header rows are repeated only when the write reports size 5 and the caption
                    ' asks for it.
                    If tpl_.TableSize = 5 AndAlso ReptTableTitle Then
                        ReptTableTitile(WordTable, UpdateHeader)
                    End If

                    ' For sizes 5 or 2, the default custom property is added only if the table's
                    ' description check returns False, so an existing one is kept.
                    If (tpl_.TableSize = 5) Or (tpl_.TableSize = 2) Then
                        If CXmlTable.GetOneTableTableDescription_Xml(WordTable).Item1 = False Then
                            CWriteExcelToWord_xml.AddTableLieRelationDiyPro(WordTable, UpdateHeader, CWriteExcelToWord_xml.DefaultDiyProperty, Nothing)
                        End If
                    End If

                    ' A row-count flag records code 4 even though the data has already been
                    ' written.
                    If tpl_.RowCountEquel = True Then
                        ErrorResult = New CUpdateErrorResult(4, aTitleInfo.ErrorStr, String.Format(CLanguageRes.Instance.Msg7062, CWriteExcelToWord_xml.g_CurTableCount), True)
                    End If

                End If

            Catch ex As Exception
                ' Exceptions are shown to the user and not rethrown, so ErrorResult keeps whatever
                ' was set before the failure.
                MessageBox.Show(ex.ToString, CLanguageRes.Instance.Msg3558, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Finally

            End Try
        End Sub

    End Class


End Class
