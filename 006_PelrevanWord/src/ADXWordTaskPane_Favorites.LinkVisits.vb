' Handles events for the Favorites task pane. Opening a link from the tree or the report grid
' starts it with Process.Start and counts the visit in the "Collection" database, matched by the
' link's display text. Choosing the Favorites tab or activating the pane refreshes what is shown.
' Showing or hiding the pane keeps the search state in step with the ribbon, and Enter in the
' search box reruns the favorites load.
Imports AddinExpress.WD
Imports Pelrevan.Common
Imports Pelrevan.Tools
Imports SqlSugar
Imports Reporting

Partial Public Class ADXWordTaskPane_Favorites
  Inherits ADXWordTaskPane

  '收藏夹
  Private Sub WebCollectionAdvTree_NodeMouseDoubleClick(sender As Object, e As DevComponents.AdvTree.TreeNodeMouseEventArgs) Handles WebCollectionAdvTree.NodeMouseDoubleClick
    ' Only leaf nodes with a Tag are links. A node with children or without a Tag is a folder, so
    ' double-clicking it opens nothing and records nothing.
    If Not e.Node.HasChildNodes AndAlso e.Node.Tag IsNot Nothing Then
      Process.Start(e.Node.Tag)
      Dim nodeText As String = e.Node.Text
      Dim db As SqlSugarProvider = WordAddin.AppGlobals.SqlClient.GetConnection("Collection")
      ' A first visit inserts a row with Count 1 and the node's Name as WebId. Later visits
      ' increment Count on every row whose WebText equals the node text.
      If db.Queryable(Of CWebCollectionCommon)().Where(Function(x) x.WebText.Equals(nodeText)).First() Is Nothing Then
        db.Insertable(New CWebCollectionCommon With {.WebText = nodeText, .href = CStr(e.Node.Tag), .Count = 1, .WebId = e.Node.Name}).ExecuteCommand()
      Else
        db.Updateable(Of CWebCollectionCommon)().Where(Function(x) x.WebText.Equals(nodeText)).SetColumns(Function(x) x.Count = x.Count + 1).ExecuteCommand()
      End If
      db.Dispose()
      db = Nothing
    End If
  End Sub

  Private Sub OnTabStripTabChanged(sender As Object, e As DevComponents.DotNetBar.TabStripTabChangedEventArgs) Handles TabControl1.SelectedTabChanged
    ' Only a tab whose text is exactly "Favorites" triggers PageExists.
    Dim bb As Boolean = e.NewTab.Text = "Favorites"
    If bb Then
      PageExists(Nothing)
    End If
  End Sub

  Private Sub OnReportCellChanged(ByVal sender As Object, ByVal e As CellEventArgs) Handles Commonreport.CellDoubleClick
    ' This opens the value in column 1 of the clicked row, then increments Count where WebText
    ' equals the clicked cell's value. Nothing is inserted here, so a value with no matching row
    ' changes no count.
    Process.Start(Commonreport.Cells(e.Cell.RowIndex, 1).Value)
    WordAddin.AppGlobals.SqlClient.GetConnection("Collection").Updateable(Of CWebCollectionCommon)().Where(Function(x) x.WebText.Equals(e.Cell.Value)).SetColumns(Function(x) x.Count = x.Count + 1).ExecuteCommand()
  End Sub

  Private Sub OnPaneLoad(sender As Object, e As EventArgs) Handles Me.Activated
    ' A grid with no data source is left untouched.
    If Commonreport.DataSource IsNot Nothing Then
      Commonreport.ClearSelection()
      Commonreport.Refresh()
    End If
  End Sub

  Private Sub OnAfterTaskPaneHide(ByVal sender As System.Object, ByVal e As AddinExpress.WD.ADXAfterTaskPaneHideEventArgs) Handles Me.ADXAfterTaskPaneHide
    ' Hiding the pane turns off search and unchecks the ribbon's bar button.
    Globals.Select("UseSearch", False)
    CurrentRibbon.Bar1.Checked = False
  End Sub

  Private Sub OnBeforeTaskPaneShow(ByVal sender As System.Object, ByVal e As AddinExpress.WD.ADXBeforeTaskPaneShowEventArgs) Handles Me.ADXBeforeTaskPaneShow
    SetControlClickSearch(Me, CurrentRibbon.SearchChecked)
  End Sub

  Private Sub OnSearchKeyDown(sender As Object, e As KeyEventArgs) Handles TextBoxX1.KeyDown
    Dim tk As Boolean = e.KeyCode = Keys.Enter
    If Not tk Then Return
    HandleFavoritesLoad(Nothing, Nothing)
  End Sub
End Class
