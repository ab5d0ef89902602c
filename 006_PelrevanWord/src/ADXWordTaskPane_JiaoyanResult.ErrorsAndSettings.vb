Imports System.Windows.Forms
Imports AddinExpress.WD
Imports AddinExpress.MSO
Imports Microsoft.Office.Interop.Word
Imports Pelrevan.Tools
Imports Pelrevan.Common
Imports SqlSugar
Partial Public Class ADXWordTaskPane_JiaoyanResult
    Inherits AddinExpress.WD.ADXWordTaskPane

    ''' <summary>
    ''' Deletes every stored row for the chosen saved-result name from three tables, but only after
    ''' a Yes/No confirmation. It then drops the name from the combo box and shows a short
    ''' notification. When the name is null or empty it returns before any dialog appears.
    ''' </summary>
    Private Sub ConfirmAndClearResults(sender As Object, e As EventArgs) Handles DeleteSaveName.Click
        Dim FangAn As String
        Dim IsEmpty As Boolean
        Dim Result As Boolean
        Dim Db As SqlSugar.SqlSugarProvider
        FangAn = GetComboBoxText(GetSaveDataName(Me))
        IsEmpty = IsStringNullOrEmpty(FangAn)
        If IsEmpty Then
            Exit Sub
        End If

        ' Result is True only when the user presses Yes. Any other answer leaves all rows and the
        ' combo box untouched.
        Result = ShowMessageBox(FormatStringPair(GetIndexedResource(76544), FangAn), GetIndexedResource(12134), MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes

        If Result = True Then
            Db = GetSqlSugarConnection(WordAddin.AppGlobals.SqlClient, GetIndexedResource(49894))
            ' Single quotes are doubled because the name is spliced into SQL text.
            Dim SafeName As String = FangAn.Replace("'", "''")
            ' The same filter text, built from the escaped name, is used for all three tables, so
            ' Excel items, Word items and result rows for one name are removed together. An
            ' exception in one delete leaves the handler before the later deletes and before the
            ' combo box changes.
            DeleteExcelItems(Db.Deleteable(Of CSystem_Table.CJiaoyanExcelItems_Data)().Where(CStr(FormatStringPair(GetIndexedResource(71360), SafeName))))
            DeleteWordItems(Db.Deleteable(Of CSystem_Table.CJiaoyanWordItems_Data)().Where(CStr(FormatStringPair(GetIndexedResource(71360), SafeName))))
            DeleteResult(Db.Deleteable(Of CSystem_Table.CJiaoyanResult)().Where(CStr(FormatStringPair(GetIndexedResource(71360), SafeName))))
            Db = Nothing
            ' The unescaped name is removed here, because the combo entries hold the name as
            ' typed, not the doubled-quote form.
            Call RemoveComboItem(GetComboBoxItems(GetSaveDataName(Me)), FangAn)
            Call CToolUtils.NotisFyShow(Nothing, FormatStringPair(GetIndexedResource(76592), FangAn), Windows.Forms.ToolTipIcon.Info, 200)
        End If
    End Sub

    ''' <summary>
    ''' Keeps in _activeReport whichever of the three reports was clicked last, as the raw sender.
    ''' </summary>
    Private Sub SetActiveReport(sender As Object, e As EventArgs) Handles BasicSet.CellClick, RowItems.CellClick, SpecialItemReport.CellClick
        _activeReport = sender
    End Sub

    ''' <summary>
    ''' Four formula-style menu items share this handler, and the clicked item's property, read by
    ''' late binding, is the style value. Clicking the item whose value equals the saved style does
    ''' nothing. Otherwise the value is stored and saved, the menu checks are updated and the
    ''' formula report is rebound for the selected scheme.
    ''' </summary>
    Private Sub SyncSettings(sender As Object, e As EventArgs) Handles 自动公式ToolStripMenuItem.Click, 特殊公式ToolStripMenuItem.Click, 自定义公式ToolStripMenuItem.Click, 全部ToolStripMenuItem.Click
        Dim settings As My.MySettings
        Dim style As String
        Dim changed As Boolean
        settings = GetMySettings()
        style = GetTableCalculateShowFormulaStyle(settings)
        ' The property is looked up by name at run time, so any sender exposing it works. The
        ' comparison is on text.
        changed = Not StringEquals(style, LateGetProperty(sender, Nothing, GetIndexedResource(53388), New Object() {}, Nothing, Nothing, Nothing))
        If changed Then
            SetSettingValue(settings, GetIndexedResource(11382), LateGetProperty(sender, Nothing, GetIndexedResource(53388), New Object() {}, Nothing, Nothing, Nothing))
            SaveSettings(settings)
            UpdateMenuItemStates(ConvertToString(LateGetProperty(sender, Nothing, GetIndexedResource(53388), New Object() {}, Nothing, Nothing, Nothing)))
            ' Both settings are read back after saving, so the rebind uses the style just stored.
            AppendResultRow(GetTableCalculateShowYiqiYongFormulas(settings), GetTableCalculateShowFormulaStyle(settings), GetComboBoxText(GetFangAnNameSelect(Me)))
        End If
        settings = Nothing
    End Sub

    ''' <summary>
    ''' Stores the current checked state of the enable menu item as the show-formulas setting, saves
    ''' it, rebinds the formula report and then expands group 0. Unlike SyncSettings, it always
    ''' saves and rebinds, even if the value did not change.
    ''' </summary>
    Private Sub ApplyPaneSettings(sender As Object, e As EventArgs) Handles 启用ToolStripMenuItem1.Click
        Dim settings As My.MySettings
        settings = GetMySettings()
        SetShowYiqiYongFormulas(settings, IsToolStripMenuItemChecked(GetEnableMenuItem(Me)))
        SaveSettings(settings)
        AppendResultRow(GetTableCalculateShowYiqiYongFormulas(settings), GetTableCalculateShowFormulaStyle(settings), GetComboBoxText(GetFangAnNameSelect(Me)))
        ExpandReportGroup(GetFormulaReport(Me), 0, True)
        settings = Nothing
    End Sub

    ''' <summary>
    ''' Fills a stored SQL template with the name through String.Format, runs it on the connection
    ''' named by a resource and maps each returned row to CWordItemError.
    ''' </summary>
    Private Function QueryWordItemErrors(Name As String) As List(Of CSystem_Table.CWordItemError)
        Dim Value As List(Of CSystem_Table.CWordItemError)
        Value = Nothing
        Value = CType(WordAddin.AppGlobals.SqlClient, SqlSugar.SqlSugarClient).GetConnection(ResourceLookup.ResourceStrings.BoxInt(49894)).Ado.SqlQuery(Of CSystem_Table.CWordItemError)(String.Format(ResourceLookup.ResourceStrings.BoxInt(76624), Name))
        Return Value
    End Function

    ''' <summary>
    ''' On a double-click of a group row, reads a table index from column 2 and a position from
    ''' column 6. It then selects that cell in the active Word document and fills the search box
    ''' from columns 0 and 1.
    ''' </summary>
    Private Sub OnReportCellClick(sender As Object, e As Reporting.CellEventArgs) Handles ExplainFormulaOrArgumentReport.CellDoubleClick
        Dim report As Reporting.Report
        Dim rowIndex As Integer
        Dim tableIndex As Integer
        Dim text As String
        Dim rowNumber As Integer
        Dim columnNumber As Integer
        Dim tableFound As Boolean
        Dim isTargetRow As Boolean
        ' With no group nodes the row band is never checked, so every double-click is ignored.
        If GetGroupNodeCount(CType(GetExplainFormulaOrArgumentReport(Me), Reporting.ReportBase).GroupNodes) > 0 Then
            isTargetRow = GetRowBand(GetCellOwningRow(GetCellEventArgsCell(e))) = Reporting.Band.GroupRow
        Else
            isTargetRow = False
        End If
        If isTargetRow = False Then
            Exit Sub
        End If
        report = GetExplainFormulaOrArgumentReport(Me)
        rowIndex = GetCellRowIndex(GetCellEventArgsCell(e))
        tableIndex = ConvertToInt(GetCellValue(GetReportCellValue(report, rowIndex, 2)))
        ' Two marker strings are stripped from the column 6 text so that the parts left after the
        ' split parse as integers. If the split gives fewer than two parts, reading index 1
        ' throws.
        text = ReplaceStringText(ReplaceString(ConvertToString(GetCellValue(GetReportCellValue(report, rowIndex, 6))), GetIndexedResource(72110), "", 1, -1, CompareMethod.Binary), GetIndexedResource(72116), "")
        rowNumber = ParseStringToInt(CType(SplitText(text, GetIndexedResource(55840), -1, CompareMethod.Binary), Object())(0))
        columnNumber = ParseStringToInt(CType(SplitText(text, GetIndexedResource(55840), -1, CompareMethod.Binary), Object())(1))
        ' When the document has no table at that index, nothing is selected and the search box
        ' keeps its old text.
        tableFound = GetTableAt(GetDocumentTables(GetWordActiveDocument(WordAddin.AppGlobals.WordApp)), tableIndex) IsNot Nothing
        If tableFound Then
            SelectRange(GetWordCellRange(GetTableCell(GetTableAt(GetDocumentTables(GetWordActiveDocument(WordAddin.AppGlobals.WordApp)), tableIndex), rowNumber, columnNumber)))
            SetTextBoxText(GetSearchFormulaStr(Me), FormatStringTriple(GetIndexedResource(57540), GetCellValue(GetReportCellValue(report, rowIndex, 0)), GetCellValue(GetReportCellValue(report, rowIndex, 1))))
        End If
        report = Nothing
    End Sub

    ''' <summary>
    ''' For the chosen scheme name, opens a report layout file from the add-in folder and then
    ''' queries the error rows. It binds them only when there is at least one, and a notification
    ''' says whether errors were found. A blank or whitespace-only scheme name returns at once.
    ''' </summary>
    Private Sub RefreshWordItemErrors(sender As Object, e As EventArgs) Handles HaveErroinfo.Click
        Dim hasName As Boolean
        Dim Report As Reporting.Report
        Dim Result_Items As List(Of CSystem_Table.CWordItemError)
        Dim j As Boolean
        hasName = Not IsStringWhiteSpace(GetComboBoxText(GetFangAnNameSelect(Me)))
        If hasName = False Then
            Exit Sub
        End If
        Report = GetExplainFormulaOrArgumentReport(Me)
        ' The layout file is opened before the query, so it is applied even when no rows are bound
        ' afterwards.
        OpenGyrFile2(Report, CombinePaths(WordAddin.AppGlobals.TargetPath, GetIndexedResource(77090)))
        Result_Items = Nothing
        Result_Items = QueryWordItemErrors(GetComboBoxText(GetFangAnNameSelect(Me)))
        j = GetWordItemErrorCount(Result_Items) > 0
        If j = True Then
            DataBindReport(Report, Result_Items)
            CToolUtils.NotisFyShow(Nothing, GetIndexedResource(77144), Windows.Forms.ToolTipIcon.Info, 200)
        Else
            CToolUtils.NotisFyShow(Nothing, GetIndexedResource(77172), Windows.Forms.ToolTipIcon.Info, 200)
        End If
        Report = Nothing
    End Sub
End Class
