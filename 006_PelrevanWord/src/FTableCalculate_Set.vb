' Settings dialog for table calculation. On load, CToolUtils.InitionalFrm fills the controls in
' TableLayoutPanel1. The confirm button saves them with SaveFrmSet, copies each option into
' My.Settings and closes. Two change handlers enable the dependent options only while the
' background calculation task is checked.
Imports Pelrevan.Tools
Imports DevComponents.DotNetBar
Imports DevComponents.DotNetBar.Controls
Imports Pelrevan.Common

Public Class FTableCalculate_Set

    Private Sub FTableCalculate_Set_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        '窗体初始化
        Pelrevan.Tools.CToolUtils.InitionalFrm(Me.GetType().Name, TableLayoutPanel1)
    End Sub

    Private Sub ButtonX1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ButtonX1.Click
        Pelrevan.Tools.CToolUtils.SaveFrmSet(Me.GetType().Name, TableLayoutPanel1, Nothing)
        '保持属性
        With My.Settings
            .TableCalculate_RightShowPercent = RightShowPercent.Checked
            .TableCalculate_RightShowTotal = RightShowTotal.Checked
            .TableCalculate_BottomShowTotal = BottomShowTotal.Checked
            .TableCalculate_Set_Zerostyle = Zerostyle.Text
            ' An index of -1 (no selection) cannot convert to Byte, so the conversion would throw.
            .TableCalculate_Set_AllTableOrNumber = CByte(AllTableOrNumber.SelectedIndex)
            .TableCalculate_LastRowIsTotal = LastRowIsTotal.Checked '是否将最后一行作为总计数字
            .TableCalculate_OpenCalculateTask = OpenCalculateTask.Checked '是否开启后台计算任务
            .TableCalculate_Set_AutoFilterText = AutoFilterText.Text  '自动过滤
            ' Save writes the values to the user settings store; without it they last only for
            ' this run.
            .Save()
        End With
        Me.Close()
    End Sub

    Private Sub AllTableOrNumber_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles AllTableOrNumber.SelectedIndexChanged
        Dim enableKey As Boolean
        ' Right-side totals and percent need the task on and index 0. For example, task on with
        ' index 1 disables both but keeps the bottom total enabled.
        enableKey = OpenCalculateTask.Checked AndAlso AllTableOrNumber.SelectedIndex = 0
        RightShowTotal.Enabled = enableKey
        RightShowPercent.Enabled = enableKey
        BottomShowTotal.Enabled = OpenCalculateTask.Checked
    End Sub

    Private Sub OpenCalculateTask_CheckedChanged(sender As Object, e As EventArgs) Handles OpenCalculateTask.CheckedChanged
        Dim enableKey As Boolean
        enableKey = OpenCalculateTask.Checked
        AllTableOrNumber.Enabled = enableKey
        BottomShowTotal.Enabled = enableKey
        ' Uses the same rule as the index handler, so changing either control gives the same
        ' enabled states.
        RightShowTotal.Enabled = enableKey AndAlso AllTableOrNumber.SelectedIndex = 0
        RightShowPercent.Enabled = enableKey AndAlso AllTableOrNumber.SelectedIndex = 0
    End Sub
End Class
