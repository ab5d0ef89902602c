' Lists in a tree view either the active document's linked tables or its document variables,
' loaded asynchronously when the form loads and whenever SearchDanzhi is toggled. The handler sets
' _isLoaded to pick the mode, refreshes only that mode's list on FTableAndSingleValue, then calls
' UpdateTreeView. UpdateTreeView reads both lists back from there and uses _isLoaded to choose
' which one to show, so the flag must match the list just fetched.
Imports Pelrevan.Common

Partial Class FTableAndSingleValue_TableNav
    Inherits DevComponents.DotNetBar.Office2007Form

    ''' <summary>
    ''' On load and on the SearchTable / SearchDanzhi choice: reads the active document's linked
    ''' tables (titles from their captions) or its DocVariable fields, and lists them in the tree.
    ''' SearchDanzhi changes with every choice of the two, and not while the designer checks SearchTable.
    ''' </summary>
    Private Async Sub OnSearchChoice(ByVal a As Object, ByVal b As System.EventArgs) Handles MyBase.Load, SearchDanzhi.CheckedChanged
        ' True means table mode; this flag is set before the await so that UpdateTreeView later
        ' shows the same kind of list.
        Me._isLoaded = Not SearchDanzhi.Checked
        If Me._isLoaded Then
            ' Only the table list is refreshed here; the variable list keeps whatever it last
            ' held.
            FTableAndSingleValue.WordTableTitleInfos = (Await CBackOpenWordObjects.BackTablesInfo(False)).Item1
        Else
            FTableAndSingleValue.Variables = (Await CDocVariableUtils_COM.GetDocVariablesWithValue(True)).Item1
        End If
        ' In WinForms this runs after the await resumes on the UI thread, so the tree can be
        ' touched directly.
        UpdateTreeView()
    End Sub

    Private Sub UpdateTreeView()
        Dim xWordTableTitleInfos As List(Of CWordTableTitleInfo)
        Dim xVariables As List(Of CDocVariable)
        xWordTableTitleInfos = FTableAndSingleValue.WordTableTitleInfos
        xVariables = FTableAndSingleValue.Variables
        Try
            ' Starts at 0 and is raised before each use, so nodes are numbered 1, 2, 3; the third
            ' item's text is formatted with 3.
            Dim index As Integer
            With Me.TreeView1
                .BeginUpdate()
                ' Clears the tree so nodes from the other mode do not stay mixed in.
                .Nodes.Clear()
                If Me._isLoaded = True Then
                    For Each item As CWordTableTitleInfo In xWordTableTitleInfos
                        index += 1
                        With .Nodes
                            Dim vNode As TreeNode
                            vNode = New TreeNode
                            vNode.Text = String.Format(My.Resources.FTableAndSingleValue_TableNav, index)
                            ' Keeps the source item on the node, so it can be recovered from a
                            ' selected node.
                            vNode.Tag = item
                            ' Tables use image 2 and variables use image 1 from the tree's image
                            ' list, which tells the two modes apart.
                            vNode.SelectedImageIndex = 2
                            vNode.ImageIndex = 2
                            .Add(vNode)
                        End With
                    Next
                Else
                    For Each item As CDocVariable In xVariables
                        index += 1
                        With .Nodes
                            Dim vNode As TreeNode
                            vNode = New TreeNode
                            vNode.Text = String.Format(My.Resources.FTableAndSingleValue_TableNav1, index)
                            vNode.Tag = item
                            vNode.SelectedImageIndex = 1
                            vNode.ImageIndex = 1
                            .Add(vNode)
                        End With
                    Next
                End If
                .EndUpdate()
            End With
        Catch ex As Exception

        End Try

    End Sub

End Class
