' A batch path-change dialog that retargets the Excel links of Word tables or single-value fields
' to a new folder, workbook or sheet. The user ticks source paths in Report1; ReadOldPaths
' collects them, and ApplyPathChange matches every table in _titleInfos or field in _docVariables
' against them. Each match is rewritten through CChangePath. All edits sit inside one Word custom
' undo record, and status-bar progress shows during the run.
Imports System.IO
Imports Pelrevan.Common
Imports Pelrevan.Tools


Partial Public Class FTableAndSingleValue_AdvanceChangePath
    Inherits DevComponents.DotNetBar.Office2007Form


    ''' <summary>
    ''' changeTable selects which collection is rewritten: tables when True, single-value fields
    ''' when False.
    ''' </summary>
    Private Sub ApplyPathChange(ByVal changeTable As Boolean)
        Try
            '验证数据
            Dim newpath, bookname, sheetname As String

            ' A directory is only accepted if it exists on disk; any part left Nothing is passed
            ' on as Nothing to CChangePath.
            If ChangeDirCheck.Checked AndAlso DirText.Text.Length > 0 AndAlso Directory.Exists(DirText.Text) Then
                newpath = DirText.Text
            Else
                newpath = Nothing
            End If
            If ChangeBookCheck.Checked AndAlso BookText.Text.Length > 0 Then
                bookname = BookText.Text
            Else
                bookname = Nothing
            End If
            If ChangeSheetCheck.Checked AndAlso SheetNameText.Text.Length > 0 Then
                sheetname = SheetNameText.Text
            Else
                sheetname = Nothing
            End If
            ' Each part is Nothing unless its box is checked and its text is non-empty, so the run
            ' stops when none of the three parts would change.
            If newpath = Nothing And bookname = Nothing And sheetname = Nothing Then
                MessageBox.Show(Me, "没有指定修改目标路径（地址、工作簿、工作表）", "系统消息", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If

            '获取修改前的文件信息（表格路径信息）
            Dim lists As List(Of COldPath) = ReadOldPaths()
            If lists.Count = 0 Then
                MessageBox.Show(Me, "没有指定修改前的路径", "系统消息", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If
            '修改
            Dim msg As String = "确定按报表所设计的路径信息修改么？"
            ' The warning appended to the confirmation depends on _isInitialized.
            msg = msg + If(_isInitialized,
                           "此操作会覆盖所设计的表格链接地址",
                           "此操作会把文档中所有单值都修改为报表所设计的地址")
            If MessageBox.Show(Me, msg, "系统消息", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                Dim total As Integer
                If changeTable Then
                    '修改所有表格的路径
                    WordAddin.AppGlobals.WordApp.UndoRecord.StartCustomRecord("正在修改的表格：")
                    total = _titleInfos.Item1.Count
                    Dim i As Integer = 0
                    For Each t1 In _titleInfos.Item1
                        ' A table matches only if folder, workbook and sheet all equal one
                        ' selected old path exactly.
                        Dim flag As Boolean = lists.Find(
                                Function(x) x.Dir = t1.Dir AndAlso x.BookName = t1.BookName AndAlso x.SheetName = t1.SheetName) IsNot Nothing
                        If flag Then
                            i = i + 1
                            ' total counts every table, but i counts only matches, so with 10
                            ' tables and 3 matches the last progress shown is 3/10.
                            WordAddin.AppGlobals.WordApp.StatusBar = String.Format("{0}/{1}", i, total)
                            CChangePath.ChangOneTablePath(t1.Table, newpath, bookname, sheetname)
                        End If
                    Next
                    WordAddin.AppGlobals.WordApp.UndoRecord.EndCustomRecord()
                Else
                    WordAddin.AppGlobals.WordApp.UndoRecord.StartCustomRecord("正在修改的单值：")
                    total = _docVariables.Item1.Count
                    '修改所有单值的路径
                    Dim i As Integer = 0
                    For Each value In _docVariables.Item1
                        Dim flag As Boolean = lists.Find(
                                Function(x) x.Dir = value.DirName AndAlso x.BookName = value.WorkBookName AndAlso x.SheetName = value.WorkSheetName) IsNot Nothing
                        If flag Then
                            i = i + 1
                            WordAddin.AppGlobals.WordApp.StatusBar = String.Format("{0}/{1}", i, total)
                            CChangePath.ChangeOneFieldPath(value.Field, newpath, bookname, sheetname)
                        End If
                    Next
                    WordAddin.AppGlobals.WordApp.UndoRecord.EndCustomRecord()
                End If
                ' Clearing the status bar removes the last progress count.
                WordAddin.AppGlobals.WordApp.StatusBar = ""
                CToolUtils.NotisFyShow(Nothing, "全部完成！", ToolTipIcon.Info, 200)
            End If
        Catch ex As Exception
            MessageBox.Show(Me, ex.Message, "系统消息", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try
    End Sub

    Private Sub ChangDir_CheckedChanged(sender As Object, e As EventArgs) Handles StartDo.Click
        ' The mode byte is 0 when ChangeDir is checked, otherwise 1 when ChangeSheet is checked,
        ' otherwise 2.
        StartPathChange(SetTable.Checked, CByte(If(ChangeDir.Checked, 0, If(ChangeSheet.Checked, 1, 2))))
    End Sub
    '选择文件
    Private Sub OnSelectFileClick(sender As Object, e As EventArgs) Handles DirText.ButtonCustomClick
        '获取输出地址
        Dim dirname As String = CToolUtils.OpenFileDialoge("请选择要修改的路径信息表格", "要修改的路径信息表格|*.xlsx|所有表格|*", Nothing)

        If dirname IsNot Nothing Then
            ' Only the folder of the chosen file is kept, and ticking ChangeDirCheck makes
            ' ApplyPathChange use it.
            DirText.Text = Path.GetDirectoryName(dirname)
            ChangeDirCheck.Checked = True
        End If
    End Sub

    Private Function ReadOldPaths() As List(Of COldPath)
        Dim lists As New List(Of COldPath)
        Dim lst As Reporting.Report = Report1
        If lst.RowCount > 1 Then
            ' Row 0 is skipped, so reading starts at row 1 and a report with one row or none
            ' yields an empty list.
            For i = 1 To lst.Rows.Count - 1
                ' The length check ensures an empty cell is not compared with 1; a value of 1
                ' marks the row as selected.
                If Len(lst(i, 0).Value) > 0 AndAlso lst(i, 0).Value = 1 Then
                    Dim lis As New COldPath
                    ' Columns 1 to 3 hold folder, workbook and sheet, the same parts matched in
                    ' ApplyPathChange.
                    lis.Dir = lst(i, 1).Value
                    lis.BookName = lst(i, 2).Value
                    lis.SheetName = lst(i, 3).Value
                    lists.Add(lis)
                End If
            Next
        End If
        lst = Nothing
        Return lists
    End Function

    ''' <summary>
    ''' The button and RefreshDisplay both call StartChangePath with the current SetTable state.
    ''' </summary>
    Private Sub RefreshBindings() Handles RefreshMore.Click
        StartChangePath(SetTable.Checked)
    End Sub

    Private Sub RefreshDisplay()
        StartChangePath(SetTable.Checked)
    End Sub
End Class
