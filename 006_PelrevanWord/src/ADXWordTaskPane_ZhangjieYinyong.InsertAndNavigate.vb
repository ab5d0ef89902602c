' Task pane that inserts a reference to a chosen list item at the cursor and builds a navigable
' tree of the active document's structure. Inserting marks the cursor with a temporary bookmark,
' makes sure the target range carries a named bookmark, and reselects the mark. It then calls
' InvokeWordAction inside one custom undo record and deletes the mark. The tree path builds a
' document map, binds it to the tree and expands the top level. Jumping from a tree node first
' bookmarks the current selection so the back button can return there.
Imports System.Windows.Forms
Imports Microsoft.Office.Interop.Word
Imports Pelrevan.Word.CSystem_Table

Partial Public Class ADXWordTaskPane_ZhangjieYinyong
    Inherits AddinExpress.WD.ADXWordTaskPane

    ''' <summary>
    ''' Index of the previously selected list item, or -1 when there is none, so the selection
    ''' handler can uncheck it before recording the new one.
    ''' </summary>
    Private _currentIndex As Integer = -1

    Public Sub New()

        Me.InitializeComponent()

    End Sub

    ''' <summary>
    ''' Visibility is recomputed from the settings each time before the pane shows.
    ''' </summary>
    Private Sub OnBeforeTaskPaneShow(ByVal sender As Object, ByVal e As AddinExpress.WD.ADXBeforeTaskPaneShowEventArgs) Handles Me.BeforeTaskPaneShow

        Me.Visible = GetTaskPaneShown(GetSettings())
    End Sub

    Private Sub OnAfterTaskPaneHide(ByVal sender As Object, ByVal e As AddinExpress.WD.ADXAfterTaskPaneHideEventArgs) Handles Me.AfterTaskPaneHide
        SetPaneVisible("", False)
    End Sub

    Private Sub OnPaneEmpty(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load

    End Sub

    ''' <summary>
    ''' Unchecks the item at the old index, then stores the new selected index; any exception is
    ''' shown in a message box rather than propagated.
    ''' </summary>
    Private Sub ClearBookmark(ByVal sender As Object, ByVal e As EventArgs) Handles CurrentChapterList.SelectedIndexChanged
        Try
            If _currentIndex > -1 Then
                SetListItemChecked(GetCurrentZhangjieList(Me), _currentIndex, False)
            End If

            _currentIndex = GetSelectedIndex(GetCurrentZhangjieList(Me))
        Catch ex As Exception
            MessageBox.Show(ex.ToString(), "", MessageBoxButtons.OK, MessageBoxIcon.Hand)
        Finally

        End Try
    End Sub

    Private Sub InsertBookmark(ByVal sender As Object, ByVal e As EventArgs) Handles InsertChapterButton.Click
        Try

            ' Fixed name for the temporary bookmark that marks the insertion point; it is deleted
            ' after each insert, so the name can be reused.
            Const bookmark As String = "zhangjieyinyong"
            If GetSelectedIndex(GetCurrentZhangjieList(Me)) > -1 Then
                Dim app As Microsoft.Office.Interop.Word.Application = WordAddin.AppGlobals.WordApplication
                ' Groups the added bookmarks and the inserted content so they can be undone
                ' together.
                app.UndoRecord.StartCustomRecord("")
                Dim name As String
                Dim ff As Byte
                Dim b As Bookmark

                b = app.Selection.Bookmarks.Add(bookmark)
                Dim isInsertSingle As Boolean = GetYinyongStyle(GetSettings())
                name = CStr(GetItemAt(_bookmarkRange.Item1, _bookmarkRange.Item2))
                ' Adds the name only when absent, so repeated inserts reuse one bookmark on the
                ' target range.
                If Not app.ActiveDocument.Bookmarks.Exists(name) Then
                    _bookmarkRange.Item1.Bookmarks.Add(name)
                End If
                ' With 5 items and index 1 selected, single mode gives 2 (the one-based position),
                ' otherwise 5-1-1=3 (items after the selection). A value above 255 makes CByte
                ' throw, which the catch block reports.
                If isInsertSingle Then
                    ff = CByte(GetSelectedIndex(GetCurrentZhangjieList(Me)) + 1)
                Else
                    ff = CByte(GetItemCount(GetListItems(GetCurrentZhangjieList(Me))) - GetSelectedIndex(GetCurrentZhangjieList(Me)) - 1)
                End If

                ' Adding the bookmark on the other range may have moved focus, so the caret is
                ' restored to the mark first.
                b.Select()
                InvokeWordAction(app.Selection.Range, name, ff, isInsertSingle, GetSelectedItem(GetCurrentZhangjieList(Me)).ToString())

                If Not b Is Nothing Then b.Delete()
                app.UndoRecord.EndCustomRecord()
                app = Nothing
            Else
                MessageBox.Show("", "", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.ToString(), "", MessageBoxButtons.OK, MessageBoxIcon.Hand)
        Finally

        End Try
    End Sub

    Private Sub LoadDocMapTree(ByVal sender As Object, ByVal e As EventArgs) Handles LoadAllTitleButton.Click
        Dim docmaptree As List(Of CDocMapTree)

        ' Clears the old tree and rebuilds it from the active document. The goto and back buttons
        ' are shown only if the tree ends up with nodes.
        GetAdvTree(Me).Nodes.Clear()
        GetTipLabel(Me).Text = ""
        docmaptree = TableTitles.TableTitleBuilder.BuildDocMap(WordAddin.AppGlobals.WordApplication.ActiveDocument, True)
        GetTipLabel(Me).Text = ""
        CBindTree.BindTree(CType(GetAdvTree(Me), Norneto.Windows.Forms.TreeView), docmaptree, Nothing, "")
        Me.ProcessTreeNodes()
        GetTipLabel(Me).Text = ""
        GetGotoButton(Me).Visible = (GetAdvTree(Me).Nodes.Count > 0)
        GetBackSelectionButton(Me).Visible = (GetAdvTree(Me).Nodes.Count > 0)
    End Sub

    ''' <summary>
    ''' Collapses every node, whatever the handler's name suggests.
    ''' </summary>
    Private Sub ExpandTreeNodes(ByVal sender As Object, ByVal e As EventArgs) Handles CollapseTreeButton.Click
        GetAdvTree(Me).CollapseAll()
    End Sub

    ''' <summary>
    ''' Collapses all, then expands only the root nodes, leaving one level of children visible.
    ''' </summary>
    Private Sub ProcessTreeNodes()
        Dim tree As Norneto.Windows.Forms.TreeView

        tree = CType(GetAdvTree(Me), Norneto.Windows.Forms.TreeView)
        tree.CollapseAll()
        For Each node As TreeNode In tree.Nodes
            node.Expand()
        Next
        tree = Nothing
    End Sub

    Private Sub GoToSelectedNode(ByVal sender As Object, ByVal e As EventArgs) Handles GotoButton.Click
        Dim hasNode As Boolean
        Dim seList As Selection
        Dim exists As Boolean

        hasNode = GetAdvTree(Me).SelectedNode IsNot Nothing
        If hasNode Then
            seList = CType(WordAddin.AppGlobals.WordApplication.Selection, Selection)
            ' Saves the current selection as a bookmark before jumping, so the back button can
            ' return to it.
            seList.Bookmarks.Add("", seList.Range)
            seList.GoTo(What:=WdGoToItem.wdGoToBookmark, Name:="" & Split(GetAdvTree(Me).SelectedNode.Name, "")(1))
            ' Moves the caret one character left of the position reached by the jump.
            seList.MoveLeft(Unit:=WdUnits.wdCharacter, Count:=1)
            seList = Nothing

            exists = WordAddin.AppGlobals.WordApplication.ActiveDocument.Bookmarks.Exists("")
            ' The back button is enabled only once the saved bookmark actually exists.
            If exists Then
                GetBackSelectionButton(Me).Enabled = True
            End If
        End If
    End Sub

    Private Sub OnPaneMessage(ByVal sender As Object, ByVal e As EventArgs) Handles BackSelectionButton.Click
        WordFieldProcessing.WordFieldHelpers.GoToBookmark("")
    End Sub

End Class
