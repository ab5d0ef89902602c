' Fills the favorites tree of a Word task pane with saved web collection rows read through a
' SqlSugar connection. LoadFavorites runs the query on a background thread, then hands the list to
' the UI thread through Invoke, where the tree is cleared and rebuilt. Without search text the
' rows form a hierarchy, linked from each row's ParentID to another row's nodeid. With search text
' they are shown flat. Each node's Name holds the row's nodeid, and its Tag, where set, holds the
' href.
Imports AddinExpress.WD
Imports Pelrevan.Common
Imports DevComponents.AdvTree
Imports Pelrevan.Tools
Imports System.Threading
Imports HtmlAgilityPack
Imports System.Runtime.InteropServices.ComTypes
Imports Drarelin.Report.Core.Inits
Imports Pelrevan.Update
Imports Drarelin.Report.CSharp
Imports SqlSugar
Imports Drarelin.Report
Imports Drarelin.Library
Imports Pelrevan.Common.Filters
Imports Pelrevan.Common.Models
Imports WordAddin

Partial Public Class ADXWordTaskPane_Favorites
    Inherits AddinExpress.WD.ADXWordTaskPane

    ''' <summary>
    ''' 加载
    ''' </summary>
    Sub LoadFavorites(Optional SearchText As String = Nothing)
        Dim IsActive As Boolean
        ' The query runs off the UI thread so the pane stays responsive. All tree work is posted
        ' back through Me.Invoke because a WinForms control may only be touched on the thread that
        ' created it.
        Dim T As New Threading.Thread(Sub()
                                          Dim Favorites As List(Of CWebCollectionAll)
                                          If SearchText Is Nothing Then
                                              ' With no search text every row is loaded, including
                                              ' folder-like rows that have no href.
                                              Favorites = SqlClient.GetConnection("CONNECTION_CONFIG_ID").Queryable(Of CWebCollectionAll)().
                                              ToList
                                          Else
                                              ' A search keeps only rows whose innText contains
                                              ' the text and whose href is neither null nor empty,
                                              ' so the result holds links only. An empty string is
                                              ' not Nothing and takes this branch.
                                              Favorites = SqlClient.GetConnection("CONNECTION_CONFIG_ID").Queryable(Of CWebCollectionAll)().
                                              Where(Function(x) x.innText.Contains(SearchText) AndAlso Not SqlFunc.IsNullOrEmpty(x.href)).
                                              ToList
                                          End If
                                          ' When nothing matches, the thread ends without touching
                                          ' the tree, so the nodes from the previous load stay on
                                          ' screen.
                                          If Favorites.Count = 0 Then
                                              IsActive = False
                                              Return
                                          Else
                                              Me.Invoke(New RefreshCallback(Sub()
                                                                                Try
                                                                                    With Me.WebCollectionAdvTree
                                                                                        ' Clearing first means each call rebuilds the whole
                                                                                        ' tree rather than adding to it.
                                                                                        .Nodes.Clear()
                                                                                        If SearchText Is Nothing Then
                                                                                            ' A copy is taken so the rows still waiting for
                                                                                            ' their parent can be replaced pass by pass without
                                                                                            ' changing Favorites.
                                                                                            Dim Pending As New List(Of CWebCollectionAll)(Favorites)
                                                                                            Do
                                                                                            Dim Deferred As New List(Of CWebCollectionAll)
                                                                                            For Each item In Pending
                                                                                                ' A row with a Nothing or zero-length ParentID
                                                                                                ' becomes a top-level node, and such nodes get no
                                                                                                ' Tag, unlike children.
                                                                                                If CType(item, CWebCollectionAll).ParentID Is Nothing OrElse Len(CType(item, CWebCollectionAll).ParentID) = 0 Then

                                                                                                    Dim _main As New DevComponents.AdvTree.Node
                                                                                                    ' Name is set to nodeid so that FindNodeByName can
                                                                                                    ' later find this node when a child names it as its
                                                                                                    ' parent.
                                                                                                    _main.Name = CType(item, CWebCollectionAll).nodeid
                                                                                                    _main.Text = CType(item, CWebCollectionAll).innText
                                                                                                    WebCollectionAdvTree.Nodes.Add(_main)
                                                                                                Else
                                                                                                    ' The parent is looked up by name among the nodes
                                                                                                    ' added so far. A child whose parent is not added
                                                                                                    ' yet is deferred to a later pass.
                                                                                                    Dim _mainnode = WebCollectionAdvTree.FindNodeByName(CType(item, CWebCollectionAll).ParentID)
                                                                                                    If _mainnode Is Nothing Then
                                                                                                        Deferred.Add(item)
                                                                                                        Continue For
                                                                                                    End If
                                                                                                    Dim _main As New DevComponents.AdvTree.Node
                                                                                                    _main.Name = CType(item, CWebCollectionAll).nodeid
                                                                                                    _main.Text = CType(item, CWebCollectionAll).innText
                                                                                                    ' The href is kept in Tag so code handling a node
                                                                                                    ' can reach the link without going back to the
                                                                                                    ' database.
                                                                                                    _main.Tag = CType(item, CWebCollectionAll).href
                                                                                                    _mainnode.Nodes.Add(_main)
                                                                                                End If

                                                                                            Next
                                                                                            ' Each pass places every row whose parent is already
                                                                                            ' in the tree. Example: with rows in the order C
                                                                                            ' (parent B), B (parent A), A (root), pass one adds
                                                                                            ' A and defers two of three. Pass two adds B, and
                                                                                            ' pass three adds C, which empties Pending. If a
                                                                                            ' pass defers every row, as when a ParentID names no
                                                                                            ' loaded row, the loop stops here and those rows are
                                                                                            ' left out instead of looping forever.
                                                                                            If Deferred.Count = Pending.Count Then Exit Do
                                                                                            Pending = Deferred
                                                                                            Loop Until Pending.Count = 0
                                                                                        Else
                                                                                            ' Search results ignore ParentID, so a match is
                                                                                            ' shown even when its parent did not match.
                                                                                            For Each item In Favorites
                                                                                                Dim _main As New DevComponents.AdvTree.Node
                                                                                                _main.Name = CType(item, CWebCollectionAll).nodeid
                                                                                                _main.Text = CType(item, CWebCollectionAll).innText
                                                                                                _main.Tag = CType(item, CWebCollectionAll).href
                                                                                                WebCollectionAdvTree.Nodes.Add(_main)
                                                                                            Next
                                                                                        End If
                                                                                        ' Expanding everything makes nested entries visible
                                                                                        ' without the user having to click them open.
                                                                                        .ExpandAll()
                                                                                    End With
                                                                                Catch ex As Exception
                                                                                    ' Any error while building the tree is shown in a
                                                                                    ' message box, whose title comes from getval,
                                                                                    ' instead of escaping the UI callback.
                                                                                    MsgBox(ex.ToString, vbInformation, getval(12134))
                                                                                End Try
                                                                            End Sub))
                                          End If
                                      End Sub)
        ' As a background thread it does not keep the process alive if Word closes while the query
        ' is still running.
        T.IsBackground = True
        T.Start()

    End Sub


End Class
