' Word task pane that loads a report from the favorites connection and shows each web-collection
' tree node's tag as its tooltip. On load it fills the report unfiltered, then awaits a favorites
' check.
Imports System.Windows.Forms
Imports DevComponents.DotNetBar
Imports DevComponents.AdvTree
Imports Pelrevan.Common
Imports Pelrevan.Word.Class
Imports AddinExpress.WD
Partial Public Class ADXWordTaskPane_Favorites
    Inherits AddinExpress.WD.ADXWordTaskPane

    Sub New()

        ' 此调用是设计器所必需的。
        InitializeComponent()
        ' The code names the controls InitializeComponent creates under their other names.
        TextBoxX1 = SearchBox : TabControl1 = PaneTabs : WebCollectionAdvTree = WebCollectionTree : ButtonItem2 = FavoritesButton : RefreshWeb = RefreshWebButton

        ' 在 InitializeComponent() 调用之后添加任何初始化。

    End Sub

    ''' <summary>
    ''' An unhandled exception in an Async Sub escapes the event handler, so this Try shows the
    ''' check's errors in a message box instead.
    ''' </summary>
    Private Async Sub OnTaskPaneLoad(sender As Object, e As EventArgs) Handles Me.Load
        Commonreport.LoadReport(DealFavorites.GetConnection(), "", "")
        Try
            Await CheckFavoriteAsync(Nothing)
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Reloads the report and reports whether it has rows; a non-null argument only turns on
    ''' filtering, which uses the search box text, not the argument.
    ''' </summary>
    Private Function PageExists(text As String) As Boolean
        If text Is Nothing Then
            Commonreport.LoadReport(DealFavorites.GetConnection(), "", "")
        Else
            Commonreport.LoadReport(DealFavorites.GetConnection(), "" & TextBoxX1.Text, "")
        End If
        Return Commonreport.RowCount > 0
    End Function

    ''' <summary>
    ''' Clicks that hit no node give Nothing, so they are skipped.
    ''' </summary>
    Private Sub OnWebNodeClick(sender As Object, e As DevComponents.AdvTree.TreeNodeMouseEventArgs) Handles WebCollectionAdvTree.NodeClick, WebCollectionAdvTree.NodeDoubleClick
        If Not IsNothing(e.Node) Then
            e.Node.Tooltip = CStr(e.Node.Tag)
        End If
    End Sub
End Class
