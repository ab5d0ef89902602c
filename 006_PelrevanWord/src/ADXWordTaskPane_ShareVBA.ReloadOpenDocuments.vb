' Runs LoadOpenDocuments on a thread-pool thread, leaving the calling thread unblocked.
Partial Public Class ADXWordTaskPane_ShareVBA
    Inherits AddinExpress.WD.ADXWordTaskPane

    Private Async Sub ReloadPaneAsync()
        Await Task.Run(AddressOf LoadOpenDocuments)
    End Sub

End Class
