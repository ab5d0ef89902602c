' Jumps from the current Word selection to its linked Excel range, and exports bookmarked Word
' tables to a workbook. LocationJds parses either the selected table's title or the selection's
' first field code into a workbook path, a name and a sheet name, then runs a lookup on a
' background thread. ExcelExportJob is driven by _isReady and _paths, and reports its outcome
' through _isExporting.
Imports Pelrevan.Common
Imports DocumentFormat.OpenXml.Wordprocessing

Partial Public Class CToolUtils

    Partial Friend NotInheritable Class ForwardingStub
    End Class

    ''' <summary>
    ''' 设置单元格执行定位 
    ''' 从特定的变量里面获取信息
    ''' </summary>
    Public Shared Async Sub LocationJds()
        ' A fresh holder for each call, filled from either the table title or the field code
        ' before the background lookup reads it.
        Dim workItems = New ForwardingStub()
        ' Turns off WinForms cross-thread checks for the whole process before any work goes to the
        ' thread pool.
        System.Windows.Forms.Control.CheckForIllegalCrossThreadCalls = False
        Try
            Dim wrtInfo = WordAddin.AppGlobals.WordApp.Selection.Information(Microsoft.Office.Interop.Word.WdInformation.wdWithInTable)
            If CBool(wrtInfo) Then
                Dim strTitle As String = WordAddin.AppGlobals.WordApp.Selection.Tables(1).Title
                If Len(strTitle) > 0 Then
                    ' Only titles matching the regex are parsed; an empty or non-matching title
                    ' does nothing.
                    If CWordTableTitleInfo.TableTitleReg.IsMatch(strTitle) Then
                        Dim tableTitleInfo = New CWordTableTitleInfo()
                        tableTitleInfo.TitleInfo = strTitle
                        'excel表属性
                        workItems.WorkbookPath = tableTitleInfo.ExcelPath
                        'sheetArea
                        workItems.TableName = tableTitleInfo.AreaName
                        'sheet
                        workItems.SheetName = tableTitleInfo.SheetName
                        ' Because the method is Async Sub, callers cannot await it; a failure
                        ' inside the task comes back at this Await and goes to the Catch.
                        Await Task.Run(AddressOf workItems.FindTableOnAdd)
                    End If
                End If
            Else
                '可以是引用，动态文本，锚点里面的信息，变量
                Dim strCurrtext As String = WordAddin.AppGlobals.WordApp.Selection.Fields(1).Code.Text
                ' Fields(1) throws when the selection holds no field, which lands in the Catch; a
                ' code failing MyTextReg is ignored.
                If CDocVariable.MyTextReg.IsMatch(strCurrtext) Then
                    Dim docVariable = New CDocVariable()
                    docVariable.FieldCodeText = strCurrtext
                    'excel表属性
                    workItems.WorkbookPath = docVariable.ExcelPath
                    'sheetArea
                    workItems.TableName = docVariable.VarName
                    'sheet
                    workItems.SheetName = docVariable.WorkSheetName
                    '输出引用的sheet里面的 areaname的数据区域
                    Await Task.Run(AddressOf workItems.FindTableOnRemove)
                End If
            End If
        Catch ex As Exception
            MessageBox.Show("", "", MessageBoxButtons.OK, MessageBoxIcon.Hand)
        End Try
    End Sub

    Partial Friend NotInheritable Class ExcelExportJob
        Public _isReady As Boolean
        Public _isExporting As Boolean
        Public _paths As ExportPaths

        ''' <summary>
        ''' Copies only the two flags, so _paths keeps its default; a Nothing argument leaves every
        ''' field at its default.
        ''' </summary>
        Public Sub New(other As ExcelExportJob)
            If other Is Nothing Then
                Return
            End If
            _isReady = other._isReady
            _isExporting = other._isExporting
        End Sub

        ''' <summary>
        ''' 将path文件中所有有标题的表格内容输出到excel文件中。
        ''' </summary>
        Friend Sub ExportTablesToExcel()
            If _isReady Then
                ' .Result blocks the calling thread until the copy finishes; a Nothing name ends
                ' the export with _isExporting False.
                Dim fileName = CToolUtils.CopyFile(_paths.WordPath, "").Result
                If fileName Is Nothing Then
                    _isExporting = False
                    Return
                End If
                ' Overwrites the workbook at _paths.ExcelPath, before it is opened.
                IO.File.Copy(IO.Path.Combine(WordAddin.AppGlobals.ProcessedPath, ""), _paths.ExcelPath, True)
                Dim eSheetAndBook = CEpplusReader.GetESheetAndApp(_paths.ExcelPath, "")
                Dim worksheet = eSheetAndBook.Item2
                If worksheet Is Nothing Then
                    _isExporting = False
                    Return
                End If
                Dim package = eSheetAndBook.Item1
                worksheet.Cells.AutoFitColumns()

                Dim wordReadHelper As New CWordReadHelper(fileName)
                Dim body = wordReadHelper.Body
                WordAddin.AppGlobals.WordApp.StatusBar = ""
                Dim dicP = TableExport.DocumentTableHelper.BuildTableTitlePaths(body)
                Dim lstTitles As New List(Of String)
                Dim lstExpTables = New List(Of CWordTableInfo_ExplainTable)
                WordAddin.AppGlobals.WordApp.StatusBar = ""

                Dim nIndex As Integer = 0
                ' Descendants also yields nested tables, and nIndex counts every table, so it
                ' stays aligned with dicP; if only the third table carries the bookmark, its title
                ' is dicP(2).
                For Each wordTable As Table In body.Descendants(Of Table)()
                    Dim cBookmarkStarts = wordTable.Descendants(Of BookmarkStart)()
                    Dim bHasBookmark = cBookmarkStarts.Count() > 0
                    If bHasBookmark Then
                        Dim bmExit = cBookmarkStarts.FirstOrDefault(Function(cNode) cNode.Name = WaterMakName)
                        ' Parses as (bmExit Is Nothing) = False, so it is True when a bookmark
                        ' named WaterMakName exists.
                        Dim bHasWaterMark = bmExit Is Nothing = False
                        If bHasWaterMark Then
                            ' Both lists grow together, so item i of each describes the same
                            ' table.
                            lstExpTables.Add(wordTable.GetTableLocation(False))
                            lstTitles.Add(dicP(nIndex))
                        End If
                    End If
                    nIndex += 1
                Next

                WordAddin.AppGlobals.WordApp.StatusBar = ""
                CToolUtils.OutCellsValuesToExcel(lstExpTables, lstTitles, eSheetAndBook.Item2, True)
                ' Save comes before Dispose; the Word reader's document and stream are released
                ' afterwards.
                package.Save()
                package.Dispose()
                wordReadHelper.docApp.Dispose() : wordReadHelper.fs.Close()
                WordAddin.AppGlobals.WordApp.StatusBar = ""
                ' Set only after the workbook has been saved.
                _isExporting = True
            End If
        End Sub
    End Class

End Class
