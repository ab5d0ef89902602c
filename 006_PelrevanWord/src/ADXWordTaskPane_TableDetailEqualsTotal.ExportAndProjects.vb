' Exports the explanation tables of the active Word document to an Excel sheet and manages the
' pane's project and report controls. On export, the report grid is saved and the document is
' copied. The copy is read with CWordReadHelper, and its tables are matched to title texts
' configured in the database for the current FangAnName. The matched tables are written to the
' sheet. Other handlers show toolbar buttons per navigation panel, select a Word table from a
' report footer row, and reload or delete data keyed by the ProjectSelect and FangAnName texts.
Imports System.IO
Imports System.Windows.Forms
Imports AddinExpress.WD
Imports Pelrevan.Common
Imports Pelrevan.Tools
Imports DevComponents.DotNetBar
Imports OfficeOpenXml
Imports WordAddin
Imports TableExport

Partial Public Class ADXWordTaskPane_TableDetailEqualsTotal
    Inherits ADXWordTaskPane

    Private Sub ExportTableDetails(sender As Object, e As EventArgs) Handles ImportComplexFormula.Click
        ' A document without tables ends the export before any confirmation is shown.
        If ADXWordApp.ActiveDocument.Tables.Count = 0 Then Exit Sub
        Dim isContinue As Boolean = MessageBox.Show(Me, "是否继续处理？", vbNullString, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes
        If Not isContinue Then Exit Sub
        Try
            ' The grid is saved before any early exit below, so it runs even when the copy or Word
            ' read fails.
            Report2.SaveToSqlite()
            ' Only the copy is read, never the open document. Result blocks until the copy
            ' finishes, and a Nothing result ends silently.
            Dim res As String = CToolUtils.CopyFile(ADXWordApp.ActiveDocument.FullName, "").Result
            If res Is Nothing Then
                Exit Sub
            End If
            '读取word
            Dim wordread As CWordReadHelper
            wordread = New CWordReadHelper(res)
            If wordread IsNot Nothing Then
                Me.Text = "*开始"
                Dim docname As String = Path.GetFileNameWithoutExtension(ADXWordApp.ActiveDocument.FullName)
                '读取excel
                Dim excelpath As String = String.Format("", Path.Combine(Path.GetDirectoryName(ADXWordApp.ActiveDocument.FullName), docname & "表格说明" & Date.Now.ToString("M.d") & "1.1"))
                ' Overwrite is True, so an existing file at the target path is replaced.
                File.Copy(Path.Combine(ProcessedPath, ""), excelpath, True)
                ' Item1 is the package and Item2 is the worksheet. The package is saved and
                ' disposed only after filling.
                Dim esheet = CEpplusReader.GetESheetAndApp(excelpath, "Sheet1")
                Dim sheet As ExcelWorksheet = esheet.Item2
                If sheet Is Nothing Then
                    Exit Sub
                End If
                Dim app As ExcelPackage = esheet.Item1
                '清除要填充的表格
                FillApp.CellClear(sheet)
                '拼接条件，查询配置表格
                Dim names As List(Of String) = SqlClient.GetConnection("").Queryable(Of CSystem_Table.CTableCellsInfo_Specialitem)().Where(Function(x) x.FangAnName.Equals(Me.FangAnName.Text) AndAlso x.Style.Equals("表格说明") AndAlso x.UseSet.Equals(1)).OrderBy("1,FangAnName asc").Select("ToatalTPreText").Distinct().ToList(Function(x) x.TablePreText)
                If names.Count = 0 Then
                    CToolUtils.NotisFyShow(Nothing, "该表格模板下没有说明表格", ToolTipIcon.Info, 200)
                    Exit Sub
                End If
                ' Keys are used as 1-based table positions.
                Dim keyvalue As Dictionary(Of Integer, String) = DocumentTableHelper.BuildTableTitlePaths(wordread.Body)
                '获取说明文字下标
                Dim keyval = keyvalue.Where(Function(x) names.Contains(x.Value))
                '获取说明表格
                Dim eletable = wordread.Body.Elements(Of DocumentFormat.OpenXml.Wordprocessing.Table)()
                Dim resulttab = New List(Of CWordTableInfo_ExplainTable)
                Dim indextext As New List(Of String)
                ' Both lists grow together, so entry i of indextext labels table i. For example,
                ' key 3 takes the third body table at index 2. If the body has fewer tables,
                ' ElementAtOrDefault yields Nothing.
                For Each eachindex In keyval
                    Dim tab = eletable.ElementAtOrDefault(eachindex.Key - 1)
                    indextext.Add(eachindex.Value) '同时保留说明文字下标信息
                    resulttab.Add(CWordTableInfo_ExplainTable.xml_OneWordTableInfo(tab, False)) '获取word里说明表格（所有），格式化
                Next
                ' The temporary copy is removed once every table is converted, before Excel is
                ' written.
                DeleteTempXmlWordFile(wordread, res)
                CToolUtils.OutCellsValuesToExcel(resulttab, indextext, sheet, True)
                ' Save must come before Dispose, or the filled cells are lost.
                app.Save()
                app.Dispose()
                ADXWordApp.StatusBar = ""
                Dim isopen As Boolean = MessageBox.Show(Me, "已处理完成，打开结果文件？", vbNullString, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes
                If isopen Then
                    ' Opens the file with its associated application.
                    Process.Start(excelpath)
                End If
            End If
            Me.Text = "*处理完成！"
        Catch ex As Exception
            MessageBox.Show(ex.ToString(), vbNullString, MessageBoxButtons.OK, MessageBoxIcon.Hand)
        Finally
            ' Runs on success and on error alike, so the title always ends as 处理完成.
            Me.Text = "*处理完成！"
        End Try

    End Sub

    Private Sub HandlePanelChanging(sender As Object, e As PanelChangingEventArgs) Handles NavigationPane1.PanelChanging
        ' Buttons show only when the new panel's Name matches NavigationPanePanel2; any other
        ' panel hides them.
        Dim istoHand As Boolean = String.Equals(e.NewPanel.Name, NavigationPanePanel2.Name)
        LabelItem1.Visible = istoHand
        ImportComplexFormula.Visible = istoHand
        SaveReport.Visible = istoHand
        AddRow.Visible = istoHand
        DelRow.Visible = istoHand
        Me.Refresh()

    End Sub

    Private Sub HandleReportCellEvent(sender As Object, e As Reporting.CellEventArgs) Handles Report2.CellDoubleClick
        Dim report As Reporting.Report = Report2
        Dim index As Integer = e.Cell.RowIndex
        ' Acts only for footer rows whose visible column 4 holds text. That text is used as a
        ' position in the 1-based Word Tables collection.
        If report.Columns(4).Visible AndAlso e.Cell.OwningRow.Band = Reporting.Band.Footer AndAlso CToolUtils.NotNull(CStr(report.Cells(index, 4).Value)) Then
            ADXWordApp.ActiveDocument.Tables(CInt(report.Cells(index, 4).Value)).Range.Select()
        End If
        report = Nothing
    End Sub

    Private Sub ApplyComboText(sender As Object, e As EventArgs) Handles ProjectSelect.SelectedIndexChanged
        Dim projectText As String = ProjectSelect.Text
        Dim fangAnText As String = Me.FangAnName.Text
        ' Both texts are required. The load gets the inverse of the 错误 menu check, and otherwise
        ' InitializeControls resets the pane.
        If Len(projectText) > 0 AndAlso Len(fangAnText) > 0 Then
            LoadDetailAndTotalDiff(Not 错误ToolStripMenuItem.Checked, fangAnText, projectText)
        Else
            InitializeControls()
        End If
    End Sub

    Private Sub DeleteProjectDifferences(sender As Object, e As EventArgs) Handles DelProject.Click
        Dim primary As String = ProjectSelect.Text
        Dim secondary As String = Me.FangAnName.Text
        If Len(primary) > 0 AndAlso Len(secondary) > 0 Then
            Dim isdel As Boolean = MessageBox.Show(Me, String.Format("确认要删除本表格{0} 与 {1}的对应关系吗？", secondary, primary), vbNullString, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes
            If isdel Then
                Dim db As SqlSugar.SqlSugarProvider = SqlClient.GetConnection("")
                ' Rows matching both the project and the FangAn are removed from both tables
                ' before the combo item goes.
                db.Deleteable(Of CSystem_Table.CTableCellsInfo)().Where(Function(w) w.ProjectName.Equals(primary) AndAlso w.FangAnName.Equals(secondary)).ExecuteCommand()
                db.Deleteable(Of CSystem_Table.CDetailAndTotalDif)().Where(Function(y) y.ProjectName.Equals(primary) AndAlso y.FangAnName.Equals(secondary)).ExecuteCommand()
                db.Close()
                db = Nothing
                ProjectSelect.Items.Remove(primary)
                ' Selects the first remaining project, or resets the pane when none remain.
                If ProjectSelect.Items.Count > 0 Then
                    ProjectSelect.Text = CStr(ProjectSelect.Items(0))
                Else
                    InitializeControls()
                End If
            End If

        End If
    End Sub
End Class
