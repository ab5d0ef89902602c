' Lets a Word task pane search saved check records, drill from a record into its formula results,
' jump to the Word table cell a report row points to, and export the visible reports to Excel. A
' search box or a plan/save selection fills ExplainFormulaOrArgumentReport. Clicking a formula or
' parameter row there fills ArgumentAllFormulaReport. Double-clicking rows in JiaoyanReport or
' FormulaReport selects the matching table or cell in the active document. The save name is used
' as a filter only while JiaoyanPanel is the selected panel, in both the search and the
' drill-down.
Imports System.IO
Imports System.Windows.Forms
Imports Pelrevan.Tools.CUtils
Imports Reporting
Imports ReportValidation
Partial Public Class ADXWordTaskPane_JiaoyanResult
    Inherits AddinExpress.WD.ADXWordTaskPane


    ''' <summary>
    ''' Runs on the search button and also on Enter in SearchTextBox (see OnKeyDownSearch); nothing
    ''' happens unless both the keyword and the plan name are filled in.
    ''' </summary>
    Private Sub btnSearchRecord_Click()
        Dim type As String
        Dim pro, site As String
        type = SearchTextBox.Text
        pro = FangAnNameSelect.Text
        If Not String.IsNullOrEmpty(type) AndAlso Not String.IsNullOrEmpty(pro) Then
            site = SaveDataName.Text
            ' The save name is dropped when another panel is showing or it is empty, so LoadRecord
            ' searches across all saves of the plan.
            If Not NavigationPane1.SelectedPanel.Equals(JiaoyanPanel) Or String.IsNullOrEmpty(site) Then
                site = Nothing
            End If
            LoadRecord(type, pro, site)
        End If
    End Sub
    ''' <summary>
    ''' Picks the loader by whether the keyword matches FormulaReportService.TokenRegex: a
    ''' token-style keyword goes to LoadItemsForTokens, anything else to LoadWordItemsForPlan. Both
    ''' receive the same plan and optional save name.
    ''' </summary>
    Private Sub LoadRecord(ByVal Adata As String, ByVal Apro As String, Optional ty2 As String = Nothing)
        Dim list As List(Of CSystem_Table.CJiaoyanWordItem) = Nothing
        If FormulaReportService.TokenRegex.IsMatch(Adata) Then
            list = FormulaReportService.LoadItemsForTokens(Adata, Apro, ty2)
        Else
            list = FormulaReportService.LoadWordItemsForPlan(Adata, Apro, ty2)
        End If
        ' The report layout file is opened before binding, so the data is shown with the
        ' ExplainFormula layout.
        ExplainFormulaOrArgumentReport.OpenGyrFile(Path.Combine(WordAddin.AppGlobals.TargetPath, "ExplainFormula.gyr"))
        If list.Count > 0 Then
            ExplainFormulaOrArgumentReport.DataBind(list)
        Else
            ' On an empty result the previously bound rows are left in place and only a notice is
            ' shown.
            CToolUtils.NotisFyShow(Nothing, String.Format("没有找到关键字{0}的记录", Adata), ToolTipIcon.Info, 200)
        End If
    End Sub

    Private Sub HandleCellQuery(sender As Object, e As CellEventArgs) Handles ExplainFormulaOrArgumentReport.CellClick
        Try
            With ExplainFormulaOrArgumentReport
                ' Reacts only on detail rows of an ungrouped report, so group headers and grouped
                ' views are ignored.
                If ExplainFormulaOrArgumentReport.GroupNodes.Count = 0 AndAlso e.Cell.OwningRow.Band = Band.Detail Then
                    SearchFormulaStr.Text = CStr(.Cells(e.Cell.RowIndex, 4).Value)
                    Dim formula As String = .Cells(e.Cell.RowIndex, 1).Value.ToString()
                    ' Only rows whose column 1 text contains the words for formula or parameter
                    ' are looked up; other rows only copy column 4 into SearchFormulaStr.
                    If formula.Contains("公式") Or formula.Contains("参数") Then
                        Dim planName As String = FangAnNameSelect.Text
                        Dim saveName As String = SaveDataName.Text
                        If Not NavigationPane1.SelectedPanel.Equals(JiaoyanPanel) Or String.IsNullOrEmpty(saveName) Then saveName = Nothing
                        Dim results As List(Of CSystem_Table.CJiaoyanResult) = FormulaReportService.QueryResultsByFormula(formula, planName, saveName)
                        If results.Count > 0 Then
                            ArgumentAllFormulaReport.DataBind(results)
                        Else
                            CToolUtils.NotisFyShow(Nothing, String.Format("没有找到{0}的相关结果", formula), ToolTipIcon.Info, 200)
                        End If
                    End If
                End If
            End With
        Catch ex As Exception
            ' Any failure in the lookup is shown in full to the user rather than raised out of the
            ' event handler.
            MessageBox.Show(ex.ToString(), "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub HandleReportCellClick(sender As Object, e As CellEventArgs) Handles ArgumentAllFormulaReport.CellClick
        With ArgumentAllFormulaReport
            If e.Cell.OwningRow.Band = Band.Detail Then
                ' In this report the searchable text sits in column 3, not column 4 as in
                ' ExplainFormulaOrArgumentReport.
                SearchFormulaStr.Text = CStr(.Cells(e.Cell.RowIndex, 3).Value)
            End If
        End With
    End Sub

    Private Sub OnKeyDownSearch(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles SearchTextBox.KeyDown
        If e.KeyCode = Keys.Return Then
            btnSearchRecord_Click()
        End If
    End Sub

    ''' <summary>
    ''' In JiaoyanReport the Word table index is in column 8 and the cell position in column 9.
    ''' </summary>
    Private Sub MarkDefaultCell(sender As Object, e As CellEventArgs) Handles JiaoyanReport.CellDoubleClick
        FillWordTableCell(JiaoyanReport, 8, 9)
    End Sub

    Private Sub HandleCellStyling(sender As Object, e As CellEventArgs) Handles FormulaReport.CellDoubleClick
        Dim rowIndex As Integer
        ' The Word selection is moved first, then the formula editing fields are filled from
        ' columns 1, 2, 4 and 3 of the double-clicked detail row.
        FillWordTableCell(FormulaReport, 5, 6)
        With FormulaReport
            If e.Cell.OwningRow.Band = Band.Detail Then
                rowIndex = e.Cell.RowIndex
                ItemIndex.Text = CStr(.Cells(rowIndex, 1).Value)
                FormulaCustomAccount.Text = CStr(.Cells(rowIndex, 2).Value)
                AddFormulaText.Text = CStr(.Cells(rowIndex, 4).Value)
                AddFormula_FormulaString.Text = CStr(.Cells(rowIndex, 3).Value)
            End If
        End With
    End Sub

    ''' <summary>
    ''' Reads a table index and a "(row,column)" position from the given report columns and selects
    ''' that spot in the active Word document. Any failure, such as an index outside the document's
    ''' tables or an unparsable position, ends in an error notice.
    ''' </summary>
    Private Sub FillWordTableCell(targetReport As Report, tableColumn As Byte, positionColumn As Byte)
        Try
            With targetReport
                Dim tableIndex As Integer
                Dim position As String
                Dim offset As Integer = 0
                ' On a group header the values are read from the row just below it, and the whole
                ' table is selected rather than one cell.
                If .CurrentCell.OwningRow.Band = Band.GroupHeader Then offset = 1
                tableIndex = CInt(.Cells(.CurrentCell.RowIndex + offset, tableColumn).Value)
                position = CStr(.Cells(.CurrentCell.RowIndex + offset, positionColumn).Value)
                With WordAddin.AppGlobals.WordApp.ActiveDocument
                    Dim table As Microsoft.Office.Interop.Word.Table = .Tables.Item(tableIndex)
                    If table IsNot Nothing Then
                        If offset = 0 Then
                            ' Brackets are stripped and the text is split on the comma; for
                            ' example "(3,2)" gives row 3 and column 2.
                            Dim row As Integer = Integer.Parse(position.Replace("(", "").Replace(")", "").Split(","c)(0))
                            Dim column As Integer = Integer.Parse(position.Replace("(", "").Replace(")", "").Split(","c)(1))
                            Dim cell As Microsoft.Office.Interop.Word.Cell = table.Cell(row, column)
                            If cell IsNot Nothing Then
                                cell.Range.Select()
                            Else
                                table.Select()
                            End If
                        Else
                            table.Select()
                        End If
                    End If
                End With
            End With
        Catch ex As Exception
            CToolUtils.NotisFyShow(Nothing, "定位文档表格失败", ToolTipIcon.Error, 200)
        End Try
    End Sub

    ''' <summary>
    ''' 根据选中的值，
    ''' 在下面的数据中查找有这个值对应的值
    ''' </summary>
    Private Sub RunSearchQuery(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckTableTitleOnly.Click
        Dim beginString, endString As String
        Dim similarList As List(Of CSystem_Table.CJiaoyanWordItem)
        Dim beginValue, sql As String
        ' Both queries run on the "JiaoyanRecord" connection.
        With WordAddin.AppGlobals.SqlClient.GetConnection("JiaoyanRecord")
            beginString = FangAnNameSelect.Text
            endString = SaveDataName.Text
            If Len(beginString) > 0 AndAlso Len(endString) > 0 Then
                ExplainFormulaOrArgumentReport.OpenGyrFile(Path.Combine(WordAddin.AppGlobals.TargetPath, "ExplainFormula.gyr"))
                similarList = New List(Of CSystem_Table.CJiaoyanWordItem)
                ' Single quotes are doubled so the names can sit inside quoted SQL literals.
                beginString = beginString.Replace("'", "''")
                endString = endString.Replace("'", "''")
                beginValue = "CJiaoyanWordItem"
                ' Reads current items for the selected plan and save name; the history query below
                ' uses the same two filters, and both result sets are combined into one list.
                sql = String.Format("select * from {0} where FangAnName='{1}' and SaveName='{3}'", beginValue, beginString, beginValue, endString, beginValue, beginString, beginValue, endString)
                similarList.AddRange(.Ado.SqlQuery(Of CSystem_Table.CJiaoyanWordItem)(sql, CObj(Nothing)).ToList())
                beginValue = "CJiaoyanWordItemHistory"
                sql = String.Format("select * from {0} where SaveName='{1}' and FangAnName='{3}'", beginValue, endString, beginValue, beginString, beginValue, endString, beginValue, beginString)
                similarList.AddRange(.Ado.SqlQuery(Of CSystem_Table.CJiaoyanWordItem)(sql, CObj(Nothing)).ToList())
                If similarList.Count > 0 Then
                    SearchTextBox.Clear()
                    ExplainFormulaOrArgumentReport.DataBind(similarList)
                    CToolUtils.NotisFyShow(Nothing, "查询完成", ToolTipIcon.Info, 200)
                Else
                    ' Binding Nothing clears rows left from an earlier search.
                    ExplainFormulaOrArgumentReport.DataBind(Nothing)
                    CToolUtils.NotisFyShow(Nothing, "没有更多可以选择，请检查！", ToolTipIcon.Info, 200)
                End If
            Else
                CToolUtils.NotisFyShow(Nothing, "请先选择方案和保存的数据", ToolTipIcon.Error, 200)
            End If
        End With
    End Sub

    Private Sub ExportSelectedReports(sender As Object, e As EventArgs) Handles OutToExcel.Click
        Dim report As New List(Of Report)
        Dim fileName As String
        ' JiaoyanPanel exports only the check results. Otherwise the first tab exports three
        ' settings reports into one workbook, and any other tab exports the formulas.
        If NavigationPane1.SelectedPanel.Equals(JiaoyanPanel) Then
            report.Add(JiaoyanReport)
            fileName = "校验结果.xlsx"
        ElseIf TabControl1.SelectedTab.Equals(TabItem1) Then
            With report
                .Add(BasicSet)
                .Add(Shidianduiying)
                .Add(RowItems)
            End With
            fileName = "基础设置.xlsx"
        Else
            report.Add(FormulaReport)
            fileName = "公式.xlsx"
        End If
        fileName = Path.Combine(WordAddin.AppGlobals.ProcessedPath, "Export", fileName)
        ' The old file is deleted because each report is appended, so the workbook holds only this
        ' run's reports.
        If File.Exists(fileName) Then
            File.Delete(fileName)
        End If
        For Each item As Report In report
            ' Groups are expanded before export so grouped rows are written out too.
            item.ExpandGroup(0, True)
            item.Export(fileName, item.Text, ExportFileMode.Append)
        Next
        If MessageBox.Show(String.Format("是否要将数据导出到{0}？", fileName), "提示", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
            ' The export has already been written at this point; answering Yes only opens the file
            ' with its associated program.
            Process.Start(fileName)
        End If
    End Sub

End Class
