Imports System.Threading.Tasks.Task
Partial Public Class ADXWordTaskPane_ZhangjieYinyong
    Inherits AddinExpress.WD.ADXWordTaskPane
    Private Async Function StartPaneTaskAsync() As Task(Of Boolean)

        ' Runs off the UI thread; exceptions rethrow here, skipping True.
        Await Task.Run(AddressOf LoadCitations)
        Return True
    End Function


End Class
