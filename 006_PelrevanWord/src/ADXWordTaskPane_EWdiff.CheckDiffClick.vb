' Compares the tables in the active Word document and fills the pane's reports when the CheckDiff
' button is clicked. The selected navigation panel picks one of two paths. The first runs an
' ExceptTableBatch in the background, replaces the stored ExceptTable rows, reloads them into
' Report1 and builds three comparison tables from the batch's paths and range names. The second
' builds the same three tables with BuildDiffTablesAsync. DiffLoadContext groups the lists that a
' diff load works on.
Imports Pelrevan.Common
Imports Pelrevan.Word.Common_COM
Imports Pelrevan.Tools
Imports Reporting
Imports Pelrevan.Update
Imports Norneto.Windows.Forms
Imports AddinExpress.WD
Imports Microsoft.Office.Interop.Word
Imports Pelrevan.Word.COM
Imports SqlSugar

Partial Public Class ADXWordTaskPane_EWdiff
    Inherits AddinExpress.WD.ADXWordTaskPane

    ''' <summary>
    ''' Does nothing when the active document has no tables; any exception inside the Try is shown
    ''' in an error message box.
    ''' </summary>
    Private Async Sub RefreshTableReport(Sender As Object, EventArgs As System.EventArgs) Handles CheckDiff.Click
        If WordAddin.AppGlobals.WordApp.ActiveDocument.Tables.Count > 0 Then
            Try
                Dim Context As New TableRefreshContext()
                Context.Pane = Me
                Context.Document = WordAddin.AppGlobals.WordApp.ActiveDocument
                If Me.NavigationPane1.SelectedPanel.Equals(Me.NavigationPanePanel1) Then
                    Dim Batch As New ExceptTableBatch()
                    Batch.PaneState = Context
                    Batch.ExceptTables = New List(Of CSystem_Table.ExceptTable)()
                    ' Runs ProcessTables off the UI thread; the code below reads its results from
                    ' Batch.
                    Await System.Threading.Tasks.Task.Run(AddressOf Batch.ProcessTables)

                    Dim Provider As SqlSugarProvider = WordAddin.AppGlobals.SqlClient.GetConnection("ConfigId")
                    ' The delete has no condition, so every stored ExceptTable row is removed and
                    ' the table then holds only this run's rows.
                    Provider.Deleteable(Of CSystem_Table.ExceptTable)().ExecuteCommand()
                    Provider.Insertable(Of CSystem_Table.ExceptTable)(Batch.ExceptTables).ExecuteCommand()
                    Dim ExceptTables As DataTable = Provider.Ado.GetDataTable("select * from WEExcept")
                    Provider.Close()
                    Provider = Nothing
                    CToolUtils.BindObjtoReport(Me.Report1, ExceptTables)

                    ' Collapses the report's first group after each rebind.
                    Me.Report1.ExpandedGroup(0, False)

                    ' Item1 goes to BothHave, Item3 to WordNoHave and Item2 to ExcelNoHave; the
                    ' same order is used in the other branch.
                    Dim ResultTables As (DataTable, DataTable, DataTable) = Me.CreateCompareData(Batch.WordTablePaths, Batch.ExcelRangeNames)
                    CToolUtils.BindObjtoReport(Me.BothHave, ResultTables.Item1)
                    CToolUtils.BindObjtoReport(Me.WordNoHave, ResultTables.Item3)
                    CToolUtils.BindObjtoReport(Me.ExcelNoHave, ResultTables.Item2)

                    CToolUtils.NotisFyShow(Nothing, String.Format("提示：发现有{0}处赋值与数据库不一致，待插解析表{1}处！", Batch.Minutes, Batch.Seconds), System.Windows.Forms.ToolTipIcon.Info, 200)
                Else
                    ' The title shows a loading message until both branches reset it; after an
                    ' exception it stays as set.
                    Me.Text = "正在读取数据库..."
                    Dim RefreshedTables As (DataTable, DataTable, DataTable) = Await Me.BuildDiffTablesAsync(Context.Document)
                    CToolUtils.BindObjtoReport(Me.BothHave, RefreshedTables.Item1)
                    CToolUtils.BindObjtoReport(Me.WordNoHave, RefreshedTables.Item3)
                    CToolUtils.BindObjtoReport(Me.ExcelNoHave, RefreshedTables.Item2)
                    CToolUtils.NotisFyShow(Nothing, "提示：发现有{0}处赋值与数据库不一致，待插解析表{1}处！", System.Windows.Forms.ToolTipIcon.Info, 200)
                End If
                Me.Text = "标题信息"
            Catch CaughtError As Exception
                System.Windows.Forms.MessageBox.Show(CaughtError.ToString(), "异常", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End If

    End Sub


    ''' <summary>
    ''' Passes True to read document variables together with their values.
    ''' </summary>
    Private Async Function GetTablePathsAsync(Document As Microsoft.Office.Interop.Word.Document) As System.Threading.Tasks.Task(Of List(Of CWordTablejdsPath))
        Dim DocVariables As List(Of CDocVariable) = (Await CDocVariableUtils_COM.GetDocVariablesWithValue(True)).Item1
    End Function

    Partial Friend NotInheritable Class DiffLoadContext
        ''' <summary>
        ''' Each field is public and set directly by whoever fills the context; Owner links back to
        ''' the pane.
        ''' </summary>
        Public TableTitles As List(Of CWordTableTitleInfo)
        Public RangeNames As List(Of CExcelRangeName)
        Public TablePaths As List(Of CWordTablejdsPath)
        Public DocVariables As List(Of CDocVariable)
        Public Owner As ADXWordTaskPane_EWdiff
    End Class

End Class
