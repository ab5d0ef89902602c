' Runs the current document's title-style lookup on a thread-pool thread, keeping the form's UI
' thread free.
Imports DevComponents.DotNetBar
Imports Pelrevan.Common
Partial  Public Class FFormat_ParFormatApply
    Inherits Office2007Form

    ''' <summary>
    ''' 获取当前文档的标题应用样式
    ''' </summary>
    Private Async Sub ApplyParagraphFormat(ByVal blWaiting As Boolean)
        ' Being an Async Sub, callers return immediately and cannot await the lookup's completion.
        Await Task.Run(Sub()
                           GetCurrentTitleApplyStyles(blWaiting)
                       End Sub)
    End Sub

End Class
