Imports System.Threading.Tasks.Task
Partial Public Class ADXWordTaskPane_ZhangjieYinyong
    Inherits AddinExpress.WD.ADXWordTaskPane
    Private Async Function StartPaneTaskAsync() As Task(Of Boolean)

        ' Runs on the calling UI thread; exceptions rethrow here, skipping True.
        LoadCitations()
        Return True
    End Function


End Class
