' Table border settings dialog. On load, the grid gets one row per ItemNames entry and takes its
' defaults from the "PageBorderData" dictionary, which also fills the color check box, the color
' label and the Report1 grid. Cell and click handlers adjust those cells while the user edits. On
' closing, BuildSettingsList reads the same cells back into CSettings records and saves them with
' UpdateValueToSettingDB, so load and save must agree on row and column positions.
Imports Pelrevan.Tools

Partial Public Class FFormat_TableBorderSet
    Inherits DevComponents.DotNetBar.Office2007Form

#Region "字段"
    '相应边框的边线
#End Region

#Region "功能按钮"
    '窗口加载
    Private Sub ApplyBorderSettings(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load

        ' Rows are added in ItemNames order before any cell is set; the index-based assignments
        ' below and the save loop assume at least eight rows in this order.
        With Me.DataGridView1
            For Each item As String In ItemNames
                .Rows.Add(item)
            Next
            ' Turning off the new-row placeholder keeps Rows limited to the item rows, so loops
            ' over Rows touch only real entries.
            .AllowUserToAddRows = False

            '获取控件默认值
            Dim dic As Generic.Dictionary(Of String, Object) = Tools.CDoSql.SearchSetDbToDic("PageBorderData")

            ' Column 1 takes the "(底)" entry and column 2 a color or spacing entry; column 3 takes
            ' the "(顶)" entry through CBool so the cell gets a Boolean.
            .Item(1, 0).Value = dic("上边框(底)")
            .Item(2, 0).Value = dic("底纹色(底)")
            .Item(3, 0).Value = CBool(dic("上边框(顶)"))

            .Item(1, 1).Value = dic("下边框(底)")
            .Item(2, 1).Value = dic("间隔")
            .Item(3, 1).Value = CBool(dic("下边框(顶)"))

            .Item(1, 2).Value = dic("左边框(底)")
            .Item(2, 2).Value = dic("间隔")
            .Item(3, 2).Value = CBool(dic("左边框(顶)"))

            .Item(1, 3).Value = dic("右边框(底)")
            .Item(2, 3).Value = dic("底纹色(底)")
            .Item(3, 3).Value = CBool(dic("右边框(顶)"))

            .Item(1, 4).Value = dic("内边框(底)")
            .Item(2, 4).Value = dic("底纹色(底)")
            .Item(3, 4).Value = CBool(dic("内边框(顶)"))

            ' Rows 4 through 7 all read the same inner-border keys, so they start with identical
            ' values.
            .Item(1, 5).Value = dic("内边框(底)")
            .Item(2, 5).Value = dic("底纹色(底)")
            .Item(3, 5).Value = CBool(dic("内边框(顶)"))

            .Item(1, 6).Value = dic("内边框(底)")
            .Item(2, 6).Value = dic("底纹色(底)")
            .Item(3, 6).Value = CBool(dic("内边框(顶)"))

            .Item(1, 7).Value = dic("内边框(底)")
            .Item(2, 7).Value = dic("底纹色(底)")
            .Item(3, 7).Value = CBool(dic("内边框(顶)"))

            Me.CheckColor.Checked = dic("Color")
            ' The color is stored as an ARGB integer, the same form ToArgb produces when saving.
            Me.ColorLable.BackColor = Color.FromArgb(CInt(dic("BackColor")))

            ' In Report1, columns 1 to 3 each describe one option: row 1 holds the color value and
            ' shows it as the cell background, and row 2 holds the enabled flag.
            With Me.Report1
                .Item(1, 1).BackColor = Color.FromArgb(CInt(dic(".透明")))
                .Item(1, 1).Value = dic(".透明")
                .Item(1, 2).Value = CBool(dic(".透明启用"))
                .Item(2, 1).BackColor = Color.FromArgb(CInt(dic("透明")))
                .Item(2, 1).Value = dic("透明")
                .Item(2, 2).Value = CBool(dic("透明启用"))
                .Item(3, 1).BackColor = Color.FromArgb(CInt(dic("印张两面印制颜色")))
                .Item(3, 1).Value = dic("印张两面印制颜色")
                .Item(3, 2).Value = CBool(dic("印张两面印制"))
            End With
        End With

    End Sub

    '保存设置
    Private Sub RefreshSettings(ByVal sender As Object, ByVal e As EventArgs) Handles Me.FormClosing
        ' Closing always saves; the returned list is not used here.
        BuildSettingsList()
    End Sub

    '单元格单击事件处理
    Private Sub HandleCellClick(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles DataGridView1.CellClick
        ' Picking "无" in column 1 resets that row's column 2 value to "0".
        If e.ColumnIndex = 1 AndAlso e.RowIndex >= 0 AndAlso DataGridView1(1, e.RowIndex).Value = "无" Then
            DataGridView1(2, e.RowIndex).Value = "0"
        End If
    End Sub

    Private Sub ReadGridRows(ByVal sender As Object, ByVal e As EventArgs) Handles CheckAll.CheckedChanged
        ' Sets every row's column 3 to the state of CheckAll.
        For Each row As DataGridViewRow In Me.DataGridView1.Rows
            row.Cells(3).Value = Me.CheckAll.Checked
        Next
    End Sub

    Private Sub ValidateGridSelection(ByVal sender As Object, ByVal e As EventArgs) Handles DataGridView1.CellEnter
        ' F4 opens the editing drop-down of the entered cell in column 2 or 3, so one click is
        ' enough to choose a value.
        If DataGridView1.CurrentCell.ColumnIndex = 2 Or DataGridView1.CurrentCell.ColumnIndex = 3 Then
            SendKeys.Send("{F4}")
        End If
    End Sub

    '选择颜色
    Private Sub PickAndApplyColor(ByVal sender As Object, ByVal e As EventArgs) Handles CheckColor.Click
        ' Checking the box opens the dialog; unchecking it, or cancelling the dialog, leaves the
        ' box unchecked.
        If CheckColor.Checked AndAlso ColorDialog1.ShowDialog() = DialogResult.OK Then
            ColorLable.BackColor = ColorDialog1.Color
        Else
            CheckColor.Checked = False
        End If
    End Sub

    Private Sub ApplyColorChoice(ByVal sender As Object, ByVal e As EventArgs) Handles ColorLable.Click
        ' Clicking the label opens the dialog whether or not the box is checked.
        If ColorDialog1.ShowDialog() = DialogResult.OK Then
            ColorLable.BackColor = ColorDialog1.Color
        End If
    End Sub

#End Region

#Region "程序调用"
    '保存设置
    Private Function BuildSettingsList() As List(Of CSettings)
        Dim lst As New List(Of CSettings)
        With lst
            For i As Byte = 0 To 7
                ' Each row yields three records named from ItemNames(i). String.Format turns a
                ' Nothing cell value into an empty string.
                .Add(New CSettings With {.Style = "表格边框", .SetName = String.Format("{0}(底)", ItemNames(i)), .Value = String.Format("{0}", DataGridView1(1, i).Value)})
                .Add(New CSettings With {.Style = "表格边框", .SetName = String.Format("{0}底纹色", ItemNames(i)), .Value = String.Format("{0}", DataGridView1(2, i).Value)})
                .Add(New CSettings With {.Style = "表格边框", .SetName = String.Format("{0}(顶)", ItemNames(i)), .Value = String.Format("{0}", DataGridView1(3, i).Value)})
            Next

            For i As Integer = 1 To 3
                ' For each Report1 column, row 0 supplies the name and rows 1 and 2 supply the
                ' color and the flag.
                .Add(New CSettings With {.Style = "表格透明", .SetName = String.Format("{0}颜色", Report1(i, 0).Value), .Value = String.Format("{0}", Report1(i, 1).Value)})
                .Add(New CSettings With {.Style = "表格透明", .SetName = String.Format("{0}(顶)", Report1(i, 0).Value), .Value = String.Format("{0}", Report1(i, 2).Value)})
            Next

            .Add(New CSettings With {.Style = "表格边框", .SetName = "BackColor", .Value = CStr(ColorLable.BackColor.ToArgb())})
            ' CInt(True) is -1 in VB, so a checked box is stored as "-1" and an unchecked one as
            ' "0".
            .Add(New CSettings With {.Style = "表格边框", .SetName = "Color", .Value = CStr(CInt(CheckColor.Checked))})
        End With
        Tools.CDoSql.UpdateValueToSettingDB(lst)
        Return lst
    End Function

    Private Sub ApplyBorderToTable(ByVal oTable As Microsoft.Office.Interop.Word.Table, ByVal oBorder As CBorder)
        With oTable
            ' Counts the pages the table range covers and walks the rows by 1-based index only
            ' when that count is above one.
            If .Range.ComputeStatistics(Microsoft.Office.Interop.Word.WdStatistic.wdStatisticPages) > 1 Then
                For i As Integer = 1 To .Rows.Count
                Next
            End If
        End With
    End Sub

#End Region

End Class
