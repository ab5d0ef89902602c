' Compares each table of the open Word document with the Excel range it refers to and collects the
' cells that differ. ExceptTableBatch.ProcessTables copies the document file and reads the copy's
' tables through Open XML. For each Word table it loads a matching Excel table, either through the
' running Excel or by reading the file directly, and then uses ExceptTableBuilder to diff the two
' cell sets in both directions. TableRefreshContext carries the live Word document and the task
' pane whose caption shows progress. The shared helpers take Object arguments and cast them to
' concrete types, so a wrong runtime type fails with InvalidCastException.
Imports System.Text.RegularExpressions
Imports AddinExpress.WD
Imports Pelrevan.Common

Partial Public Class ADXWordTaskPane_EWdiff
    Inherits ADXWordTaskPane

    Friend Shared Function GetTableTitle(ByVal table As Object) As Object
        Return DirectCast(table, Microsoft.Office.Interop.Word.Table).Title
    End Function

    ''' <summary>
    ''' Nothing and strings made only of whitespace count as blank; a non-string argument throws
    ''' InvalidCastException.
    ''' </summary>
    Friend Shared Function IsBlankText(ByVal text As Object) As Boolean
        Return String.IsNullOrWhiteSpace(DirectCast(text, String))
    End Function

    ''' <summary>
    ''' Regex.IsMatch throws ArgumentNullException when text is Nothing.
    ''' </summary>
    Friend Shared Function RegexMatches(ByVal regex As Object, ByVal text As Object) As Boolean
        Return DirectCast(regex, Regex).IsMatch(DirectCast(text, String))
    End Function

    Friend Shared Sub SetTableTitleInfo(ByVal titleInfo As Object, ByVal text As Object)
        DirectCast(titleInfo, CWordTableTitleInfo).TitleInfo = DirectCast(text, String)
    End Sub

    Friend Shared Function GetExcelPath(ByVal titleInfo As Object) As Object
        Return DirectCast(titleInfo, CWordTableTitleInfo).ExcelPath
    End Function

    Friend Shared Function GetSheetName(ByVal path As Object) As Object
        Return DirectCast(path, CWordTablejdsPath).SheetName
    End Function

    Friend Shared Function GetAreaName(ByVal path As Object) As Object
        Return DirectCast(path, CWordTablejdsPath).AreaName
    End Function

    Friend Shared Sub FindExcelTablePosition(ByVal bigTitle As Object, ByVal sheetName As Object, ByVal areaName As Object)
        CToolUtils.FindTableInExcelPostion(DirectCast(bigTitle, String), DirectCast(sheetName, String), DirectCast(areaName, String))
    End Sub

    Friend Shared Function GetSettings() As Object
        Return My.Settings
    End Function

    Friend Shared Function IsTaskPaneShown(ByVal settings As Object) As Boolean
        Return DirectCast(settings, My.MySettings).TaskPane_EWdiffShown
    End Function

    Friend Shared Sub SetFormVisible(ByVal form As Object, ByVal visible As Boolean)
        DirectCast(form, System.Windows.Forms.Form).Visible = visible
    End Sub

    Friend Shared Sub SetPaneVisible(ByVal pane As Object, ByVal visible As Boolean)
        ReportOptions.TaskPaneHelper.StoreTaskPaneVisibility(pane, visible)
    End Sub

    Friend Shared Function GetCurrentCell(ByVal report As Object) As Object
        Return DirectCast(report, Reporting.ReportBase).CurrentCell
    End Function

    ''' <summary>
    ''' Uses VB Len on an Object, so Nothing yields 0 and a string yields its character count.
    ''' </summary>
    Friend Shared Function GetLength(ByVal value As Object) As Integer
        Return Len(value)
    End Function

    ''' <summary>
    ''' The match is ordinal and case-sensitive, and a Nothing value throws ArgumentNullException.
    ''' </summary>
    Friend Shared Function StringContains(ByVal text As Object, ByVal value As Object) As Boolean
        Return DirectCast(text, String).Contains(DirectCast(value, String))
    End Function

    ''' <summary>
    ''' Replaces every occurrence; a Nothing newValue removes them, and an empty oldValue throws
    ''' ArgumentException.
    ''' </summary>
    Friend Shared Function ReplaceText(ByVal text As Object, ByVal oldValue As Object, ByVal newValue As Object) As Object
        Return DirectCast(text, String).Replace(DirectCast(oldValue, String), DirectCast(newValue, String))
    End Function

    ''' <summary>
    ''' File.Exists returns False rather than throwing for Nothing or an invalid path, so a table
    ''' whose title info yields no Excel path falls into the placeholder branch of ProcessTables.
    ''' </summary>
    Friend Shared Function FileExists(ByVal path As Object) As Boolean
        Return System.IO.File.Exists(DirectCast(path, String))
    End Function

    Friend Shared Function IsWorkbookOpened(ByVal path As Object) As Boolean
        Return Pelrevan.Common.CToolUtils.isOpened(DirectCast(path, String))
    End Function

    ''' <summary>
    ''' Holds the live Word document being compared and the task pane whose caption reports
    ''' progress.
    ''' </summary>
    Friend NotInheritable Class TableRefreshContext
        Public Document As Microsoft.Office.Interop.Word.Document
        Public Pane As ADXWordTaskPane_EWdiff

        ''' <summary>
        ''' With a Nothing source both fields stay unset; otherwise only Document is taken over from
        ''' the source.
        ''' </summary>
        Public Sub New(ByVal other As TableRefreshContext)
            If other Is Nothing Then
                Return
            End If
            Document = other.Document
        End Sub
    End Class

    Partial Friend NotInheritable Class ExceptTableBatch
        Public WordTablePaths As List(Of CWordTablejdsPath)
        Public ExcelRangeNames As List(Of CExcelRangeName)
        ''' <summary>
        ''' Receives the differing cells; it must already be a list before ProcessTables runs, since
        ''' that method only appends to it.
        ''' </summary>
        Public ExceptTables As List(Of CSystem_Table.ExceptTable)
        ''' <summary>
        ''' Elapsed time of the last ProcessTables run, split into TimeSpan components: 75 seconds
        ''' gives Minutes 1 and Seconds 15, and whole hours are not carried.
        ''' </summary>
        Public Minutes As Integer
        Public Seconds As Integer
        ''' <summary>
        ''' Must be set before ProcessTables runs, because that method reads its Document and Pane;
        ''' the copy constructor does not take it over.
        ''' </summary>
        Public PaneState As TableRefreshContext

        ''' <summary>
        ''' The fields are assigned by reference, so both batches share the same lists.
        ''' </summary>
        Public Sub New(ByVal other As ExceptTableBatch)
            If other Is Nothing Then
                Return
            End If
            WordTablePaths = other.WordTablePaths
            ExcelRangeNames = other.ExcelRangeNames
            ExceptTables = other.ExceptTables
            Minutes = other.Minutes
            Seconds = other.Seconds
        End Sub

        ''' <summary>
        ''' 比较Word中的表格与对应Excel表格的差异，差异单元格记录到ExceptTables
        ''' </summary>
        Friend Sub ProcessTables()
            Dim explained As ExplainedTables = Nothing
            Dim builder As ExceptTableBuilder = Nothing
            explained = New ExplainedTables(explained)

            Dim fullName As String = DirectCast(GetDocumentFullName(PaneState.Document), String)
            ' The comparison works on a copy of the document file, and a Nothing result from the
            ' copy ends the run before any timing or reading.
            Dim copyPath As String = CToolUtils.CopyFile(fullName, DirectCast(GetResourceString(60862), String)).Result
            If copyPath Is Nothing Then
                Return
            End If

            Dim watch As Stopwatch = DirectCast(StartStopwatch(), Stopwatch)
            ' DoEvents pumps pending window messages so the pane can repaint between stages; the
            ' caption set next names the current stage.
            ProcessPendingEvents()
            SetFormText(PaneState.Pane, GetResourceString(133730))

            Dim reader As CWordReadHelper = New CWordReadHelper(copyPath)
            Try
            ' Word tables come from the Open XML body of the copy, while the live document is used
            ' below only to fetch the interop Table object for each index.
            explained.Tables = CWordTableInfo_ExplainTable.XML_WordTablesInfo(DirectCast(GetBody(reader), DocumentFormat.OpenXml.Wordprocessing.Body), True)
            WordTablePaths = PaneState.Pane.BuildTablePaths(DirectCast(GetMainDocumentPart(reader), DocumentFormat.OpenXml.Packaging.MainDocumentPart))

            Dim excelTables As List(Of CExcelTable) = New List(Of CExcelTable)
            ProcessPendingEvents()
            SetFormText(PaneState.Pane, GetResourceString(133754))

            Dim excelPaths As List(Of String) = New List(Of String)
            ' Every explained Word table adds exactly one entry to excelTables, in the same order,
            ' so the diff loop below can use one index for both lists.
            For Each tableInfo As CWordTableInfo_ExplainTable In explained.Tables
                Dim titleInfo As CWordTableTitleInfo = New CWordTableTitleInfo()
                SetTitleInfo(titleInfo, GetCaption(tableInfo))
                Dim tableIndex As Integer = GetTableIndex(tableInfo)

                Dim argument As CreateExcelArgument = New CreateExcelArgument()
                ' CByte requires the column count, and the title count plus one, to lie in 0 to
                ' 255; larger values throw OverflowException.
                SetColsCount(argument, CByte(GetColumnCount(tableInfo)))
                ' Passes the live interop Table found at the explained table's index, not the
                ' index number itself.
                SetTableIndex(argument, GetTableAt(GetDocumentTables(PaneState.Document), tableIndex))
                SetTableTitle(argument, GetCaption(tableInfo))
                SetTitleCountNext(argument, CByte(GetTitleCount(tableInfo) + 1))
                Dim createArgument As CreateExcelArgument = argument

                Dim excelPath As String = DirectCast(GetExcelPath(titleInfo), String)
                ' Each distinct Excel path is collected once for the range-name lookup after the
                ' loop.
                If excelPath IsNot Nothing AndAlso Not excelPaths.Contains(excelPath) Then
                    excelPaths.Add(excelPath)
                End If

                If FileExists(excelPath) Then
                    Dim table As CExcelTable
                    ' An already opened workbook goes through the Excel updater and a closed file
                    ' through the NPOI updater; both return a tuple whose first item is the table.
                    If IsFileOpened(GetExcelPath(titleInfo)) Then
                        table = WordTableUpdate.TableUpdater.UpdateExcelTable(createArgument).Item1
                    Else
                        table = WordTableUpdate.TableUpdater.UpdateNpoiTable(createArgument).Item1
                    End If

                    If table IsNot Nothing Then
                        ' Where is deferred, so CellsValue now holds a query that runs again each
                        ' time it is enumerated later.
                        Dim cells As IEnumerable(Of CCell) = table.CellsValue.Where(New Func(Of CCell, Boolean)(AddressOf CellFilters.Instance.MatchesMergeStartOrUnmerged))
                        table.CellsValue = cells
                        excelTables.Add(table)
                    Else
                        ' A placeholder carrying only the index keeps the two lists aligned when
                        ' the updater finds nothing.
                        Dim emptyTable As CExcelTable = New CExcelTable()
                        SetExcelTableIndex(emptyTable, tableIndex)
                        excelTables.Add(emptyTable)
                    End If
                Else
                    Dim missingTable As CExcelTable = New CExcelTable()
                    SetExcelTableIndex(missingTable, tableIndex)
                    excelTables.Add(missingTable)
                End If
            Next

            ExcelRangeNames = PaneState.Pane.GetExcelRangeNames(excelPaths)
            ProcessPendingEvents()
            SetFormText(PaneState.Pane, GetResourceString(133780))

            builder = New ExceptTableBuilder(builder)
            builder.TableData = explained
            ' With no Word tables lastIndex is -1 and the loop body never runs.
            Dim lastIndex As Integer = GetListCount(builder.TableData.Tables) - 1
            builder.TableIndex = 0
            Do While builder.TableIndex <= lastIndex
                ' Word cells pass through the alternate filter, not the one applied to the Excel
                ' cells.
                Dim wordCells As IEnumerable(Of CCell) = builder.TableData.Tables(builder.TableIndex).CellsValue.Where(New Func(Of CCell, Boolean)(AddressOf CellFilters.Instance.MatchesMergeStartOrUnmergedAlt))

                If excelTables(builder.TableIndex).CellsValue IsNot Nothing Then
                    ' Enumerable.Except yields distinct elements under CCellComPare, so repeated
                    ' equal cells are reported once; Excel cells without an equal Word cell go
                    ' through BuildExceptTableFromCell.
                    Dim exceptCells As IEnumerable(Of CCell) = excelTables(builder.TableIndex).CellsValue.Except(wordCells, New CCellComPare())
                    If exceptCells.Count() > 0 Then
                        ExceptTables.AddRange(exceptCells.Select(New Func(Of CCell, CSystem_Table.ExceptTable)(AddressOf builder.BuildExceptTableFromCell)))
                    End If

                    ' In the second direction, Word cells with no equal Excel cell are reported
                    ' through the ordered builder.
                    exceptCells = wordCells.Except(excelTables(builder.TableIndex).CellsValue, New CCellComPare())
                    If exceptCells.Count() > 0 Then
                        ExceptTables.AddRange(exceptCells.Select(New Func(Of CCell, CSystem_Table.ExceptTable)(AddressOf builder.BuildExceptTableFromCellOrdered)))
                    End If
                Else
                    ' Without an Excel cell list, every filtered Word cell of the table is
                    ' reported as a difference.
                    ExceptTables.AddRange(wordCells.Select(New Func(Of CCell, CSystem_Table.ExceptTable)(AddressOf builder.BuildExceptTableFromCellAlt)))
                End If

                builder.TableIndex += 1
            Loop

            Finally
            ' The temporary copy is removed after both the Word and the Excel sides have been
            ' read, or when processing stops early.
            DeleteTempXmlFile(reader, copyPath)
            End Try
            ' Timing is recorded only when the Try block completes; an exception skips these
            ' lines.
            StopTimer(watch)
            Minutes = GetElapsed(watch).Minutes
            Seconds = GetElapsed(watch).Seconds
        End Sub

        Friend Shared Function GetDocumentFullName(ByVal document As Object) As Object
            ' FullName is the file path that ProcessTables copies before reading.
            Return DirectCast(document, Microsoft.Office.Interop.Word._Document).FullName
        End Function

        Friend Shared Function GetResourceString(ByVal id As Integer) As Object
            Return Global.ResourceLookup.ResourceStrings.BoxInt(id)
        End Function

        Friend Shared Function StartStopwatch() As Object
            Return Stopwatch.StartNew()
        End Function

        Friend Shared Sub ProcessPendingEvents()
            System.Windows.Forms.Application.DoEvents()
        End Sub

        Friend Shared Sub SetFormText(ByVal form As Object, ByVal text As Object)
            DirectCast(form, System.Windows.Forms.Form).Text = DirectCast(text, String)
        End Sub

        Friend Shared Function GetBody(ByVal reader As Object) As Object
            Return DirectCast(reader, CWordReadHelper).Body
        End Function

        Friend Shared Function GetMainDocumentPart(ByVal reader As Object) As Object
            Return DirectCast(reader, CWordReadHelper).mainDocumentPart
        End Function

        Friend Shared Function GetCaption(ByVal tableInfo As Object) As Object
            Return DirectCast(tableInfo, CWordTableInfo_ExplainTable).CaptionStr
        End Function

        Friend Shared Sub SetTitleInfo(ByVal titleInfo As Object, ByVal text As Object)
            DirectCast(titleInfo, CWordTableTitleInfo).TitleInfo = DirectCast(text, String)
        End Sub

        ''' <summary>
        ''' The argument is cast to CExcelTable, so the explained Word table passed in must be of
        ''' that type at run time.
        ''' </summary>
        Friend Shared Function GetTableIndex(ByVal table As Object) As Integer
            Return DirectCast(table, CExcelTable).TableIndex
        End Function

        Friend Shared Function GetColumnCount(ByVal table As Object) As Integer
            Return DirectCast(table, CExcelTable).ColsCount
        End Function
    End Class
End Class
