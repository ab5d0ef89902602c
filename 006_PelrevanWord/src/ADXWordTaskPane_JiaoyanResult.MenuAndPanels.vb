Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Word
Imports System.Windows.Forms
Imports System.Drawing
Imports Pelrevan.Common
Imports Reporting
Imports Norneto.Windows.Forms
Imports DevComponents.DotNetBar
Imports System.Text
Imports DevComponents.DotNetBar.Controls
Imports System.Runtime.InteropServices
Imports Pelrevan.Tools
Imports SqlSugar
Imports Newtonsoft.Json
Imports WordAddin
Imports ResourceLookup
Partial Public Class ADXWordTaskPane_JiaoyanResult
    Inherits AddinExpress.WD.ADXWordTaskPane
    ''' <summary>
    ''' Loads all basic-set rows for the check ID once. For each of the eight band class names it
    ''' builds an Item-to-Value map and turns it into one CExcelBaobiaoSet. Class names with no rows
    ''' are skipped. A count mismatch shows an error and returns Nothing for the whole call, so sets
    ''' already built are dropped.
    ''' </summary>
    Private Function BuildReportSets(jiaoyanId As String) As List(Of CExcelBaobiaoSet)
        Dim excelBaobiaoList As New List(Of CExcelBaobiaoSet)
        Dim dtclass = DirectCast(SqlClient, SqlSugarClient).GetConnection(ConfigDbUse).Queryable(Of CSystem_Table.CJiaoyanbasicSet).Where("JiaoYanID=@JiaoYanID", New With {.JiaoYanID = jiaoyanId}).ToList
        Dim ls = {CInnerClass.DataBand, CInnerClass.RowItemBand, CInnerClass.RepeatedHeaderBand, CInnerClass.MultiHeaderBand, CInnerClass.DetailsSplitBand, CInnerClass.SubtotalBand, CInnerClass.TitleTypeBand, CInnerClass.RowSplitBand}
        For Each lsItem In ls
            Dim dt = From p In dtclass Where p.ClassName = lsItem
            ' ToDictionary throws if an Item repeats within one class, so each key must occur once
            ' per class.
            Dim dic As Dictionary(Of String, String) = dt.ToDictionary(Function(ss) ss.Item, Function(ss) ss.Value)
            If dic.Count > 0 Then
                ' Each count is the number of comma-separated entries; for example "A1,B1,C1"
                ' gives 3. A missing key throws, and CByte throws beyond 255 entries.
                Dim itemcount As Byte = CByte(Split(dic(CInnerClass.DataArea), ",").Length)
                Dim datacount As Byte = CByte(Split(dic(CInnerClass.ItemAreaSheetName), ",").Length)
                Dim dateList As List(Of String) = Split(dic(CInnerClass.DataAreaSheetName), ",").ToList
                ' The DataArea, ItemAreaSheetName and DataAreaSheetName counts must all be equal;
                ' counts of 3, 3 and 2 fail.
                If itemcount <> dateList.Count OrElse itemcount <> datacount Then
                    MessageBox.Show(String.Format("校验规则页面，{0}数据条目与说明条目、标记日期与数据条目不匹配！请修改{0}数据条目！", lsItem), "错误", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Return Nothing
                End If
                ' SheetName takes the ItemArea value, ZhushiArea takes ItemAreaSheetName and
                ' ItemArea takes DataArea. Keep this mapping when changing either side.
                Dim excelBaobiaoSet = New CExcelBaobiaoSet With {
                    .SheetName = dic(CInnerClass.ItemArea),
                    .ClassName = lsItem,
                    .ZhushiArea = dic(CInnerClass.ItemAreaSheetName),
                    .ItemArea = dic(CInnerClass.DataArea),
                    .DateAreaList = dateList}
                excelBaobiaoList.Add(excelBaobiaoSet)
            End If
        Next
        Return excelBaobiaoList
    End Function
    Private Function GetNotesDates(jiaoyanId As String) As List(Of String)
        ' The check ID is passed as a parameter. One column, named by a resource, is selected and
        ' mapped to NotesDate.
        Dim lst As List(Of String) = DirectCast(SqlClient, SqlSugarClient).GetConnection(ConfigDbUse).Queryable(Of CSystem_Table.CShidianduiying).Where("JiaoYanID=@JiaoYanID", New With {.JiaoYanID = jiaoyanId}).Select(ResourceStrings.BoxInt(69692)).Select(Function(ss) ss.NotesDate).ToList
        Return lst
    End Function
    Private Function GetRowItems(jiaoyanId As String) As List(Of String)
        Dim lst As List(Of String) = DirectCast(SqlClient, SqlSugarClient).GetConnection(ConfigDbUse).Queryable(Of CSystem_Table.CJiaoyanRowItem).Where("JiaoYanID=@JiaoYanID", New With {.JiaoYanID = jiaoyanId}).Select(ResourceStrings.BoxInt(69790)).Select(Function(ss) ss.RowItem).ToList
        Return lst
    End Function

    ''' <summary>
    ''' Clicking an item row shows that row's column 4 in the note box; other bands are ignored.
    ''' </summary>
    Private Sub OnCellEvent(sender As Object, e As Reporting.CellEventArgs) Handles JiaoyanReport.CellClick
        Dim isItemBand As Boolean = e.Cell.OwningRow.Band = Reporting.Band.ItemBand
        If Not isItemBand Then
            Return
        End If
        JianyanNoteText.Text = CStr(JiaoyanReport.Cells(e.Cell.RowIndex, 4).Value)
    End Sub

    ''' <summary>
    ''' The task is not awaited, so the handler returns at once. Errors are shown by the catch
    ''' inside RunExportAsync.
    ''' </summary>
    Private Sub OnPaneHidden(sender As Object, e As EventArgs) Handles SaveDataName.SelectedIndexChanged
        RunExportAsync(False)
    End Sub

    ''' <summary>
    ''' The branch depends on e.OldPanel, the panel being left. Leaving the panel with that resource
    ''' name shows the start and error buttons and hides the editing buttons. Any other change hides
    ''' those two buttons and lets UpdateButtonStates pick the editing buttons by tab.
    ''' </summary>
    Private Sub OnPanelChanging(sender As Object, e As PanelChangingEventArgs) Handles NavigationPane1.PanelChanging
        Dim isCheckPanel As Boolean = e.OldPanel.Name = ResourceStrings.BoxInt(69518)
        If isCheckPanel Then
            StartJiaoYan.Visible = True
            AddRow.Visible = False
            DeleteRow.Visible = False
            CreateExcelItems.Visible = False
            CreateWordItems.Visible = False
            AutoCreateFormulas.Visible = False
            HaveErroinfo.Visible = True
        Else
            StartJiaoYan.Visible = False
            HaveErroinfo.Visible = False
            UpdateButtonStates()
        End If
        Me.Refresh()
    End Sub

    ''' <summary>
    ''' DeleteRow always shows. On the tab whose text matches the resource, the three generator
    ''' buttons show and AddRow hides. On any other tab only AddRow shows.
    ''' </summary>
    Private Sub UpdateButtonStates()
        DeleteRow.Visible = True
        Dim isOtherTab As Boolean = TabControl1.SelectedTab.Text <> ResourceStrings.BoxInt(71156)
        CreateExcelItems.Visible = Not isOtherTab
        CreateWordItems.Visible = Not isOtherTab
        AutoCreateFormulas.Visible = Not isOtherTab
        AddRow.Visible = isOtherTab
        Me.Refresh()
    End Sub

    Private Sub OnTabChanged(sender As Object, e As TabStripTabChangedEventArgs) Handles TabControl1.SelectedTabChanged
        UpdateButtonStates()
    End Sub

    ''' <summary>
    ''' Acts on the report the menu was opened over; the cast throws if that control is not a
    ''' Report. Items are matched by their text against resource strings.
    ''' </summary>
    Private Sub OnToolItemClicked(sender As Object, e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles ContextMenuStrip1.ItemClicked
        Dim book1 = DirectCast(ContextMenuStrip1.SourceControl, Reporting.Report)
        With book1
            Select Case e.ClickedItem.Text
                Case ResourceStrings.BoxInt(58468)
                    ExpandReportGroup(book1, 0, False)
                Case ResourceStrings.BoxInt(58508)
                    ExpandReportGroup(book1, 0, True)
                Case ResourceStrings.BoxInt(58574)
                    Dim sb As New StringBuilder()
                    If .CurrentCell IsNot Nothing Then
                        ' On an item row, one comment built from columns 4 to 6 goes on the
                        ' current Word selection.
                        If .CurrentCell.OwningRow.Band = Reporting.Band.ItemBand Then
                            sb.AppendLine(String.Format(ResourceStrings.BoxInt(72056), .Cells(.CurrentCell.RowIndex, 4).Value))
                            sb.AppendLine(String.Format(ResourceStrings.BoxInt(72076), .Cells(.CurrentCell.RowIndex, 5).Value, .Cells(.CurrentCell.RowIndex, 6).Value))
                            AddWordRangeComment(WordApp.Selection.Range, sb.ToString())
                        ElseIf .CurrentCell.OwningRow.Band = Reporting.Band.GroupBand Then
                            ' On a group row, walks the item rows directly below it until a
                            ' non-item row. Each row with a position in column 9 adds a comment
                            ' for the table index in column 8. Both colon forms are stripped
                            ' first, then "3,5" becomes Point(3,5).
                            Dim rowIdx As Integer = .CurrentCell.RowIndex + 1
                            Dim Comments As New List(Of (Integer, Point, String))
                            Do While .Cells(rowIdx, 0).OwningRow.Band = Reporting.Band.ItemBand
                                Dim strFromto = Replace(Replace(CStr(.Cells(rowIdx, 9).Value), "：", ""), ":", "")
                                If Len(strFromto) > 0 Then
                                    sb.AppendLine(String.Format(ResourceStrings.BoxInt(72056), .Cells(rowIdx, 4).Value))
                                    sb.AppendLine(String.Format(ResourceStrings.BoxInt(72076), .Cells(rowIdx, 5).Value, .Cells(rowIdx, 6).Value))
                                    Comments.Add((
                                        CInt(.Cells(rowIdx, 8).Value),
                                        New Point(CInt(strFromto.Split(","c)(0)), CInt(strFromto.Split(","c)(1))),
                                        sb.ToString()))
                                End If
                                ' The builder is cleared for every row, so each comment holds only
                                ' its own row's text.
                                sb.Clear()
                                rowIdx += 1
                            Loop
                            ' All comments from the group are added in one call after the walk.
                            CToolUtils.AddWordTableComment(Comments)
                        End If
                    End If
                Case ResourceStrings.BoxInt(13264)
                    Dim saveName As String = SaveDataName.Text
                    If Not String.IsNullOrEmpty(saveName) Then
                        ' Only runs when a saved name is set. When the error menu item is checked,
                        ' the extra filter part is left out.
                        BindObjectToReport(JiaoyanReport, GetSqliteConnectionString(), String.Format(ResourceStrings.BoxInt(72122), saveName, If(错误ToolStripMenuItem.Checked, "", ResourceStrings.BoxInt(72234))), ResourceStrings.BoxInt(72262))
                        ExpandReportGroup(book1, 0, True)
                    End If
            End Select
        End With
    End Sub

    ''' <summary>
    ''' Rebinds FormulaReport for the given scheme name. flag adds one filter part, and filter adds
    ''' a style condition unless it equals a particular resource value.
    ''' </summary>
    Private Sub AppendResultRow(flag As Boolean, filter As String, value As String)
        BindObjectToReport(FormulaReport, GetSqliteConnectionString(), String.Format(ResourceStrings.BoxInt(72292), value, If(flag, ResourceStrings.BoxInt(72416), ""), If(filter = ResourceStrings.BoxInt(66272), "", String.Format(ResourceStrings.BoxInt(72454), filter))), ResourceStrings.BoxInt(72504))
    End Sub

    Private Sub RecalculateTextCount(sender As Object, e As EventArgs) Handles JiaButton.Click, JianButton.Click, ChengButton.Click, ChuButton.Click, DengButton.Click, DaYuButton.Click, XiaoYuButton.Click, DaandDengButton.Click, XiaAndDengButton.Click, KuoHaoButton.Click
        Try
            With AddFormulaText
                Dim selStart As Integer = .SelectionStart
                ' Inserts the clicked button's text at the caret and moves the caret past it; for
                ' example, caret 4 plus ">=" gives caret 6. Selected text is kept, not replaced.
                Dim textLength As Byte = CByte(sender.Text.ToString().Length)
                .Text = .Text.Insert(selStart, CStr(sender.Text))
                .SelectionStart = selStart + textLength
            End With
        Catch ex As Exception
            MessageBox.Show(ex.ToString(), "错误", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
End Class
