' Fills a TreeView recursively from flat parent/child records, taken either from a DataTable or
' from a list of document-map entries. Both overloads pick the children of the given parent id,
' build a node for each, and recurse with that node's id before attaching it. The new node goes
' under the parent node, or at the tree root when the parent is Nothing. Recursion ends only at
' records with no children, so the parent links must form a tree.
Imports System.Data
Imports Norneto.Windows.Forms
Imports Pelrevan.Common

Public Class CBindTree

#Region "Public Method"

    Public Shared Sub BindTree(Tree As TreeView, dt As DataTable, parentnode As TreeNode, parentid As String, Optional SplitString As String = Nothing)
        Try
            ' The resource text is a filter format filled with parentid, which selects the rows
            ' that are children of this parent.
            Dim dr() As DataRow = dt.Select(String.Format($"{My.Resources.Characters_78438}", parentid))
            For Each row As DataRow In dr
                Dim node As New TreeNode
                With node
                    .Name = row($"{My.Resources.Characters_78470}").ToString()
                    ' When SplitString is given, every occurrence is removed from the shown text
                    ' only, and Tag keeps the unstripped value.
                    If SplitString Is Nothing Then
                        .Text = row($"{My.Resources.Characters_78478}").ToString()
                    Else
                        .Text = row($"{My.Resources.Characters_78478}").ToString().Replace(SplitString, "")
                    End If

                    .Tag = row($"{My.Resources.Characters_78478}").ToString()
                End With
                ' Children are added to the detached node before it joins the tree, so the whole
                ' subtree is built first.
                BindTree(Tree, dt, node, row($"{My.Resources.Characters_78470}"), SplitString)
                If parentnode Is Nothing Then
                    Tree.Nodes.Add(node)
                Else
                    parentnode.nodes.Add(node)
                End If
            Next
        Catch ex As Exception
            MessageBox.Show(ex.ToString(), My.Resources.Characters_12134, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
        End Try
    End Sub

    Public Shared Sub BindTree(Tree As TreeView, DocMapTreeList As List(Of CSystem_Table.CDocMapTree), parentnode As TreeNode, parentid As String)
        Try

            ' Invoke marshals the whole build onto the tree's UI thread, and nested calls made
            ' from that thread run directly.
            Tree.Invoke(
             Sub()
                 ' FindAll scans the full list once per node.
                 Dim DocMapTrees As List(Of CSystem_Table.CDocMapTree) = DocMapTreeList.FindAll(Function(x As CSystem_Table.CDocMapTree) x.ParentID = String.Format($"{My.Resources.Characters_56388}", parentid))
                 For Each row As CSystem_Table.CDocMapTree In DocMapTrees
                     Dim node As New TreeNode
                     With node
                         .Name = row.NodeID
                         .Text = $"{row.Listnum}{row.RngText}"
                         .Tag = row.RngText
                     End With
                     BindTree(Tree, DocMapTreeList, node, row.NodeID)
                     If parentnode Is Nothing Then
                         Tree.Nodes.Add(node)
                     Else
                         parentnode.Nodes.Add(node)
                     End If
                 Next
             End Sub)

        Catch ex As Exception
            MessageBox.Show(ex.ToString(), My.Resources.Characters_12134, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
        End Try

    End Sub

#End Region

End Class
