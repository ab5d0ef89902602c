' Runs one validation pass from the task pane. The button handler collects the scheme name, the
' selected Excel list item and the active document path into an ExcelImportRunner, then checks
' them. It runs the runner's StartTasks off the UI thread and waits for the import and follow-up
' tasks. It then runs SaveResults, rebinds the report and records the save name. The runner's save
' methods write through the "Jiaoyan" connection, deleting before inserting, and
' JiaoyanExportState holds only fields.
Imports System.IO
Imports SqlSugar
Imports Pelrevan.Tools

Partial Public Class ADXWordTaskPane_JiaoyanResult
    Inherits AddinExpress.WD.ADXWordTaskPane

    Private Async Sub OnSaveClicked(sender As Object, e As EventArgs) Handles StartJiaoYan.Click
        Try
            Dim runner As New ExcelImportRunner
            runner.Owner = Me
            runner.FangAnName = FangAnNameSelect.Text '方案名
            '获取当前选择的excel表格项目
            runner.SelectedItem = CType(ExcelListBox.SelectedItem, DevComponents.DotNetBar.ListBoxItem)
            runner.DocumentPath = WordAddin.AppGlobals.WordApp.ActiveDocument.FullName
            ' Validation stops before any work when the scheme name is blank, no list item is
            ' selected, or the selected item's text is not an existing file path.
            If String.IsNullOrWhiteSpace(runner.FangAnName) OrElse runner.SelectedItem Is Nothing OrElse Not File.Exists(runner.SelectedItem.ToString()) Then
                CToolUtils.NotisFyShow(Nothing, "配置信息无效，确保已经选择了方案名称、Excel列表选项、并且word文档存在", ToolTipIcon.Error, 200)
                Exit Sub
            End If
            ' The save name is the document's file name without its extension, so
            ' "C:\docs\Report.docx" gives "Report".
            runner.SaveDataName2 = Path.GetFileNameWithoutExtension(WordAddin.AppGlobals.WordApp.ActiveDocument.FullName)
            Me.Text = "校验界面-"
            Await Task.Run(AddressOf runner.StartTasks)
            '等待载入完毕
            Task.WaitAll(New Task() {runner.ImportTask, runner.FollowUpTask})
            Await Task.Run(AddressOf runner.SaveResults)
            CToolUtils.BindObjtoReport(JiaoyanReport, CSqlconfig.Sqlite_JiaoyanSetConnstr, String.Format("Jiaoyan_Items", runner.SaveDataName2), "SheetName")
            With SaveDataName
                ' Adding the name only when it is absent keeps repeated runs from listing it
                ' twice.
                If Not .Items.Contains(runner.SaveDataName2) Then .Items.Add(runner.SaveDataName2)
                .Text = runner.SaveDataName2
            End With
            CToolUtils.NotisFyShow(Nothing, "configuration.filesave", ToolTipIcon.Info, 200)
        Catch ex As Exception
            MessageBox.Show(ex.ToString, "运行错误", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' This runs after success, after an error and after the early Exit Sub, so the title
            ' is always restored.
            Me.Text = "校验页面"
        End Try
    End Sub

    Partial Friend NotInheritable Class ExcelImportRunner
        Public FangAnName As String
        Public SaveDataName2 As String
        Public DocumentPath As String
        Public Owner As ADXWordTaskPane_JiaoyanResult

        Friend Sub SaveWordItems()
            ' Reading works on a copy of the document, and .Result blocks until the copy exists.
            Dim copiedPath As String = CToolUtils.CopyFile(DocumentPath, "").Result
            Dim items As List(Of CSystem_Table.CJiaoyanWordItem) = ReportValidation.FormulaReportService.ReadWordItems(copiedPath, Owner.GetNotesDates(FangAnName), Owner.GetRowItems(FangAnName), SaveDataName2)
            Dim db As SqlSugarProvider = WordAddin.AppGlobals.SqlClient.GetConnection("Jiaoyan")
            ' The delete runs before the insert on the same connection.
            db.Deleteable(Of CSystem_Table.CJiaoyanWordItems_Data)().Where(String.Format("", SaveDataName2), Nothing).ExecuteCommand()
            db.Insertable(Of CSystem_Table.CJiaoyanWordItem)(items).AS("").ExecuteCommand()
            db = Nothing
        End Sub

        Friend Sub SaveResults()
            Dim results As List(Of CSystem_Table.CJiaoyanResult) = ReportValidation.FormulaReportService.EvaluateFormulas(FangAnName, SaveDataName2)
            Dim db As SqlSugarProvider = WordAddin.AppGlobals.SqlClient.GetConnection("Jiaoyan")
            ' The formulas are evaluated first, then the delete, the insert and the close run in
            ' that order.
            db.Deleteable(Of CSystem_Table.CJiaoyanResult)().Where(String.Format("", SaveDataName2), Nothing).ExecuteCommand()
            db.Insertable(Of CSystem_Table.CJiaoyanResult)(results).ExecuteCommand()
            db.Close()
            db = Nothing
        End Sub
    End Class

    Partial Friend NotInheritable Class JiaoyanExportState
        Public IsInitialized As Boolean
        Public ReportName As String
        Public FailureText As String
        Public Owner As ADXWordTaskPane_JiaoyanResult
    End Class
End Class
