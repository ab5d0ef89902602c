' Task pane code that runs LoadReportAsync for the given names and timestamps on a worker task,
' shows a progress notice, then awaits the work and reports any failure as a notification.
Imports AddinExpress.MSO
Imports Pelrevan.Common
Imports DynamicExpresso
Imports DynamicExpresso.Parameter
Partial Public Class ADXWordTaskPane_PelrevanPublicData
    Inherits AddinExpress.WD.ADXWordTaskPane


#Region "文本标识"
    ''' <summary>
    ''' 启动一个异步任务建立文档域
    ''' </summary> 
    Private Async Sub PublishPages(names As List(Of String), codes As List(Of DateTime))
        Dim t As Task(Of Task) = Task.Factory.StartNew(Async Function()
                                                  Await LoadReportAsync(names, codes)
                                              End Function)
        ' Wait returns once the outer task hands back LoadReportAsync's inner task, which may
        ' still be running.
        t.Wait()
        If t.IsCompleted Then
            CToolUtils.NotisFyShow(Nothing, "正在生成文本标识……", ToolTipIcon.Info, 200)
        End If
        Try
            ' Awaiting the inner task brings LoadReportAsync failures into this Try.
            Await t.Result
        Catch ex As Exception
            CToolUtils.NotisFyShow(Nothing, ex.Message, ToolTipIcon.Error, 200)
        End Try
    End Sub


#End Region

End Class
