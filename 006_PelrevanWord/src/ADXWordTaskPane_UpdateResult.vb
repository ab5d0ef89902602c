' Word task pane that shows results in a tree and lets the user jump from a result to its location
' in Excel. Its hide and show events save and restore the pane's visibility setting, and any mouse
' click selects the clicked node so the context menu acts on it.
Imports System.ComponentModel

Public Class ADXWordTaskPane_UpdateResult
    Public Sub New()
        MyBase.New()
        InitializeComponent()
        ' This handler keeps SelectedNode in step with the right-clicked node before the context
        ' menu opens.
        AddHandler TreeView1.NodeMouseClick, AddressOf TreeView1_NodeMouseClick
    End Sub

    Private Sub ADXWordTaskPane_UpdateResult_ADXAfterTaskPaneHide(ByVal sender As System.Object, ByVal e As AddinExpress.WD.ADXAfterTaskPaneHideEventArgs) Handles Me.ADXAfterTaskPaneHide
        ReportOptions.TaskPaneHelper.StoreTaskPaneVisibility("TaskPane_UpdateResult", False)
    End Sub

    Private Sub ADXWordTaskPane_UpdateResult_ADXBeforeTaskPaneShow(ByVal sender As System.Object, ByVal e As AddinExpress.WD.ADXBeforeTaskPaneShowEventArgs) Handles Me.ADXBeforeTaskPaneShow
        Visible = My.Settings.TaskPane_UpdateResult
    End Sub

    Private Sub Excel区域ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles Excel区域ToolStripMenuItem.Click
        ' Node text must hold at least three ';'-separated fields, e.g. "x;y;z" gives info(0)="x",
        ' info(1)="y", info(2)="z"; fewer fields make the indexing fail.
        Dim info As String() = Split(TreeView1.SelectedNode.Text, ";")
        WordAddin.AppGlobals.WordApp.StatusBar = String.Format("正在定位：{0}", info(0))
        Call CToolUtils.FindTableInExcelPostion(info(0), info(1), info(2))  '传入点击的位置，传入套表的名字  '当套表中有些表不存在的时候，会出现异常，找不到对象
        WordAddin.AppGlobals.WordApp.StatusBar = ""
    End Sub

    Private Sub ContextMenuStrip1_Opening(sender As Object, e As CancelEventArgs) Handles ContextMenuStrip1.Opening
        'GetSelectNode
        Dim NodeTextList As String() = New String() {"文本内容", "插入表格"}
        With TreeView1
            ' The menu opens only for a selected child node whose parent's text is one of the two
            ' listed; IndexOf returns -1 when that text is absent.
            If .SelectedNode Is Nothing OrElse .SelectedNode.Parent Is Nothing OrElse Array.IndexOf(NodeTextList, .SelectedNode.Parent.Text) <= -1 Then
                e.Cancel = True
            Else
                e.Cancel = False
            End If
        End With
    End Sub

    ''' <summary>A click of either button selects the node, so the context menu acts on it.</summary>
    Private Sub TreeView1_NodeMouseClick(sender As Object, e As TreeNodeMouseClickEventArgs)
        TreeView1.SelectedNode = e.Node
    End Sub
End Class
