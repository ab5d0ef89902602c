' Searches on a button click, running a check chosen by the selected tab's caption before the
' search runs on a background thread.
Partial Public Class ADXWordTaskPane_Favorites
    Inherits AddinExpress.WD.ADXWordTaskPane

    Private Async Sub HandleFavoritesLoad(sender As Object, e As EventArgs) Handles ButtonItem2.Click
        '获取变量
        Dim IsSilent As Boolean
        ' An empty text box yields Nothing instead of an empty string.
        Dim 搜索字符 As String = If(Len(TextBoxX1.Text) = 0, Nothing, TextBoxX1.Text)
        Dim 项 As String = TabControl1.SelectedTab.Text
        Select Case 项
            Case ""
                IsSilent = PageExists(搜索字符)
            Case ""
                IsSilent = Await CheckFavoriteAsync(搜索字符)
        End Select
        ' Task.Run keeps the search off the UI thread.
        Await Task.Run(Sub() Me.搜索常用(搜索字符))
    End Sub

End Class
