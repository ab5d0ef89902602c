''' <summary>
''' 单智-固定项列表
''' </summary>
''' <remarks></remarks>
Public Class ADXWordTaskPane_DanZhiList

    ''' <summary>
    ''' Copies the shared text regex from CDocVariable into textRegex before the designer controls
    ''' are built.
    ''' </summary>
    Sub New()
        textRegex = Pelrevan.Common.CDocVariable.MyTextReg

        InitializeComponent()
    End Sub
    ''' <summary>
    ''' 打开右侧窗体
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub ADXWordTaskPane1_ADXTaskPaneOpen(ByVal sender As Object, ByVal e As AddinExpress.WD.ADXBeforeTaskPaneShowEventArgs) Handles Me.ADXBeforeTaskPaneShow
        ' Each time the pane is about to show, its visibility follows the stored
        ' TaskPane_DanZhiListShown setting, so a pane the user hid stays hidden.
        Me.Visible = My.Settings.TaskPane_DanZhiListShown
    End Sub
    Private Sub ADXWordTaskPane1_ADXTaskPaneClose(sender As Object, e As AddinExpress.WD.ADXAfterTaskPaneHideEventArgs) Handles Me.ADXAfterTaskPaneHide
        ' Hiding the pane stores False under the same key the show handler reads.
        ReportOptions.TaskPaneHelper.StoreTaskPaneVisibility("TaskPane_DanZhiListShown", False)
    End Sub



    ''' <summary>
    ''' 查询
    ''' </summary>
    ''' <remarks></remarks>
    Dim docVariableList As List(Of Common.CDocVariable)
    Dim textRegex As System.Text.RegularExpressions.Regex
    ''' <summary>
    ''' Rebuilds docVariableList from the document's variables, binds it to Report1 and reports the
    ''' item count, with the window title showing progress.
    ''' </summary>
    Private Async Sub RefreshList_Click(sender As Object, e As EventArgs) Handles RefreshList.Click
        Try
            Me.Text = "更新列表-正在搜索中"
            ' Item2 is the flag passed to the search below; when it is False, the results are
            ' rechecked against the whole document.
            Dim rng As ValueTuple(Of Microsoft.Office.Interop.Word.Range, Boolean) = CBackOpenWordObjects.BackSelectionRng()
            docVariableList = New List(Of Common.CDocVariable)
            Dim found As List(Of Common.CDocVariable) = (Await CDocVariableUtils_COM.GetDocVariablesWithValue(rng.Item2)).Item1
            ' The flag is False and results exist: keep only entries from the full list of
            ' variables with values whose TheSameJdsTextDefine matches some found entry. The
            ' result takes the full list's order, and every match in that list is kept.
            If rng.Item2 = False AndAlso IsNothing(found) = False Then
                ''表示不是全文格式，需要根据位置判断，哪些是有效的，超出的话需要删除
                Dim arr As List(Of Common.CDocVariable) = CDocVariableUtils_COM.GetAllDocVariablesHaveValue(Nothing)
                found = arr.FindAll(Function(x As Common.CDocVariable) found.Exists(Function(y As Common.CDocVariable) y.TheSameJdsTextDefine = x.TheSameJdsTextDefine))
            End If
            ' A null result becomes an empty list, so the loop and the Count check still run and
            ' the report is cleared.
            If found Is Nothing Then found = New List(Of Common.CDocVariable)
            Dim index As Integer = 0
            For Each in11 As Common.CDocVariable In found
                ' Count holds the entry's position in docVariableList, so the third entry gets 2.
                ' The double-click handler reads column 10 back as this index.
                in11.Count = index
                docVariableList.Add(in11)
                index += 1
            Next
            Me.Text = "更新列表-请稍候"

            If docVariableList.Count > 0 Then
                Me.Report1.DataBind(docVariableList)
                ' Group 0 is expanded unless the collapse menu item is checked.
                Me.Report1.ExpandedGroup(0, Not Me.折叠ToolStripMenuItem.Checked)
                CToolUtils.NotisFyShow(Nothing, String.Format("找到了{0}项", Me.docVariableList.Count), System.Windows.Forms.ToolTipIcon.Info, 200)
            Else
                Me.Report1.DataBind(Nothing)
                CToolUtils.NotisFyShow(Nothing, "未找到相关内容", System.Windows.Forms.ToolTipIcon.Info, 200)
            End If

        Catch ex As Exception
            MessageBox.Show(ex.ToString, "错误", MessageBoxButtons.OK, MessageBoxIcon.Hand)
        Finally
            ' Runs on success and on error, so the status bar and title are always reset.
            WordAddin.AppGlobals.WordApp.StatusBar = ""
            Me.Text = "固定项列表"
        End Try
    End Sub
    ''' <summary>
    ''' Serves both a double-click on the report and the SearchItem menu command.
    ''' </summary>
    Private Sub Report1_CellDoubleClick(sender As Object, e As EventArgs) Handles Report1.CellDoubleClick, SearchItem.Click
        Me.Text = "固定项列表-正在定位"
        Dim report As Reporting.Report = Me.Report1
        If report.CurrentCell IsNot Nothing Then
            If report.CurrentCell.OwningRow.Band = Reporting.Band.Detail Then
                ' Column 10 holds the Count value, used as the index into docVariableList to reach
                ' the entry's Word field.
                Dim fld As Microsoft.Office.Interop.Word.Field = CType(Me.docVariableList(CInt(report.Item(report.CurrentCell.RowIndex, 10).Value)).Field, Microsoft.Office.Interop.Word.Field)
                If fld IsNot Nothing Then
                    fld.Result.Select()
                Else
                    CToolUtils.NotisFyShow(Nothing, "未找到对应的域", System.Windows.Forms.ToolTipIcon.Info, 200)
                End If
            ElseIf report.CurrentCell.OwningRow.Band = Reporting.Band.GroupHeader AndAlso sender.Equals(Me.Report1) Then '来自结果列表的请求
                Dim groupText As String = CStr(report.Item(report.CurrentCell.RowIndex, 3).Value)
                Dim parts As String() = Split(groupText, "|", -1, CompareMethod.Binary)
                ' Column 3 of a header holds text like "a|b|c", which becomes three arguments, so
                ' it needs at least three parts.
                Call CToolUtils.FindTableInExcelPostion(parts(0), parts(1), parts(2))
            End If
        End If
        report = Nothing
        Me.Text = "固定项列表"
    End Sub
    Private Async Sub FindInExcelItem_Click(sender As Object, e As EventArgs) Handles FindInExcelItem.Click
        ' The FromCurrentSynchronizationContext scheduler runs the lambda on the UI thread, so
        ' Report1 can be read directly. The handler still returns to the message loop while
        ' awaiting.
        Await Task.Factory.StartNew(Sub()
                           Dim report As Reporting.Report = Me.Report1
                           If report.CurrentCell IsNot Nothing Then
                               If report.CurrentCell.OwningRow.Band = Reporting.Band.Detail Then
                                   Dim jsdtitle As String = CStr(report.Item(report.CurrentCell.RowIndex, 2).Value)
                                   ' A detail row with an empty title in column 2 is skipped.
                                   ' Otherwise columns 0, 1 and 2 are passed on.
                                   If Len(jsdtitle) > 0 Then
                                       Dim kbm As String = CStr(report.Item(report.CurrentCell.RowIndex, 0).Value)
                                       Dim jsd As String = CStr(report.Item(report.CurrentCell.RowIndex, 1).Value)
                                       Call CToolUtils.FindTableInExcelPostion(kbm, jsd, jsdtitle)
                                   End If
                               ElseIf report.CurrentCell.OwningRow.Band = Reporting.Band.GroupHeader Then
                                   Dim parts As String() = Split(CStr(report.Item(report.CurrentCell.RowIndex, 3).Value), "|", -1, CompareMethod.Binary)
                                   Call CToolUtils.FindTableInExcelPostion(parts(0), parts(1), parts(2))
                               End If
                           Else
                               CToolUtils.NotisFyShow(Nothing, "请先选择一行", System.Windows.Forms.ToolTipIcon.Info, 200)
                           End If
                           report = Nothing
                       End Sub, Threading.CancellationToken.None, TaskCreationOptions.None, TaskScheduler.FromCurrentSynchronizationContext())
    End Sub

    Private Sub 折叠ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 折叠ToolStripMenuItem.Click
        ' Expands or collapses group 0 to match the menu item's checked state.
        Me.Report1.ExpandedGroup(0, Not Me.折叠ToolStripMenuItem.Checked)

    End Sub


End Class
