Imports Pelrevan.Common

' The Object-typed helpers the EWdiff pane's code calls and no file declares, in the shape of
' those in ADXWordTaskPane_EWdiff.TableComparison.vb.
Partial Public Class ADXWordTaskPane_EWdiff

    Friend Shared Sub SetColsCount(a As Object, b As Byte)
        DirectCast(a, CreateExcelArgument).ColsCount = b
    End Sub

    Friend Shared Sub SetTableIndex(a As Object, b As Object)
        DirectCast(a, CreateExcelArgument).TableIndex = b
    End Sub

    Friend Shared Sub SetTableTitle(a As Object, b As Object)
        DirectCast(a, CreateExcelArgument).TableTitle = DirectCast(b, String)
    End Sub

    Friend Shared Sub SetTitleCountNext(a As Object, b As Byte)
        DirectCast(a, CreateExcelArgument).TitleCountNext = b
    End Sub

    Friend Shared Function GetTitleCount(a As Object) As Byte
        Return DirectCast(a, CWordTableInfo_ExplainTable).TitleCount
    End Function

    Friend Shared Sub SetExcelTableIndex(a As Object, b As Integer)
        DirectCast(a, CExcelTable).TableIndex = b
    End Sub

    Friend Shared Function GetDocumentTables(a As Object) As Object
        Return DirectCast(a, Microsoft.Office.Interop.Word.Document).Tables
    End Function

    Friend Shared Function GetTableAt(a As Object, b As Integer) As Object
        Return DirectCast(a, Microsoft.Office.Interop.Word.Tables).Item(b)
    End Function

    Friend Shared Function IsFileOpened(a As Object) As Boolean
        Return Pelrevan.Common.CToolUtils.isOpened(DirectCast(a, String))
    End Function

    Friend Shared Function GetListCount(a As Object) As Integer
        Return DirectCast(a, System.Collections.ICollection).Count
    End Function

    ''' <summary>Closes the reader of the temporary copy and deletes the copy.</summary>
    Friend Shared Sub DeleteTempXmlFile(a As Object, b As Object)
        Dim reader As CWordReadHelper = DirectCast(a, CWordReadHelper)
        If reader.docApp IsNot Nothing Then reader.docApp.Dispose()
        If reader.fs IsNot Nothing Then reader.fs.Dispose()
        System.IO.File.Delete(DirectCast(b, String))
    End Sub

    Friend Shared Sub StopTimer(a As Object)
        DirectCast(a, Stopwatch).Stop()
    End Sub

    Friend Shared Function GetElapsed(a As Object) As TimeSpan
        Return DirectCast(a, Stopwatch).Elapsed
    End Function
    Partial Friend NotInheritable Class TableRefreshContext
        Public Sub New()
        End Sub
    End Class

    Partial Friend NotInheritable Class ExceptTableBatch
        Public Sub New()
        End Sub
    End Class

    ''' <summary>The Word tables read from the document copy.</summary>
    Friend NotInheritable Class ExplainedTables
        Public Tables As List(Of CWordTableInfo_ExplainTable)

        Public Sub New(ByVal other As ExplainedTables)
            If other Is Nothing Then Return
            Tables = other.Tables
        End Sub
    End Class

    ''' <summary>Turns the differing cells of the current table into ExceptTable records.</summary>
    Friend NotInheritable Class ExceptTableBuilder
        Public TableData As ExplainedTables
        Public TableIndex As Integer

        Public Sub New(ByVal other As ExceptTableBuilder)
            If other Is Nothing Then Return
            TableData = other.TableData
            TableIndex = other.TableIndex
        End Sub

        Private Function BuildRecord(ByVal cell As CCell, ByVal source As String) As CSystem_Table.ExceptTable
            Return New CSystem_Table.ExceptTable With {
                .RowIndex = cell.RowIndex,
                .ColIndex = cell.ColIndex,
                .CellText = cell.CellText,
                .TableIndex = TableData.Tables(TableIndex).TableIndex,
                .VMergeCell = CByte(If(cell.VMergeCell, 1, 0)),
                .Source = source}
        End Function

        ''' <summary>A cell only the Excel table has (Source 2).</summary>
        Friend Function BuildExceptTableFromCell(ByVal cell As CCell) As CSystem_Table.ExceptTable
            Return BuildRecord(cell, "2")
        End Function

        ''' <summary>A cell only the Word table has (Source 1).</summary>
        Friend Function BuildExceptTableFromCellOrdered(ByVal cell As CCell) As CSystem_Table.ExceptTable
            Return BuildRecord(cell, "1")
        End Function

        ''' <summary>A Word cell of a table whose Excel side has no cells (Source 1).</summary>
        Friend Function BuildExceptTableFromCellAlt(ByVal cell As CCell) As CSystem_Table.ExceptTable
            Return BuildRecord(cell, "1")
        End Function
    End Class

    ''' <summary>Keeps the cells that are not vertically merged or that start a merged run.</summary>
    Friend NotInheritable Class CellFilters
        Friend Shared ReadOnly Instance As New CellFilters()

        Friend Function MatchesMergeStartOrUnmerged(ByVal cell As CCell) As Boolean
            Return Not cell.VMergeCell OrElse cell.VMergeStart
        End Function

        Friend Function MatchesMergeStartOrUnmergedAlt(ByVal cell As CCell) As Boolean
            Return MatchesMergeStartOrUnmerged(cell)
        End Function
    End Class

    ''' <summary>The defined names of each workbook (reached through Excel), with their sheet and address.</summary>
    Friend Function GetExcelRangeNames(ByVal excelPaths As List(Of String)) As List(Of CExcelRangeName)
        Dim result As New List(Of CExcelRangeName)
        For Each excelPath As String In excelPaths
            If Not System.IO.File.Exists(excelPath) Then Continue For
            Dim book As Microsoft.Office.Interop.Excel.Workbook = CExcelOpenUtils.GetExcelWorkBook(excelPath, False, True).Item1
            For Each nm As Microsoft.Office.Interop.Excel.Name In book.Names
                Try
                    Dim rng As Microsoft.Office.Interop.Excel.Range = nm.RefersToRange
                    result.Add(New CExcelRangeName With {.AreaName = nm.Name, .Address = rng.Address(), .SheetName = rng.Worksheet.Name, .ExcelPath = excelPath})
                Catch ex As Exception
                    ' A name that refers to no range (a constant or a formula) is not an area.
                End Try
            Next
        Next
        Return result
    End Function

    ''' <summary>A Word table title or a document variable as a path entry.</summary>
    Friend Shared Function ToJdsPath(ByVal source As Object) As CWordTablejdsPath
        If TypeOf source Is CWordTableTitleInfo Then
            Dim title As CWordTableTitleInfo = DirectCast(source, CWordTableTitleInfo)
            Return New CWordTablejdsPath With {.AreaName = title.AreaName, .SheetName = title.SheetName, .ExcelPath = title.ExcelPath, .IdIndex = title.IdIndex, .Style = CStr(GetStringById(52314)), .Obj = ""}
        End If
        Dim variable As CDocVariable = DirectCast(source, CDocVariable)
        Return New CWordTablejdsPath With {.AreaName = variable.VarName, .SheetName = variable.WorkSheetName, .ExcelPath = variable.ExcelPath, .IdIndex = variable.VarID, .Style = "value", .Obj = variable.Value}
    End Function

    ''' <summary>
    ''' Matches the Word entries with the workbook names by workbook, sheet and area: Item1 holds
    ''' what both sides have, Item2 the names only Excel has, Item3 the entries only Word has. The
    ''' columns are the data fields of the three grids.
    ''' </summary>
    Friend Function CreateCompareData(ByVal wordPaths As List(Of CWordTablejdsPath), ByVal rangeNames As List(Of CExcelRangeName)) As (DataTable, DataTable, DataTable)
        Dim keyOf = Function(path As String, sheet As String, area As String) String.Join("|", path, sheet, area).ToLowerInvariant()
        Dim newTable = Function() As DataTable
                           Dim dt As New DataTable()
                           For Each id As Integer In {53740, 54740, 54762, 54782, 54800}
                               dt.Columns.Add(CStr(GetStringById(id)))
                           Next
                           Return dt
                       End Function
        Dim both As DataTable = newTable(), excelOnly As DataTable = newTable(), wordOnly As DataTable = newTable()
        wordPaths = If(wordPaths, New List(Of CWordTablejdsPath))
        rangeNames = If(rangeNames, New List(Of CExcelRangeName))
        Dim excelKeys As New HashSet(Of String)(rangeNames.Select(Function(n) keyOf(n.ExcelPath, n.SheetName, n.AreaName)))
        Dim wordKeys As New HashSet(Of String)(wordPaths.Select(Function(w) keyOf(w.ExcelPath, w.SheetName, w.AreaName)))
        For Each w As CWordTablejdsPath In wordPaths
            Dim target As DataTable = If(excelKeys.Contains(keyOf(w.ExcelPath, w.SheetName, w.AreaName)), both, wordOnly)
            target.Rows.Add(w.ExcelPath, w.SheetName, w.AreaName, w.IdIndex, w.Style)
        Next
        For Each n As CExcelRangeName In rangeNames
            If Not wordKeys.Contains(keyOf(n.ExcelPath, n.SheetName, n.AreaName)) Then excelOnly.Rows.Add(n.ExcelPath, n.SheetName, n.AreaName, n.Address, "")
        Next
        Return (both, excelOnly, wordOnly)
    End Function

    ' The pane's show and hide, through the helpers of ADXWordTaskPane_EWdiff.TableComparison.vb: it shows only while its setting says so.
    Private Sub OnBeforeTaskPaneShow(sender As Object, e As AddinExpress.WD.ADXBeforeTaskPaneShowEventArgs) Handles Me.ADXBeforeTaskPaneShow
        SetFormVisible(Me, IsTaskPaneShown(GetSettings()))
    End Sub

    Private Sub OnAfterTaskPaneHide(sender As Object, e As AddinExpress.WD.ADXAfterTaskPaneHideEventArgs) Handles Me.ADXAfterTaskPaneHide
        SetPaneVisible("TaskPane_EWdiffShown", False)
    End Sub

End Class
