' Saves the grid rows of a named plan to the database and fills the pane's combo boxes and level
' settings from the selected settings row. SaveNotesToDb either saves Report2 directly through
' SaveReportToSqlite or clears matching Menubase values in one batch. FangAn's item list records
' which plans have already gone through the batch.
Imports Pelrevan.Tools
Imports Pelrevan.Tools.CDoSql

Partial Public Class ADXWordTaskPane_AddNotesZhuShihao
    Inherits AddinExpress.WD.ADXWordTaskPane

    Private Sub SaveNotesToDb(ResetDoc As String)
        ' A plan already listed in FangAn is saved whole, and the early return also skips the
        ' notice below.
        Dim MenuHaveOpen As Boolean = FangAn.Items.IndexOf(ResetDoc) >= 0
        If MenuHaveOpen Then
            SaveReportToSqlite(Report2)
            Return
        End If
        If Report2.RowCount > 1 Then
            Dim SqlList As New List(Of String)
            With Report2
                ' Row 0 is skipped, so a grid with RowCount 1 runs no updates and adds nothing to
                ' FangAn.
                For i As Integer = 1 To .RowCount - 1
                    .Cell(i, 0).Value = ResetDoc
                    SqlList.Add(String.Format("update Menubase set 赋值 = Null where 菜单名 = '{0}' and 层级号 = '{1}' and 主视号 = '{2}' and 赋值 = '{3}'", SqlText(ResetDoc), SqlText(.Cell(i, 1).Value), SqlText(.Cell(i, 2).Value), SqlText(.Cell(i, 3).Value), SqlText(.Cell(i, 4).Value)))
                Next
            End With
            BatchExeSqlListToDB(SqlList, 2)
            ' Once the name is listed here, later calls for the same plan take the first branch.
            FangAn.Items.Add(ResetDoc)
        End If
        CToolUtils.NotisFyShow(Nothing, $"已将{ResetDoc}中所有第一层级以下的层级号为上级、下级、本级的赋值、主视号、备注号均设置为空。", ToolTipIcon.Info, 200)

    End Sub

    Private Shared Function SqlText(value As Object) As String
        ' Doubling single quotes keeps each value inside its quoted SQL literal.
        Return Convert.ToString(value).Replace("'", "''")
    End Function

    Private Sub OnOpenFilesClick(sender As Object, e As EventArgs) Handles RefreshListToolStripMenuItem.Click
        CToolUtils.ListHaveOpenFiles(ListBoxAdv1, "", Nothing)
    End Sub

    Private Sub LoadComboItems()
        ' Only one row with 选择设置 = 1 is read, and its columns fill the controls below.
        Dim dict = SearchSetDbToDic("select * from 菜单设置  WHERE 选择设置 = 1 limit 1")
        With HeBingItems
            .Items.AddRange(Split(dict(""), ""))
            .Text = dict("合并文件名称")
        End With
        With ParentCompanyItems
            .Items.AddRange(Split(dict(""), ""))
            .Text = dict("")
        End With
        Firstlevel.Value = dict("粘贴首层")
        LastLevel.Value = dict("粘贴尾层")
        AllSepText.Text = dict("分隔符")
        BackParentLevel.Checked = dict("")
        ReplaceAlllevel.Checked = dict("")
        ReplaceMlevel.Checked = dict("")
    End Sub
End Class
