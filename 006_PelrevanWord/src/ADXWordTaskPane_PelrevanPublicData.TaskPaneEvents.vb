' Event handlers for the Word task pane that keep report rows, an expandable panel, form
' visibility and a tree selection in step with user actions. The show and hide events are bound by
' Handles clauses, while the other handlers decide what to do from the sender.
Imports System.Text.RegularExpressions
Imports Pelrevan.Common

Partial Public Class ADXWordTaskPane_PelrevanPublicData
    Inherits AddinExpress.WD.ADXWordTaskPane

    Private Sub LoadAccountReportRows(sender As Object, e As EventArgs)
        Dim c As Object = CallByName(sender, "", CallType.Get)
        If c = "TabControlPanel2" Then
            CToolUtils.AddRows(AccountSearchReport, 25, -1, Nothing)
        ElseIf c = "" Then
            DeleteReportRows(AccountSearchReport)
        End If
    End Sub

    Private Sub UpdateExpandablePanelVisibility(sender As Object, e As EventArgs)
        Dim c As Boolean
        ' Or evaluates both comparisons, and only the two search radio buttons drive the panel
        ' from their own state.
        c = sender.Equals(SearchReportRadio) Or sender.Equals(SearchAccountRadio)
        If c Then
            ' CBool converts the Get result, so it must be a value that converts to Boolean.
            SetPanelExpanded(ExpandablePanel1, CBool(CallByName(sender, "", CallType.Get)))
        Else
            SetPanelExpanded(ExpandablePanel1, False)
        End If
    End Sub

    Private Sub HandleBeforeTaskPaneShow(sender As Object, e As AddinExpress.WD.ADXBeforeTaskPaneShowEventArgs) Handles Me.ADXBeforeTaskPaneShow
        ' Visibility is worked out again on every show from the current app settings.
        SetFormVisible(Me, IsTaskPaneShown(GetAppSettings()))
    End Sub

    Private Sub HandleAfterTaskPaneHide(sender As Object, e As AddinExpress.WD.ADXAfterTaskPaneHideEventArgs) Handles Me.ADXAfterTaskPaneHide
        SetReportVisible("ExpandableSplitter1", False)
    End Sub

    Private Sub HandleTaskPaneClosing(sender As Object, e As System.ComponentModel.CancelEventArgs)
        ' OrElse skips reading Text when no node is selected; closing is cancelled unless the
        ' selected node's text matches _codeRegex.
        e.Cancel = SECFenLeiTree.SelectedNode Is Nothing OrElse Not _codeRegex.IsMatch(SECFenLeiTree.SelectedNode.Text)
    End Sub

    Private Sub ResetTreeNodes()
        CheckNodesRecursively(SECFenLeiTree.Nodes)
    End Sub

End Class
