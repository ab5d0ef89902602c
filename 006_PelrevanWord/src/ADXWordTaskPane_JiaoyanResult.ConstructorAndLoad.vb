' Fills two drop-downs with FangAnName values read through the JiaoyanDb connection when the pane
' loads: one from the CJiaoyanbasicSet table, the other from the CJiaoyanResult table. It then
' clears the shown selection, hides the row buttons and restores the formula menu state from user
' settings.
Imports Pelrevan.Common
Imports System.Windows.Forms
Imports SqlSugar
Imports Pelrevan.Word.CSystem_Table

Partial Public Class ADXWordTaskPane_JiaoyanResult
    Inherits AddinExpress.WD.ADXWordTaskPane

    Sub New()
        ' This call is required by the ADX.NET Designer.
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Each Load adds the names with AddRange and never clears the lists first.
    ''' </summary>
    Private Sub BindFanganNames(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        Me.JiaoyanPanel.Select()
        Me.AddRow.Visible = False
        Me.DeleteRow.Visible = False

        Dim db As SqlSugarProvider = WordAddin.AppGlobals.SqlClient.GetConnection("JiaoyanDb")
        Dim statuships As Array = db.Queryable(Of CJiaoyanbasicSet)().Distinct().Select("FangAnName").Select(Function(x) x.FangAnName).ToArray()
        Me.FangAnNameSelect.Items.AddRange(statuships)

        statuships = db.Queryable(Of CJiaoyanResult)().Distinct().Select("FangAnName").Select(Function(x) x.FangAnName).ToArray()
        Me.SaveDataName.Items.AddRange(statuships)

        ' Leaves the box showing no selected FangAnName even though items are now present.
        Me.FangAnNameSelect.Text = ""
        db = Nothing

        Me.启用ToolStripMenuItem1.Checked = My.Settings.TableCalculateShowYiqiYongFormulas
        UpdateMenuItemStates(My.Settings.TableCalculateShowFormulaStyle)

    End Sub

End Class
