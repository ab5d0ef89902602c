' Lists paths of open files matching an extension filter in a ListBoxAdv, fetching them on a
' worker thread and then, after the await, optionally moving a given open path to the top before
' rebuilding the items.
Imports DevComponents.DotNetBar
Imports System.Threading
Imports Pelrevan.Common
Imports Microsoft.Office.Interop.Word
Imports HtmlAgilityPack

Partial Public Class CToolUtils
    ''' <summary>
    ''' 刷新打开的文件列表
    ''' </summary>
    Public Shared Async Sub ListHaveOpenFiles(ListBoxAdv As ListBoxAdv, FileExtensionContainStr As String, Optional FirstFilePath As String = Nothing)
        ' 异步调用耗时方法获取运行中名称
        Dim listOpened As List(Of String) = Nothing
        ' listOpened is written inside the task and read only after Await finishes.
        Await Threading.Tasks.Task.Run(Sub()
                                           listOpened = Tools.CopenFilesList.GetRunningInstances(FileExtensionContainStr) ' 获取打开的文件列表
                                       End Sub)
        ' 回到ui线程，更新列表
        If (FirstFilePath IsNot Nothing) AndAlso (listOpened.Count > 0) AndAlso Common.CToolUtils.isOpened(FirstFilePath) Then
            ' Remove drops one match, so the later Insert leaves no duplicate.
            listOpened.Remove(FirstFilePath)
            listOpened.Insert(0, FirstFilePath) '排序（将已打开的文件名显示在最前面）
        End If
        ListBoxAdv.Items.Clear() '清空所有项目
        For Each strTemp As String In listOpened
            Dim item As New Global.DevComponents.DotNetBar.ListBoxItem()
            item.Text = strTemp
            ListBoxAdv.Items.Add(item)
        Next
    End Sub
End Class
