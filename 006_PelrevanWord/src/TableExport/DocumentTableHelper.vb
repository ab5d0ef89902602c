' Exports the Word tables of a project document into database rows and then builds comparison rows
' from them with SQL. ExportCellsAsync copies the document to a temporary file and labels each
' table with a title path from BuildTableTitlePaths. It reads the tables' cells on a worker thread
' and deletes the temporary copy there, with a Finally block as a fallback. It then replaces the
' stored cells for the project and scheme. SyncDetailAsync is meant to run afterwards: it rebuilds
' the comparison rows for the same project and scheme pair through a fixed sequence of formatted
' queries and inserts.
Imports Pelrevan.Word
Imports Word = Microsoft.Office.Interop.Word
Imports System.Linq.Expressions
Imports System.Windows.Forms
Imports Pelrevan.Common
Imports Pelrevan.Word.CMakeTemplate
Imports Pelrevan.Common.CTitleOutLinelevel
Imports DocumentFormat.OpenXml.Wordprocessing
Imports DocumentFormat.OpenXml
Imports Pelrevan.Word.CSystem_Table
Imports SqlSugar
Imports System.Runtime.InteropServices
Imports Pelrevan.Common.CWordTableInfo_ExplainTable
Imports Pelrevan.Word.CCreateItems
Namespace Global.TableExport
Module DocumentTableHelper

    ''' <summary>
    ''' Returns the text before each top-level table of the body, keyed by its 1-based position.
    ''' </summary>
    Public Function GetTablePrevTexts(documentBody As Body) As Dictionary(Of Integer, String)
        Dim result As New Dictionary(Of Integer, String)
        Dim tables = documentBody.Elements(Of Table)()
        Dim tableIndex As Integer
        For Each table As Table In tables
            ' The counter advances for every table, including single-cell ones, so keys keep
            ' document positions. For example, if table 1 is single-cell and table 2 is not, the
            ' only key is 2.
            tableIndex += 1
            If Not CXmlTable.IsSingleCell(table) Then result.Add(tableIndex, CXmlTable.GetTablePrevParText(table))
        Next
        Return result
    End Function

    ''' <summary>
    ''' Maps each table's TableIndex to a text path made of the titles above it, joined with a
    ''' separator string.
    ''' </summary>
    Public Function BuildTableTitlePaths(documentBody As Body) As Dictionary(Of Integer, String)
        Dim allTitles = Xml_GetAllTitle(documentBody, True)
        Dim tableTitles As IEnumerable(Of CXmlDocMapTree)
        ' titleList is materialised because it is searched once for every table title, while
        ' tableTitles is only enumerated once.
        Dim titleList = allTitles.Where(Function(x) x.NodeID.Contains(ResourceLookup.ResourceStrings.BoxInt(144368))).ToList()
        tableTitles = allTitles.Where(Function(x) x.NodeID.Contains(ResourceLookup.ResourceStrings.BoxInt(144392)))
        Dim result As New Dictionary(Of Integer, String)
        Dim titleStack As Stack(Of CXmlDocMapTree)
        For Each tableTitle As CXmlDocMapTree In tableTitles
            titleStack = New Stack(Of CXmlDocMapTree)
            ' Only titles at outline level 11 put their own text into the path. For other levels,
            ' the path holds just what the ancestor search pushes.
            If tableTitle.OutlineLevel = 11 Then titleStack.Push(tableTitle)
            Xml_SearchTableTitle(tableTitle.ParentID, titleList, titleStack, True)
            ' A Stack enumerates the last-pushed entry first, so the join order is the reverse of
            ' the push order. A repeated TableIndex makes Add throw.
            result.Add(tableTitle.TableIndex, Join(titleStack.Select(Function(n) n.RngText).ToArray(), ResourceLookup.ResourceStrings.BoxInt(55860)))
        Next
        Return result
    End Function

    ''' <summary>
    ''' 建立方案表
    ''' </summary>
    Public Async Function ExportCellsAsync(projectPath As String, fangAnName As String) As Task(Of Boolean)
        Try
            ' Works on a copy named temp.docx, so the project file itself is only read. A Nothing
            ' copy ends the export with False.
            Dim copyfile = Pelrevan.Word.CToolUtils.CopyFile(projectPath, "temp.docx").Result
            If copyfile Is Nothing Then Return False
            Dim wordReadHelper = New Pelrevan.Common.CWordReadHelper(copyfile)
            Dim tempDeleted As Boolean = False
            Try
            Dim documentBody = wordReadHelper.Body
            Dim projectName = IO.Path.GetFileNameWithoutExtension(projectPath)
            ' Title paths are built before the worker thread starts, because the temporary file is
            ' deleted inside it.
            Dim _dicAllTableBeforeTitle = BuildTableTitlePaths(documentBody)
            Dim _cellsInfo As List(Of CTableCellsInfo) = Nothing
            Dim _tablesInfo As List(Of Pelrevan.Common.CWordTableInfo_ExplainTable)
            Await Task.Run(Sub()
                               _tablesInfo = XML_WordTablesInfo(documentBody, False)
                               Pelrevan.Word.CToolUtils.DeleteTempxmlWordFile(wordReadHelper, copyfile)
                               ' The flag tells the Finally block that the copy was already
                               ' removed. If table reading throws first, the Finally block deletes
                               ' it.
                               tempDeleted = True
                               ' Each cell is flattened into one row. The characters 月 and 年 are
                               ' stripped, and if text remains, ShitongZero matches are replaced
                               ' with "0"; empty text becomes 0. A table whose TableIndex has no
                               ' title path makes the dictionary lookup throw, which ends the
                               ' export with False.
                               _cellsInfo = _tablesInfo.SelectMany(Function(N) CType(N, CExcelTable).CellsValue, Function(N, C) New With {.N = N, .C = C, .Text = Replace(Replace(C.CellText, "月", ""), "年", "")}).Select(Function(N) New CTableCellsInfo With {.CellText = If(Len(N.Text) > 0, Pelrevan.Common.CToolUtils.ShitongZero.Replace(N.Text, CStr(0)), 0), .ColIndex = N.C.ColIndex, .GridspanCount = N.C.GridspanCount, .RowIndex = N.C.RowIndex, .SortCellText = N.C.SortCellText, .TableIndex = $"{CType(N.N, CExcelTable).TableIndex}", .TitleCount = N.N.TitleCount, .VMergeCell = N.C.VMergeCell, .VMergeCount = N.C.VMergeCount, .VMergeStart = N.C.VMergeStart, .WordCoIndex = N.C.WordCoIndex, .XmlShowCell = N.C.XmlShowCell, .TablePreText = _dicAllTableBeforeTitle(CType(N.N, CExcelTable).TableIndex), .FangAnName = fangAnName, .ProjectName = projectName}).ToList()
                           End Sub)
            If _cellsInfo IsNot Nothing Then
                Dim db As SqlSugarProvider = WordAddin.AppGlobals.SqlClient.GetConnection("")
                ' Removes earlier rows for this project and scheme first, so running the export
                ' again replaces them instead of adding duplicates.
                db.Deleteable(Of CTableCellsInfo)().Where(Function(x) x.ProjectName.Equals(projectName) AndAlso x.FangAnName.Equals(fangAnName)).ExecuteCommand()
                ' SID is left out of the insert.
                db.Insertable(_cellsInfo).IgnoreColumns("SID").ExecuteCommand()
                db.Close()
                db = Nothing
            End If
            Finally
                If Not tempDeleted Then Pelrevan.Word.CToolUtils.DeleteTempxmlWordFile(wordReadHelper, copyfile)
            End Try
            Return True
        Catch ex As Exception
            ' Every failure, including database errors, is reported in a dialog and turned into a
            ' False result instead of being rethrown.
            MessageBox.Show(ex.ToString, "错误", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' 建立方案对比表
    ''' </summary>
    Public Async Function SyncDetailAsync(fangAnName As String, projectName As String) As Task(Of Boolean)
        Try
            Await Task.Run(Sub()
                               ' Single quotes are doubled before the names are formatted into the
                               ' SQL text. The expression-based delete uses the raw names.
                               Dim safeProjectName = Replace(projectName, "'", "''")
                               Dim safeFangAnName = Replace(fangAnName, "'", "''")
                               Dim _cellsInfo As List(Of CDetailAndTotalDif) = Nothing
                               Dim sql As String = String.Format(ResourceLookup.ResourceStrings.BoxInt(144408), safeProjectName, safeFangAnName, safeProjectName, safeFangAnName, safeProjectName, safeFangAnName, safeProjectName, safeFangAnName, safeProjectName, safeFangAnName)
                               Dim db As SqlSugarProvider = WordAddin.AppGlobals.SqlClient.GetConnection("")
                               ' This first query runs before the old rows for the pair are
                               ' deleted. Its result is inserted only after the deletion.
                               _cellsInfo = db.SqlQueryable(Of CDetailAndTotalDif)(sql).ToList()
                               db.Deleteable(Of CDetailAndTotalDif)().Where(Function(x) x.FangAnName.Equals(fangAnName) AndAlso x.ProjectName.Equals(projectName)).ExecuteCommand()
                               db.Insertable(_cellsInfo).IgnoreColumns("SID").ExecuteCommand()
                               ' The second and third queries run after the earlier inserts, so
                               ' rows added by previous steps are already in the table. Their
                               ' results are appended without a further delete.
                               sql = String.Format(ResourceLookup.ResourceStrings.BoxInt(146772), safeProjectName, safeFangAnName, safeProjectName, safeFangAnName, safeFangAnName, safeProjectName, safeFangAnName, safeProjectName, safeFangAnName, safeFangAnName, safeProjectName, safeFangAnName)
                               _cellsInfo = db.SqlQueryable(Of CDetailAndTotalDif)(sql).ToList()
                               db.Insertable(_cellsInfo).IgnoreColumns("SID").ExecuteCommand()
                               sql = String.Format(ResourceLookup.ResourceStrings.BoxInt(149826), safeFangAnName)
                               ' This statement is formatted with the scheme name only and runs
                               ' between the second and third inserts.
                               db.Ado.ExecuteCommand(sql)
                               sql = String.Format(ResourceLookup.ResourceStrings.BoxInt(150190), safeProjectName, safeFangAnName)
                               _cellsInfo = db.SqlQueryable(Of CDetailAndTotalDif)(sql).ToList()
                               db.Insertable(_cellsInfo).IgnoreColumns("SID").ExecuteCommand()
                               db.Close()
                               db = Nothing
                           End Sub)
            Return True
        Catch ex As Exception
            ' As in the export, any exception is shown to the user and reported as False.
            MessageBox.Show(ex.ToString, "错误", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

End Module

End Namespace
