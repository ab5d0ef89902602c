' Ribbon handlers for a Word add-in: they relink tables and DOCVARIABLE fields to a newly chosen
' source file, show update errors in a task pane, toggle a table-title check, import and run a
' macro file, strip characters from a selection and set a few options. ChangePaths is the main
' flow. It checks the document, asks for confirmation, asks for a file, turns off screen updating
' and alerts, rewrites paths, stores the chosen path as a property and restores updating in
' Finally. _autoUpdateState carries each table-title check's result into the next toggle.
Imports AddinExpress.MSO
Imports AddinExpress.WD
Imports Pelrevan.Common
Imports Pelrevan.Tools
Imports Pelrevan.Update
Imports MSWord = Microsoft.Office.Interop.Word
Imports WordAutomation

Partial Public Class Addin
    Inherits ADXAddinModule

    ''' <summary>
    ''' Item1 drives the pressed look of the ribbon button and Item2 is passed back into the next
    ''' CheckTableTitles call; before the first toggle it holds (False, Nothing).
    ''' </summary>
    Private _autoUpdateState As (Boolean, List(Of String))

    ''' <summary>
    ''' The handlers pass 1 for tables only, 2 for DOCVARIABLE fields only and 3 for both; the first
    ''' Select builds the confirmation prompt and the second does the rewrite.
    ''' </summary>
    Private Sub ChangePaths(SelectInt As Byte)
        Dim MyStr As String = Nothing
        Dim MyStrTemplate As String = Nothing
        Dim BoolUseXml As Boolean
        Dim MyWordApp As MSWord._Application
        Dim MyPath As String
        Dim MyStrResult As String = Nothing

        ' BoolUseXml switches the table rewrite from per-table editing to ChangeTablePathInXml,
        ' and it is set only when the selection holds no table.
        BoolUseXml = False
        MyWordApp = WordApp
        Select Case SelectInt
            Case 1, 3
                ' For mode 3 the prompt gets extra text only when the add-table-change-path
                ' setting is on; otherwise MyStrTemplate stays Nothing in the format call.
                If SelectInt = 3 Then
                    If GetAddTableChangePathSetting(GetSettings()) Then
                        MyStrTemplate = CStr(GetLocalizedText(12988))
                    End If
                End If

                ' Table work is refused if the document has no tables, or if the cursor is inside
                ' a table whose first selected table's title is empty or fails TableTitleReg. For
                ' example, a cursor in an untitled table aborts even when other titled tables
                ' exist. Mode 3 passes through this check too.
                Dim BoolNoTable As Boolean = ToBool(OrValues(GetTableCount(GetDocumentTables(GetActiveDocument(MyWordApp))) = 0,
                    ToBool(GetSelectionInformation(GetWordSelection(MyWordApp), MSWord.WdInformation.wdWithInTable)) AndAlso
                    (GetStringLength(GetTableTitle(GetTableByIndex(GetSelectionTables(GetWordSelection(MyWordApp)), 1))) = 0 OrElse
                    Not IsRegexMatch(CWordTableTitleInfo.TableTitleReg, GetTableTitle(GetTableByIndex(GetSelectionTables(GetWordSelection(MyWordApp)), 1))))))
                If BoolNoTable Then
                    ShowMessageBox(GetLocalizedText(12644), GetLocalizedText(12134), MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Sub
                End If

                ' A selection counts as holding a table when it is inside one, or when it is a
                ' real range (not an insertion point) containing at least one table; otherwise the
                ' other prompt is shown and the XML route is chosen.
                Dim BoolSelectionHasTable As Boolean = ToBool(OrValues(GetSelectionInformation(GetWordSelection(MyWordApp), MSWord.WdInformation.wdWithInTable),
                    GetTableCount(GetSelectionTables(GetWordSelection(MyWordApp))) > 0 AndAlso
                    GetSelectionType(GetWordSelection(MyWordApp)) <> MSWord.WdSelectionType.wdSelectionIP))
                If BoolSelectionHasTable Then
                    MyStr = CStr(FormatString(GetLocalizedText(12704), MyStrTemplate))
                Else
                    MyStr = CStr(FormatString(GetLocalizedText(12778), MyStrTemplate))
                    BoolUseXml = True
                End If
            Case 2
                ' With no fields in the document, mode 2 exits silently without any message.
                If GetFieldCount(GetDocumentFields(GetActiveDocument(MyWordApp))) = 0 Then
                    Exit Sub
                End If
                ' The prompt differs for a selected range and for a bare insertion point.
                If GetSelectionType(GetWordSelection(MyWordApp)) <> MSWord.WdSelectionType.wdSelectionIP Then
                    MyStr = CStr(GetLocalizedText(12854))
                Else
                    MyStr = CStr(GetLocalizedText(12920))
                End If
            Case Else
        End Select

        ' Declining returns before the file dialog, so nothing in the document is touched.
        Dim BoolConfirm As Boolean = ShowMessageBox(MyStr, GetLocalizedText(12134), MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes
        If Not BoolConfirm Then
            MyWordApp = Nothing
            Exit Sub
        End If

        ' The dialog opens in the active document's folder; a Nothing result means the user
        ' cancelled and the method ends with no changes.
        MyPath = CToolUtils.OpenFileDialoge(CStr(GetLocalizedText(13002)), CStr(GetLocalizedText(13026)), CStr(GetDirectoryNameOf(GetDocumentFullName(GetActiveDocument(MyWordApp)))))
        If MyPath IsNot Nothing Then
            Try
                ' Updating and alerts are switched off for the bulk edit, and the Finally block
                ' switches them back on even when a rewrite throws.
                SetAppUpdateAndDisplayAlerts(False, WordApp)
                Dim MyIntFieldChange, MyIntTableChange As Integer
                Select Case SelectInt
                    Case 1
                        If BoolUseXml Then
                            ' The XML route gets only the new folder and file name, not a table
                            ' collection.
                            MyIntTableChange = ChangeTablePathInXml(GetDirectoryNameOf(MyPath), GetFileNameOf(MyPath), Nothing)
                        Else
                            ' BackTables works from the document and the selection, and only its
                            ' Item2 table collection is rewritten here.
                            Dim MyTables As MSWord.Tables = CBackOpenWordObjects.BackTables(CType(GetActiveDocument(MyWordApp), MSWord.Document), CType(GetWordSelection(MyWordApp), MSWord.Selection)).Item2
                            MyIntTableChange = ChangeTablePathInTables(MyTables, GetDirectoryNameOf(MyPath), GetFileNameOf(MyPath), Nothing)
                        End If
                        ' The chosen path is stored under the table property name; the field
                        ' branches store it under a different name.
                        InvokeSetProperties(GetLocalizedText(12616), MyPath)
                        MyStrResult = CStr(FormatString(GetLocalizedText(13108), MyIntTableChange))

                    Case 2
                        ' Item1 of BackFields is the list of DOCVARIABLE fields whose paths are
                        ' rewritten.
                        Dim MyFields As List(Of MSWord.Field) = CBackOpenWordObjects.BackFields(True, True, MSWord.WdFieldType.wdFieldDocVariable).Item1
                        MyIntFieldChange = CChangePath.ChangeFieldPathMain(MyFields, CStr(GetDirectoryNameOf(MyPath)), CStr(GetFileNameOf(MyPath)), Nothing)
                        InvokeSetProperties(GetLocalizedText(12582), MyPath)
                        MyStrResult = CStr(FormatString(GetLocalizedText(13130), MyIntFieldChange))

                    Case 3
                        ' The status bar marks the field phase here and the table phase after the
                        ' field rewrite.
                        SetStatusBarText(MyWordApp, GetLocalizedText(13152))
                        Dim MyFields As List(Of MSWord.Field) = CBackOpenWordObjects.BackFields(True, True, MSWord.WdFieldType.wdFieldDocVariable).Item1
                        MyIntFieldChange = CChangePath.ChangeFieldPathMain(MyFields, CStr(GetDirectoryNameOf(MyPath)), CStr(GetFileNameOf(MyPath)), Nothing)
                        InvokeSetProperties(GetLocalizedText(12582), MyPath)
                        SetStatusBarText(MyWordApp, GetLocalizedText(13172))
                        ' In mode 3 the XML route needs a table-free selection and at least 100
                        ' tables in the document. For example, 40 tables with no selected table
                        ' are still edited one by one, while 150 go through XML. Mode 1 uses
                        ' BoolUseXml alone.
                        If BoolUseXml AndAlso Not GetTableCount(GetDocumentTables(GetActiveDocument(MyWordApp))) < 100 Then
                            MyIntTableChange = ChangeTablePathInXml(GetDirectoryNameOf(MyPath), GetFileNameOf(MyPath), Nothing)
                        Else
                            Dim MyTables As MSWord.Tables = CBackOpenWordObjects.BackTables(CType(GetActiveDocument(MyWordApp), MSWord.Document), CType(GetWordSelection(MyWordApp), MSWord.Selection)).Item2
                            MyIntTableChange = ChangeTablePathInTables(MyTables, GetDirectoryNameOf(MyPath), GetFileNameOf(MyPath), Nothing)
                        End If
                        InvokeSetProperties(GetLocalizedText(12616), MyPath)
                        ' The combined message carries both counts, tables first and fields
                        ' second.
                        MyStrResult = CStr(FormatText(GetLocalizedText(13192), MyIntTableChange, MyIntFieldChange))
                End Select
                CToolUtils.NotisFyShow(Nothing, CStr(FormatString(GetLocalizedText(13236), MyStrResult)), ToolTipIcon.Info, 200)
            Catch ex As Exception
                ' On failure the exception text is shown and no counts are reported; changes made
                ' before the throw are kept.
                ShowMessageBox(GetExceptionText(ex), GetLocalizedText(12134), MessageBoxButtons.OK, MessageBoxIcon.Error)
            Finally
                SetAppUpdateAndDisplayAlerts(True, WordApp)
            End Try
        End If
        MyWordApp = Nothing
    End Sub

    Private Sub OnChangeAllPathsClick(ByVal sender As Object, ByVal e As IRibbonControl, ByVal pressed As Boolean) Handles NormalChange.Click
        ChangePaths(3)
    End Sub

    Private Sub OnChangeTablePathClick(ByVal sender As Object, ByVal e As IRibbonControl, ByVal pressed As Boolean) Handles TableNormalChangeExcelPath.Click
        ChangePaths(1)
    End Sub

    Private Sub OnChangeFieldPathClick(ByVal sender As Object, ByVal e As IRibbonControl, ByVal pressed As Boolean) Handles SingleValueNormalChangeExcelPath.Click
        ChangePaths(2)
    End Sub

    Private Sub OnEnableFeatures(ByVal sender As Object, ByVal e As IRibbonControl, ByVal pressed As Boolean)
        SetPropertyFlag(GetLocalizedText(7292), True)
        GetPropertyValue(GetLocalizedText(13256), True)
    End Sub

    ''' <summary>
    ''' A Nothing error list is passed, so the pane is shown from whatever ShowUpdateErrors already
    ''' holds, after the flag is set and the pane is fetched by property lookup.
    ''' </summary>
    Private Sub OnShowUpdateResult(ByVal sender As Object, ByVal e As IRibbonControl, ByVal pressed As Boolean) Handles UpdateResultinfo.Click
        Dim AddInTaskPane As ADXWordTaskPane
        SetPropertyFlag(GetLocalizedText(7352), True)
        AddInTaskPane = CType(GetPropertyValue(GetLocalizedText(13264), True), ADXWordTaskPane)
        ReportOptions.TaskPaneHelper.ShowUpdateErrors(Nothing, AddInTaskPane)
    End Sub

    ''' <summary>
    ''' 显示更新结果任务窗格
    ''' </summary>
    ''' <param name="MyUpdateErrorList"></param>
    ''' <param name="adxWordTaskPane"></param>
    Public Shared Sub ShowShowUpdateResultFormMain(MyUpdateErrorList As List(Of CUpdateErrorResult), adxWordTaskPane As ADXWordTaskPane)
        ' A non-empty list sets the flag and shows the errors. An empty or Nothing list with a
        ' pane clears the children of each top-level tree node but keeps those nodes. With both
        ' Nothing, nothing happens.
        If MyUpdateErrorList IsNot Nothing AndAlso MyUpdateErrorList.Count > 0 Then
            SetPropertyFlag(ResourceLookup.ResourceStrings.BoxInt(7352), True)
            ReportOptions.TaskPaneHelper.ShowUpdateErrors(MyUpdateErrorList, adxWordTaskPane)
        ElseIf adxWordTaskPane IsNot Nothing Then
            ' The TreeView is found in the pane's Controls by a key taken from the resource
            ' strings.
            Dim MyTreeView = CType(adxWordTaskPane.Controls(ResourceLookup.ResourceStrings.BoxInt(13272)), TreeView)
            For Each Mychd As TreeNode In MyTreeView.Nodes
                Mychd.Nodes.Clear()
            Next
        End If
    End Sub

    Private Sub OnOpenSettings(ByVal sender As Object, ByVal e As IRibbonControl, ByVal pressed As Boolean)
        SetSharedOptionFlag(GetSetCellFormatSetting(GetSettings()))
    End Sub

    Private Sub OnToggleAutoUpdate(ByVal sender As Object, ByVal e As IRibbonControl, ByVal pressed As Boolean) Handles AllTablesInfos.Click
        ' The button's new pressed state and the previous list go in, and the returned tuple
        ' replaces the whole state; its Item1 then sets how the button looks.
        _autoUpdateState = WordTableTools.WordTableHelper.CheckTableTitles(pressed, _autoUpdateState.Item2)
        SetRibbonButtonPressed(GetAddinValueF(Me), _autoUpdateState.Item1)
    End Sub

    Private Sub OnRibbonPropertyChanging4(ByVal sender As Object, ByVal e As ADXRibbonPropertyChangingEventArgs) Handles VBAShareGallery.PropertyChanging
        ' The call is forwarded only when the Enabled property is changing and its new value
        ' compares equal to True.
        If GetRibbonPropertyType(e) = ADXRibbonControlPropertyType.Enabled Then
            If CompareObjectsEqual(GetRibbonPropertyChangingValue(e), True, False) Then
                ForwardToExternalHelper(GetAddinValueG(Me))
            End If
        End If
    End Sub

    Private Sub OnRunMacroAction(ByVal sender As Object, ByVal control As IRibbonControl, ByVal id As String, ByVal index As Integer) Handles VBAShareGallery.Click
        ' The clicked gallery item is found by index, and its screen tip is passed to ReadFileText
        ' as the source of the macro text.
        Dim btn As ADXRibbonButton = CType(GetAsRibbonButton(GetRibbonControl(GetDropDownItems2(GetAddinValueG(Me)), index)), ADXRibbonButton)
        Dim MyDocFullName As String = CStr(GetDocumentFullName(GetActiveDocument(WordApp)))
        ' The text is imported into the document named by its full name; a Nothing dictionary
        ' stops the handler before any macro runs.
        Dim MyDicImport As Dictionary(Of String, String) = MDoMacro.WriteStrToBasandImport(CStr(ReadFileText(GetRibbonButtonScreenTip(btn))), MyDocFullName)
        If MyDicImport Is Nothing Then
            Exit Sub
        End If
        Dim MyDic As Dictionary(Of String, String) = MyDicImport
        ' The macro name is read from the returned dictionary under a resource key; if that key is
        ' absent, the lookup throws KeyNotFoundException.
        Dim MyMacroName As String = MyDic(CStr(GetLocalizedText(13294)))
        Dim MyArgs As Object() = New Object() {}
        Dim MyResult As Object = New Object()
        ' The macro runs with an empty argument array.
        MDoMacro.RunAppMacro(MyDocFullName, MyMacroName, MyArgs, MyResult)
        ' After the run the imported module is deleted again, looked up by the same dictionary
        ' entry. There is no Try, so an exception from the run propagates before this line.
        DeleteMacroModule(GetComObject(MyDocFullName, Nothing), MyDic(CStr(GetLocalizedText(13294))))
        SetStatusBarText(WordApp, "")
        CToolUtils.NotisFyShow(Nothing, CStr(FormatText(GetLocalizedText(13318), MyDic(CStr(GetLocalizedText(13294))), MyDocFullName)), ToolTipIcon.Info, 200)
        MyDic = Nothing
    End Sub

    Private Sub OnEnableAll(ByVal sender As Object, ByVal e As IRibbonControl, ByVal pressed As Boolean) Handles AddBaifenhao.Click
        ' True adds the percent-sign entry; the paired handler passes False to delete it.
        AddOrDeletePercentSignEntry(True)
    End Sub

    Private Sub OnDisableAll(ByVal sender As Object, ByVal e As IRibbonControl, ByVal pressed As Boolean) Handles DeleteBaifenhao.Click
        AddOrDeletePercentSignEntry(False)
    End Sub

    Private Sub OnReplaceInSelection(ByVal sender As Object, ByVal e As IRibbonControl, ByVal pressed As Boolean) Handles ClearBlankChrAndFangkuang.Click
        Dim MyDicRangeData As (MSWord.Range, Boolean)
        Dim BoolExpandRow As Boolean
        Dim MyFind As MSWord.Find

        ' Item1 is the range to clean, and Item2 flags that it was widened, which needs the user's
        ' consent first.
        MyDicRangeData = CBackOpenWordObjects.BackSelectionRng()
        BoolExpandRow = MyDicRangeData.Item2
        If BoolExpandRow Then
            Dim BoolConfirm As Boolean = ShowMessageBox(GetLocalizedText(13360), GetLocalizedText(12134), MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes
            If Not BoolConfirm Then
                Exit Sub
            End If
        End If

        MyFind = CType(GetRangeFind(MyDicRangeData.Item1), MSWord.Find)
        ' Three literal (MatchWildcards 0) replace-all passes (Replace 2 is wdReplaceAll) delete
        ' each resource-defined string inside the range.
        MyFind.Execute(FindText:=GetLocalizedText(13402), MatchWildcards:=0, ReplaceWith:="", Replace:=2)
        MyFind.Execute(FindText:=GetLocalizedText(13410), MatchWildcards:=0, ReplaceWith:="", Replace:=2)
        MyFind.Execute(FindText:=GetLocalizedText(13418), MatchWildcards:=0, ReplaceWith:="", Replace:=2)
        ' The find text is reset after the passes so later uses of this Find do not reuse the last
        ' search string.
        SetFindText(MyFind, "")
        MyFind = Nothing
    End Sub

    Private Sub OnRunMaintenance(ByVal sender As Object, ByVal e As IRibbonControl, ByVal pressed As Boolean) Handles ClearSelShading.Click
        InvokeClearAllShading()
    End Sub

    Private Sub OnOpenPdfMergeAndSplit(ByVal sender As Object, ByVal e As IRibbonControl, ByVal pressed As Boolean) Handles PDFAndOCR.Click
        ' A new merge-and-split form is created on each click.
        Dim DocMerge As New FAduitTools_PdfMergeAndSplit
        ShowControl(DocMerge)
    End Sub

    Private Sub OnSaveSettings(ByVal sender As Object, ByVal e As IRibbonControl, ByVal pressed As Boolean) Handles BreakLink.Click
        Dim MySettings As My.MySettings
        MySettings = CType(GetSettings(), My.MySettings)
        ' The two unlink settings are passed with False as the third flag.
        ApplyThreeFlags(GetUnlinkSingleValueSetting(MySettings), GetUnlinkTableSetting(MySettings), False)
        MySettings = Nothing
    End Sub

End Class
