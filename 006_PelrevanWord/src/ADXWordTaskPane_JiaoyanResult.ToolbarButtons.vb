' Handles the toolbar buttons and report grid clicks of a Word task pane that edits validation
' data for the scheme named in FangAnNameSelect. Clicking a cell in FormulaReport or
' Shidianduiying stores that grid in the shared _activeReport field, and the row add and delete
' handlers then act on whichever grid was clicked last. Before editing rows, a scheme text of
' "nil" stops the action with a notice. Other handlers import Excel items into the "main"
' database, generate formulas after checking for outstanding Word errors, and save the grids
' chosen by the current navigation panel and tab.
Imports Pelrevan.Common
Imports Pelrevan.Tools
Imports DevComponents.DotNetBar

Partial Public Class ADXWordTaskPane_JiaoyanResult
    Inherits AddinExpress.WD.ADXWordTaskPane

    ''' <summary>
    ''' Uses a case-sensitive ordinal comparison, so only an item whose Text exactly equals
    ''' selectedText is checked and the other three are cleared; if nothing matches, all four end up
    ''' unchecked.
    ''' </summary>
    Private Sub UpdateMenuItemStates(ByVal selectedText As String)
        Dim menuItems() As ToolStripMenuItem = New ToolStripMenuItem() {Me.自动公式ToolStripMenuItem, Me.特殊公式ToolStripMenuItem, Me.自定义公式ToolStripMenuItem, Me.全部ToolStripMenuItem}

        For Each menuItem As ToolStripMenuItem In menuItems
            Dim isSelected As Boolean = String.Equals(menuItem.Text, selectedText)
            If isSelected Then
                menuItem.Checked = True
            Else
                menuItem.Checked = False
            End If
        Next
    End Sub

    ''' <summary>
    ''' Fills ExcelListBox, the list whose selected entry SaveJiaoyanItems later uses as its source
    ''' file path.
    ''' </summary>
    Private Sub ShowOpenFilesList(ByVal sender As Object, ByVal e As System.EventArgs) Handles ExcelListLabel.Click
        CToolUtils.ListHaveOpenFiles(Me.ExcelListBox, "Excel", Nothing)
    End Sub

    ''' <summary>
    ''' On the "校验批注" tab, FormulaReport rows are deleted even if another grid was clicked last. On
    ''' other tabs only _activeReport is used, and nothing happens until some grid has been clicked.
    ''' </summary>
    Private Sub ValidateAndOpenReport(ByVal sender As Object, ByVal e As System.EventArgs) Handles DeleteRow.Click
        Try
            Dim fangAnName As String = Me.FangAnNameSelect.Text

            If fangAnName = "nil" Then
                CToolUtils.NotisFyShow(Nothing, "文档已经被其它应用程序打开了", ToolTipIcon.Error, 200)
            ElseIf Me.TabControl1.SelectedTab.Text = "校验批注" Then
                DeleteReportRows(Me.FormulaReport)
            Else
                If _activeReport IsNot Nothing Then
                    DeleteReportRows(_activeReport)
                End If
            End If

        Catch ex As Exception
            MessageBox.Show(ex.ToString(), "", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally

        End Try
    End Sub

    Private Sub ImportExcelRows(ByVal sender As Object, ByVal e As System.EventArgs) Handles AddRow.Click
        Dim fangAnName As String = Me.FangAnNameSelect.Text
        Dim isNil As Boolean = fangAnName = "nil"

        If isNil Then
            CToolUtils.NotisFyShow(Nothing, "文档已经被其它应用程序打开了", ToolTipIcon.Error, 200)
            Return
        End If

        ' Len returns 0 for Nothing, so a missing scheme name, like a missing active grid, falls
        ' through to the notice asking for the result sheet.
        If _activeReport IsNot Nothing AndAlso Len(fangAnName) > 0 Then
            ' The row index returned here addresses the new row for the cell writes below.
            Dim rowIndex As Integer = CToolUtils.AddRows(_activeReport, 25, 0, fangAnName)

            ' Only the special-item grid gets extra data, and only when the Word selection is
            ' inside a table; the path of the first selected table goes into column 3.
            If _activeReport.Equals(Me.SpecialItemReport) AndAlso WordAddin.AppGlobals.WordApp.Selection.Tables.Count > 0 Then
                Dim tablePath As String = CToolUtils.GetTableFullPath(WordAddin.AppGlobals.WordApp.Selection.Tables(1))
                Me.SpecialItemReport.Cells(rowIndex, 3).Value = tablePath

                ' Column 1 is set to 0 when the table path contains "校验" and to 1 otherwise.
                Dim hasMark As Boolean = tablePath.Contains("校验")
                If hasMark Then
                    Me.SpecialItemReport.Cells(rowIndex, 1).Value = 0
                Else
                    Me.SpecialItemReport.Cells(rowIndex, 1).Value = 1
                End If
            End If
        Else
            CToolUtils.NotisFyShow(Nothing, "请打开<校验结果>工作表！！！", ToolTipIcon.Error, 200)
        End If
    End Sub

    ''' <summary>
    ''' Double-clicking any WordItems cell, header or detail, passes the grid to FillWordTableCell
    ''' with the fixed arguments 0 and 2.
    ''' </summary>
    Private Sub HandleReportCellClick2(ByVal sender As Object, ByVal e As Reporting.CellEventArgs) Handles WordItems.CellDoubleClick
        FillWordTableCell(Me.WordItems, 0, 2)
    End Sub

    Private Sub SaveJiaoyanItems(ByVal sender As Object, ByVal e As System.EventArgs) Handles CreateExcelItems.Click
        Dim fangAnName As String = Me.FangAnNameSelect.Text
        Dim selectedItem As ListBoxItem = CType(Me.ExcelListBox.SelectedItem, ListBoxItem)

        ' OrElse short-circuits, so selectedItem.ToString() is evaluated only after an item is
        ' known to be selected; a whitespace-only scheme name also fails this check.
        Dim isInvalid As Boolean = String.IsNullOrWhiteSpace(fangAnName) OrElse selectedItem Is Nothing OrElse Not System.IO.File.Exists(selectedItem.ToString())
        If isInvalid Then
            MessageBox.Show("目标文件不存在", "", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return
        End If

        ' When BuildReportSets returns Nothing, the import stops without any message.
        Dim reportSets As List(Of CExcelBaobiaoSet) = BuildReportSets(fangAnName)
        Dim hasSets As Boolean = reportSets IsNot Nothing

        If hasSets Then
            Dim excelItems As List(Of CSystem_Table.CJiaoyanExcelItem) = ReportValidation.FormulaReportService.ReadExcelItems(selectedItem.ToString(), reportSets, fangAnName)

            Dim db2 As SqlSugar.SqlSugarProvider = WordAddin.AppGlobals.SqlClient.GetConnection("main")
            ' The scheme's existing items are deleted before the insert, so repeating the import
            ' replaces rows instead of duplicating them. Single quotes are doubled to keep the
            ' name inside the SQL literal, so O'Neil becomes O''Neil.
            db2.Deleteable(Of CSystem_Table.CJiaoyanExcelItem)().Where(String.Format("FangAnName = '{0}'", fangAnName.Replace("'", "''")), Nothing).ExecuteCommand()
            db2.Insertable(excelItems).ExecuteCommand()
            db2.Close()
            db2 = Nothing

            ' The grid is bound to the same list that was inserted, then its bar is pinned open so
            ' the result stays visible.
            DataBindReport(Me.Excelitems, excelItems)
            ExpandReportGroup(Me.Excelitems, 0, False)
            Me.Bar1.AutoHide = False
            Me.ExcelContainerItem.Expanded = True
            CToolUtils.NotisFyShow(Nothing, "导入完成", ToolTipIcon.Info, 200)
        End If
    End Sub

    Private Sub ConfirmAndCheckFormulas(ByVal sender As Object, ByVal e As System.EventArgs) Handles AutoCreateFormulas.Click
        Dim fangAnName As String = Me.FangAnNameSelect.Text
        Dim isEmpty As Boolean = String.IsNullOrEmpty(fangAnName)

        If isEmpty Then
            MessageBox.Show("请先选择方案", "", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return
        End If

        Dim wordErrors As List(Of CSystem_Table.CWordItemError) = Nothing
        ' Only the count matters: any error at all asks for confirmation, and answering No aborts
        ' the generation.
        wordErrors = QueryWordItemErrors(Me.FangAnNameSelect.Text)

        Dim noErrors As Boolean = wordErrors.Count = 0
        If Not noErrors Then
            Dim confirmed As Boolean = MessageBox.Show("存在未处理的校验错误，是否继续？", "", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes
            If Not confirmed Then
                Return
            End If
        End If

        ' The formula list is checked only for Nothing and is not otherwise used in this handler.
        Dim formulas As List(Of CSystem_Table.CJiaoyanFormula) = ReportValidation.FormulaReportService.BuildFormulas(fangAnName)
        Dim hasFormulas As Boolean = formulas IsNot Nothing

        If Not hasFormulas Then
            Return
        End If

        AppendResultRow(False, "报告质量", fangAnName)
        ExpandReportGroup(Me.FormulaReport, 0, False)
        CToolUtils.NotisFyShow(Nothing, "公式生成完成", ToolTipIcon.Info, 200)
    End Sub

    ''' <summary>
    ''' Any click makes the sending grid active, but the note box is refreshed only for detail rows,
    ''' from column 3 of the clicked row.
    ''' </summary>
    Private Sub UpdateBandSelection(ByVal sender As Object, ByVal e As Reporting.CellEventArgs) Handles FormulaReport.CellClick
        _activeReport = DirectCast(sender, Reporting.Report)

        Dim isDetail As Boolean = e.Cell.OwningRow.Band = Reporting.Band.Detail
        If Not isDetail Then
            Return
        End If

        Me.FormulaNoteTextBox.Text = CStr(Me.FormulaReport.Cells(e.Cell.RowIndex, 3).Value)
    End Sub

    Private Sub HandleCellSelection(ByVal sender As Object, ByVal e As Reporting.CellEventArgs) Handles WordItems.CellClick
        Dim rowIndex As Integer
        Dim isDetail As Boolean
        Dim isGroupHeader As Boolean

        ' A group header click reads the row after the header. For any other band rowIndex stays
        ' at its default 0, so row 0 is read.
        isDetail = e.Cell.OwningRow.Band = Reporting.Band.Detail
        If isDetail Then
            rowIndex = e.Cell.RowIndex
        Else
            isGroupHeader = e.Cell.OwningRow.Band = Reporting.Band.GroupHeader
            If isGroupHeader Then
                rowIndex = e.Cell.RowIndex + 1
            End If
        End If

        Me.WordItemsNoteTextBox.Text = CStr(Me.WordItems.Cells(rowIndex, 1).Value)
    End Sub

    Private Sub OnReportActivated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Shidianduiying.CellClick
        '点单元格的时候，将当前的表赋值
        _activeReport = DirectCast(sender, Reporting.Report)
    End Sub

    ''' <summary>
    ''' This handler is wired to the Save button, and the panel name is lower-cased before
    ''' comparison.
    ''' </summary>
    Private Sub OnPaneVisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Save.Click
        Dim panelName As String = Me.NavigationPane1.SelectedPanel.Name.ToLower()
        Dim tabText As String

        If panelName = "navigationpanepanel1" Then
            tabText = Me.TabControl1.SelectedTab.Text

            If tabText = "报告模板" Then
                ' On the template tab all three grids are saved; only BasicSet is expanded, with
                ' True, and FormatReportCells runs last.
                SaveSqlitToDatabase(Me.BasicSet)
                ExpandReportGroup(Me.BasicSet, 0, True)
                SaveSqlitToDatabase(Me.Shidianduiying)
                SaveSqlitToDatabase(Me.RowItems)
                FormatReportCells()
            ElseIf tabText = "校验批注" Then
                SaveSqlitToDatabase(Me.FormulaReport)
                ExpandReportGroup(Me.FormulaReport, 0, False)
            ElseIf tabText = "校验结果" Then
                SaveSqlitToDatabase(Me.SpecialItemReport)
            End If
        ElseIf panelName = "navigationpanepanel2" Then
            SaveSqlitToDatabase(Me.JiaoyanReport)
            ExpandReportGroup(Me.JiaoyanReport, 0, False)
        End If
    End Sub

End Class
