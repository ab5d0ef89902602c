' Word task pane that sets its own visibility from an application setting just before it shows,
' and hides a resource-looked-up object once it has hidden.
Partial Class ADXWordTaskPane_TableDetailEqualsTotal
    Inherits AddinExpress.WD.ADXWordTaskPane

    ''' <summary>
    ''' Evaluated per instance after MyBase.New and before InitializeTableDetailLayout, so layout
    ''' code can already read it.
    ''' </summary>
    Private _cachedText As String = DirectCast(FormatText(GetResourceObject(59306), ConcatText(WordAddin.AppGlobals.ProcessedPath, GetResourceObject(59340))), String)
    Private _isReady As Boolean = True

    Public Sub New()
        MyBase.New()
        InitializeTableDetailLayout()
    End Sub

    Private Sub HandleBeforeTaskPaneShow(sender As Object, e As AddinExpress.WD.ADXBeforeTaskPaneShowEventArgs) Handles Me.ADXBeforeTaskPaneShow
        SetFormVisible(Me, GetTaskPaneTableDetailShown(GetAppSettings()))
    End Sub

    Private Sub HandleAfterTaskPaneHide(sender As Object, e As AddinExpress.WD.ADXAfterTaskPaneHideEventArgs) Handles Me.ADXAfterTaskPaneHide
        SetObjectVisibility(GetResourceObject(11682), False)
    End Sub
End Class
