Imports AddinExpress.WD
Imports Pelrevan.Common
Imports Pelrevan.Tools

Partial Public Class ADXWordTaskPane_ZhangjieYinyong
    Inherits ADXWordTaskPane

    Private Sub OnRefreshClicked(sender As Object, e As EventArgs) Handles RefreshListButton.Click
        ' RefreshPanel runs on the UI thread, which owns the report control and the Word selection.
        RefreshPanel()
    End Sub

    Private Async Sub currTask_ZhangjieYinyong_ToDocument(sender As Object, e As EventArgs)
        SecondTipLabel.Text = "引用检查完毕"
        ' The message stays shown while the task runs; code after Await resumes on the UI thread.
        Await StartPaneTaskAsync()
        SecondTipLabel.Text = ""
        AfterUpdateTextBox.Visible = False
    End Sub

End Class
