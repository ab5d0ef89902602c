' Handlers for ribbon buttons, a keyboard shortcut and Word window events in a Word add-in that
' edit tables and open setting and template forms. The table edits split or unmerge cells, delete
' blank rows, apply a stored table format and keep a running sum of selected cells. Most edits
' follow one pattern: switch off screen updating and alerts, open a named custom undo record so
' one undo reverts the whole edit, do the work, then close the record and restore updating. Window
' activation keeps a navigation tree in step with the active window through a shared dictionary
' keyed by an integer read from the window. The toggle handlers keep their delegates in fields so
' a later call can detach the same handler, and they remove an equal delegate before adding one.
Imports Microsoft.Office.Interop.Word
Imports Pelrevan.Tools
Imports Pelrevan.Common
Imports System.IO
Imports AddinExpress.MSO
Imports Drarelin.Library
Imports Drarelin.Report

Partial Public Class Addin
    Inherits AddinExpress.MSO.ADXAddinModule

    Private Sub OpenHelp(ByVal sender As System.Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As System.Boolean) Handles HelpDoc.Click
        ' Process.Start hands the combined path to the shell, so the file opens in the program
        ' registered for its type.
        Process.Start(Path.Combine(WordAddin.AppGlobals.ProcessedPath, GetLocalizedText(13426)))
    End Sub

    Private Sub UnmergeCells(ByVal sender As System.Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As System.Boolean) Handles AutoSplitCell.Click
        ' Picks the scope by comparing counts: if the selection covers every cell of its first
        ' table (say 12 of 12), the whole table is unmerged; with 4 of 12 selected, only the
        ' selected range is split, using the basic-row setting. Outside a table nothing is edited,
        ' but an empty undo record is still opened and closed.
        Try
            Dim app As _Application = WordApp
            SetAppUpdateAndDisplayAlerts(False, WordApp)
            app.UndoRecord.StartCustomRecord(GetLocalizedText(13442))
            Dim sel As Selection = app.Selection
            If CBool(sel.Information(WdInformation.wdWithInTable)) Then
                If sel.Cells.Count = sel.Tables(1).Range.Cells.Count Then
                    CWordTableUtils.UnMegerWordTableCell_COM(sel.Tables(1), True)
                Else
                    SplitSelectedWordCell(WordApp.Selection.Range, GetSplitBasicRowSetting(My.Settings))
                End If
            End If
            sel = Nothing
            app.UndoRecord.EndCustomRecord()
            SetAppUpdateAndDisplayAlerts(True, WordApp)
            app = Nothing
        Catch ex As Exception
            ' The failure may come before or after the record starts, so the record is closed only
            ' if it is still open; otherwise later edits would be grouped into it.
            If WordApp.UndoRecord.IsRecordingCustomRecord Then WordApp.UndoRecord.EndCustomRecord()
            SetAppUpdateAndDisplayAlerts(True, WordApp)
            MessageBox.Show(ex.Message, "出错", MessageBoxButtons.OK, MessageBoxIcon.Hand)
        Finally
            ' Runs on the success path too, so updating and alerts are turned back on however the
            ' method exits.
            SetAppUpdateAndDisplayAlerts(True, WordApp)
        End Try
    End Sub

    Private Sub ShowFenBuTemplate(ByVal sender As System.Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As System.Boolean) Handles FenbuMakeTemplate.Click
        Dim f = New FMakeTemplate_FenBuMTemplate()
        ShowControl(f)
    End Sub

    Private Sub ShowSetTemplate(ByVal sender As System.Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As System.Boolean)
        Dim f = New FMakeTemplate_Set() ''
        ShowFormDialog(f)
    End Sub

    Private Sub ShowOtherTemplate(ByVal sender As System.Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As System.Boolean) Handles AdxRibbonButton16.Click
        Dim f = New FMakeTemplate_Other
        ShowControl(f)
    End Sub

    ''' <summary>
    ''' 软件控件右键新建导航事件
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="arg1"></param>
    ''' <param name="arg2"></param>
    ''' <remarks></remarks>
    Private Sub LoadNavTreeDocument(ByVal sender As System.Object, ByVal arg1 As Object, ByVal arg2 As Object) Handles AdxWordAppEvents1.WindowActivate
        ' Runs on every window activation, so both the shortcut setup and the navigation sync
        ' repeat each time the user switches windows.
        Try
            Dim sets = My.Settings
            If GetKeyBindingsSetting(sets) Then
                InvokeCreateLrmShortKey()
            End If
            ''创建导航
            If GetFileNavShownSetting(sets) AndAlso WordAddin.AppGlobals.CurrentDocument IsNot Nothing Then
                Dim text As String = CStr(arg1.Text)
                ' The version string is parsed as a number, so "16.0" gives 16 and passes, while
                ' "14.0" skips the navigation work entirely.
                If CDbl(WordApp.Version) >= 15 Then
                    ' The key is read from arg2 by late binding, using a property name from
                    ' localized text. It serves both as the dictionary key and, through ToIntPtr,
                    ' as the handle stored in the new CNavFile.
                    Dim filekey As Integer = CInt(CallByName(arg2, GetLocalizedText(13476), CallType.Get))
                    If WordAddin.AppGlobals.NavFiles Is Nothing Then
                        WordAddin.AppGlobals.NavFiles = New Generic.Dictionary(Of Integer, CNavFile)
                    End If
                    ProcessPendingEvents()
                    ' A window seen before only has its node selected in the tree. A new window is
                    ' registered once and its document is loaded into the tree, so later
                    ' activations of that window take the first branch.
                    If WordAddin.AppGlobals.NavFiles.ContainsKey(filekey) Then
                        Dim tn As TreeNode = CType(FindActiveDocNode(text), TreeNode)
                        If Not tn Is Nothing Then : SetTreeViewSelectedNode(GetFileNavTree(WordAddin.AppGlobals.CurrentDocument), tn) : End If
                    Else
                        WordAddin.AppGlobals.NavFiles.Add(filekey, New CNavFile(text, ToIntPtr(filekey)))
                        CDocNav.LoadOneDocToAdvTree(WordAddin.AppGlobals.NavFiles(filekey), CType(GetFileNavTree(WordAddin.AppGlobals.CurrentDocument), TreeView), text)
                    End If
                    ' Runs after either branch, so it sees the tree already updated for this
                    ' window.
                    AdxCEMenTest_Click(sender, arg1, arg2)
                End If
            End If
            sets = Nothing
        Catch ex As Exception
            MessageBox.Show(ex.Message, "出错", MessageBoxButtons.OK, MessageBoxIcon.Hand)
        End Try
    End Sub

    Private Sub ApplyHighlightColor()
        Dim sets = My.Settings
        ' Passes the on/off setting together with the fixed colour; the setting decides whether
        ' the background is applied.
        ApplyHuyanPageBackground(GetHuyanPageBackgroundSetting(sets), RGB(204, 237, 199)) '淡绿
        sets = Nothing
    End Sub

    Private Sub MoveToNextTable(ByVal sender As System.Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As System.Boolean) Handles DeleteTableBlankRows.Click
        ' Works on the tables returned as the second item of the result. The method stops before
        ' the prompt when that item is Nothing, and again if the user declines.
        Dim tables As Tables = CBackOpenWordObjects.BackTables(WordApp.ActiveDocument, WordApp.Selection).Item2
        Dim hasTables As Boolean = tables IsNot Nothing
        If Not hasTables Then
            Return
        End If
        Dim confirmed As Boolean = MessageBox.Show(GetLocalizedText(13496), "出错", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes
        If Not confirmed Then
            Return
        End If
        Dim app As _Application = WordApp
        app.UndoRecord.StartCustomRecord(GetLocalizedText(13534))
        ' The merge-cell setting decides whether merged cells count as blank. The returned count
        ' and the number of tables are both shown in the closing notification.
        Dim count As Integer = DeleteBlankRowsInTables(tables, GetMergeCellIsBlankSetting(My.Settings))
        app.Selection.MoveDown()
        app.UndoRecord.EndCustomRecord()
        app = Nothing
        CToolUtils.NotisFyShow(Nothing, String.Format(GetLocalizedText(13548), tables.Count, count), ToolTipIcon.Info, 200)
    End Sub

    Private Sub RunUtility(ByVal sender As System.Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As System.Boolean) Handles CopyCellsAndPasteToWord.Click
        InvokeCopyDataFromExcel()
    End Sub

    Private Sub ToggleTableSum(ByVal sender As System.Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As System.Boolean) Handles TableCalculate.Click
        Try
            ' On press: optionally show the calculation pane, sum at once if the selection spans
            ' more than one table cell (a single cell gives no immediate sum), then recalculate on
            ' each selection change. On release: only detach.
            If pressed Then
                If GetOpenCalculateTaskSetting(My.Settings) Then
                    SetPropertyFlag(GetLocalizedText(9842), True)
                    GetPropertyValue(GetLocalizedText(13608), True)
                End If
                Dim sel As Selection = WordApp.Selection
                If CBool(sel.Information(WdInformation.wdWithInTable)) AndAlso sel.Cells.Count > 1 Then
                    SumTableCells(Nothing, sel)
                End If
                ' Kept in a field because the release branch must pass this same delegate to
                ' remove the handler. A release before any press passes whatever the field still
                ' holds.
                _hostActiveObjectHandler = New ADXHostActiveObject_EventHandler(AddressOf CTableCalculate_SpreadSheet.TableCellsSum)
                RemoveWindowSelectionChangeHandler(GetAddinValueE(Me), _hostActiveObjectHandler)
                AddWindowSelectionChangeHandler(GetAddinValueE(Me), _hostActiveObjectHandler)
            Else
                RemoveWindowSelectionChangeHandler(GetAddinValueE(Me), _hostActiveObjectHandler)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "出错", MessageBoxButtons.OK, MessageBoxIcon.Hand)
        End Try
    End Sub

    Private Sub EnableTableOptions(ByVal sender As System.Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As System.Boolean) Handles ShowTableCalculateTask.Click
        ' Same two calls as the setting branch of ToggleTableSum, but run without checking the
        ' setting.
        SetPropertyFlag(GetLocalizedText(9842), True)
        GetPropertyValue(GetLocalizedText(13608), True)
    End Sub

    Private Sub ApplySettingsValues(ByVal sender As System.Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As System.Boolean) Handles CurrencyChange.Click
        Dim sets = My.Settings
        ' The four currency settings are read from one settings snapshot and passed in order:
        ' left, right, the last-is-Danwei flag, then the option.
        InvokeExternalYLs(GetCurrencyChangeLeft(sets), GetCurrencyChangeRight(sets), GetCurrencyLastIsDanweiSetting(sets), GetCurrencyOptionSetting(sets))
        sets = Nothing
    End Sub

    Private Sub ShowCurrencyChange(ByVal sender As System.Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As System.Boolean) Handles CurrencyChangeSet.Click
        Dim f = New FOther_CurrencyChange()
        ShowFormOwned(f, New CGetWinHandle(CToolUtils.GetActiveWindow()))
    End Sub

    Private Sub ShowTableFormat(ByVal sender As System.Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As System.Boolean) Handles TBCellFomart.Click
        Dim f = New FFormat_TableFormat()
        ShowFormOwned(f, New CGetWinHandle(CToolUtils.GetActiveWindow()))
    End Sub

    ''' <summary>
    ''' Stores one of two flags in the table's description text, chosen by isBorderAndShape, and
    ''' leaves the other flag as it was read from the table.
    ''' </summary>
    Private Sub FormatTableCells(ByVal sel As Selection, ByVal isBorderAndShape As Boolean, ByVal value As Byte)
        Dim inTable As Boolean = CBool(sel.Information(WdInformation.wdWithInTable))
        If Not inTable Then
            Return
        End If
        Dim table As Table = sel.Tables(1)
        Dim descrText As String = CStr(GetTableDescr(table))
        Dim descr As CWordTableDescr = New CWordTableDescr(table, CStr(Nothing))
        If isBorderAndShape Then
            SetDescrNoBorderAndShape(descr, value)
        Else
            SetDescrNoTableFormat(descr, value)
        End If
        ' When both flags add up to 0, the description is cleared to an empty string instead of
        ' storing an all-zero descriptor, so unflagged tables carry no description text.
        Dim isEmpty As Boolean = CByte(GetDescrNoBorderAndShape(descr) + GetDescrNoTableFormat(descr)) = 0
        If isEmpty Then
            SetTableDescr(table, "")
        Else
            SetTableDescr(table, GetDescrText(descr))
        End If
        descr = Nothing
    End Sub

    Private Sub ShowTableBorderSet(ByVal sender As System.Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As System.Boolean) Handles TBborder.Click
        Dim f = New FFormat_TableBorderSet()
        ShowFormOwned(f, New CGetWinHandle(CToolUtils.GetActiveWindow()))
    End Sub

    Private Sub EnableTableTools(ByVal sender As System.Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As System.Boolean)
        SetPropertyFlag(GetLocalizedText(10958), True)
        GetPropertyValue(GetLocalizedText(13616), True)
    End Sub

    ''' <summary>
    ''' True attaches the key-down handler and creates the shortcut keys; false detaches it and
    ''' clears them. In both cases the three keyboard shortcuts are then switched to match.
    ''' </summary>
    Public Sub CreateAndDelShortKey(ByVal CreateorDel As Boolean)
        If CreateorDel Then
            _keyDownHandler = New ADXKeyDown_EventHandler(AddressOf CWordTableUtils.SetParaghOutlineLevel)
            ' Removing an equal delegate first means repeated enable calls leave the handler
            ' attached only once.
            RemoveHandler Me.OnKeyDown, _keyDownHandler
            AddHandler Me.OnKeyDown, _keyDownHandler
            InvokeCreateLrmShortKey()
        Else
            ' Uses the delegate stored by the last enable call. If none was stored, the field is
            ' Nothing and RemoveHandler has no effect.
            RemoveHandler Me.OnKeyDown, _keyDownHandler
            InvokeClearLrmShortKey()
        End If
        SetKeyboardShortcutEnabled(GetAddinValueJ(Me), CreateorDel)
        SetKeyboardShortcutEnabled(GetAddinValueK(Me), CreateorDel)
        SetKeyboardShortcutEnabled(GetAddinValueL(Me), CreateorDel)
    End Sub

    ''' <summary>
    ''' The handler is empty, so the ribbon markup passes through unchanged.
    ''' </summary>
    Private Sub HandleRibbonText(ByVal sender As Object, ByVal CustomUI As String) Handles MyBase.OnRibbonBeforeCreate
    End Sub

    Private Sub ApplyTableFormat(ByVal sender As Object) Handles ShortcutCtrlF2SetTableFormat.Action
        Try
            Dim app As _Application = WordApp
            ' With no table in the selection, nothing is changed and no undo record is opened.
            If app.Selection.Tables.Count > 0 Then
                SetAppUpdateAndDisplayAlerts(False, WordApp)
                app.UndoRecord.StartCustomRecord(GetLocalizedText(13624))
                Dim tables As Tables = WordApp.Selection.Tables
                ' One format object is built from the saved settings and reused for every table.
                ' For example, with three tables selected and one already formatted, only the
                ' other two are changed.
                Dim formatProperty As CTableFormatProperty = New CTableFormatProperty()
                CToolUtils.SetCTableFormatSetProperty(formatProperty)
                Dim tableFormat As CSetTableFormat = New CSetTableFormat()
                SetTableFormatProperty(tableFormat, formatProperty)
                For Each table As Table In tables
                    ' The first argument 1 is passed as it stands to IsTableFormatSet; tables it
                    ' reports as already set are skipped.
                    Dim needsFormat As Boolean = Not IsTableFormatSet(1, table)
                    If needsFormat Then
                        AssignWordTable(tableFormat, table)
                        ApplyTableFormat2(tableFormat)
                    End If
                Next
                tableFormat = Nothing
                ' Moving down one paragraph happens inside the undo record, before it closes.
                app.Selection.MoveDown(WdUnits.wdParagraph, 1)
                app.UndoRecord.EndCustomRecord()
                SetAppUpdateAndDisplayAlerts(True, WordApp)
                CToolUtils.NotisFyShow(Nothing, GetLocalizedText(13642), ToolTipIcon.Info, 200)
            End If
            app = Nothing
        Catch ex As Exception
            If WordApp.UndoRecord.IsRecordingCustomRecord Then WordApp.UndoRecord.EndCustomRecord()
            SetAppUpdateAndDisplayAlerts(True, WordApp)
            MessageBox.Show(ex.Message, "出错", MessageBoxButtons.OK, MessageBoxIcon.Hand)
        Finally
            SetAppUpdateAndDisplayAlerts(True, WordApp)
        End Try
    End Sub

    Private Sub OnRibbonPropertyChanging(ByVal sender As Object, ByVal e As ADXRibbonPropertyChangingEventArgs) Handles ShortKeysSet.PropertyChanging
        ' Reacts to only one property type. The new value is converted to Boolean and decides
        ' whether shortcuts are created or removed.
        Dim isTarget As Boolean = e.PropertyType = CType(4, ADXRibbonControlPropertyType)
        If Not isTarget Then
            Return
        End If
        CreateAndDelShortKey(CBool(e.Value))
    End Sub

End Class
