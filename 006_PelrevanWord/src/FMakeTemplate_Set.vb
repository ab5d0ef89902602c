' Template-generation settings dialog. On load it fills the colour swatch and the zero-display
' choices from My.Settings and restores the layout through CToolUtils. On close it writes the
' controls back to My.Settings, saves them, and stores the layout under the same key.
Imports Pelrevan.Tools
Public Class FMakeTemplate_Set

    Private Sub FMakeTemplate_Set_Load(sender As Object, e As EventArgs) Handles Me.Load
        Dim set_c As My.MySettings = Nothing

        Call Pelrevan.Tools.CToolUtils.InitionalFrm("Word.生成模板设置窗体_设置", TableLayoutPanel2)

        set_c = My.Settings

        ColorLable.BackColor = set_c.MakeTP_Color
        ' The stored list is one comma-separated string, so "0,-" becomes two dropdown items.
        ZeroShowValue.Items.AddRange(Split(set_c.MakeTP_ZeroShowTextList, ",", , CompareMethod.Binary))

        ' Set after the items are added, so saved text that is not in the list still shows.
        ZeroShowValue.Text = set_c.MakeTP_ZeroShowText

        set_c = Nothing

    End Sub

    ''' <summary>
    ''' Any way of closing the form, not only the confirm button, saves the current values.
    ''' </summary>
    Private Sub FMakeTemplate_Set_Closed(sender As Object, e As EventArgs) Handles MyBase.Closed
        Dim set_c As My.MySettings = Nothing

        set_c = My.Settings

        set_c.MakeTP_ZeroShowText = ZeroShowValue.Text
        set_c.MakeTP_SetTitle = SetTitle.Checked
        set_c.MakeTP_Color = ColorLable.BackColor
        set_c.MakeTP_AddSumFormula = AddSumFormula.Checked

        set_c.Save()

        set_c = Nothing

        ' Uses the same key as the Load call so the layout round-trips.
        Call Pelrevan.Tools.CToolUtils.SaveFrmSet("Word.生成模板设置窗体_设置", TableLayoutPanel2, Nothing)

    End Sub

    Private Sub ButtonX1_Click(sender As Object, e As EventArgs) Handles ButtonX1.Click
        '确定

        Me.Close()

    End Sub

    Private Sub ColorLable_Click(sender As Object, e As EventArgs) Handles ColorLable.Click

        ' Cancelling keeps the previous colour.
        If ColorDialog1.ShowDialog() <> System.Windows.Forms.DialogResult.OK Then
            Exit Sub
        End If

        ColorLable.BackColor = ColorDialog1.Color

    End Sub

    Private Sub ZeroShowValue_KeyDown(sender As Object, e As KeyEventArgs) Handles ZeroShowValue.KeyDown
        '添加选项

        If e.KeyCode <> Keys.Enter Then
            Exit Sub
        End If

        ' The typed text goes to CToolUtils with the form key and a comma separator.
        CToolUtils.AddandSaveComBoxStr(ZeroShowValue, "Word.生成模板设置窗体_设置", ZeroShowValue.Text, ",")

    End Sub

End Class
