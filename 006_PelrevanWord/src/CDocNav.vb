' Keeps a two-level TreeView of open Word documents, with directory nodes at the top and file
' nodes under them. Each file node holds its window handle in Tag and its full path in the
' tooltip. OpenWordList collects the Word application's documents on a background task into a
' dictionary keyed by window handle. LoadAllDocToAdvTree feeds each entry to LoadOneDocToAdvTree,
' which reuses matching nodes and stores the node back on the CNavFile so FindActiveNode can
' return it by path. DeletOneNodeFromTree removes a file node, and also its directory node once
' that is empty.
Imports Microsoft.Office.Interop.Word
Imports System.IO
Imports Pelrevan.Tools
Imports System.Windows.Forms

Public Class CDocNav
    Public Shared Sub LoadAllDocToAdvTree(ByRef MyDoc As Dictionary(Of Integer, CNavFile), Tree As TreeView, SelectNodeFullName As String)
        For Each i As CNavFile In MyDoc.Values
            LoadOneDocToAdvTree(i, Tree, SelectNodeFullName)
        Next
        ' Expanding after every document is added shows every directory node opened.
        Tree.ExpandAll()
        ' ">>>>>>>>>>>>>>>>>>>>>>>>添加打开列表结束"
    End Sub


    ''' <summary>
    ''' 添加一个文档到文档树
    ''' </summary>
    ''' <param name="Tree">树控件</param>
    ''' <param name="SelectNodeFullName">选中的子</param>
    ''' <remarks></remarks>
    Public Shared Sub LoadOneDocToAdvTree(ByRef MyNavFile As CNavFile, Tree As TreeView, SelectNodeFullName As String)
        Try
            ' Directories match by exact, case-sensitive node text.
            Dim DirNode As TreeNode = FindChildNode(Tree.Nodes, MyNavFile.Dir) 'tree root node
            Dim Node, DirNode2 As New TreeNode
            If DirNode Is Nothing Then
                DirNode2.Text = MyNavFile.Dir
                ' Directory nodes carry IntPtr.Zero in Tag, while file nodes carry the document's
                ' window handle.
                DirNode2.Tag = IntPtr.Zero
                DirNode2.ImageIndex = 1
                DirNode2.SelectedImageIndex = 1
                DirNode = DirNode2

                Node.Text = MyNavFile.FileName
                Node.Tag = MyNavFile.hwnd
                Node.ToolTipText = MyNavFile.Path
                Node.ImageIndex = 0
                Node.SelectedImageIndex = 2
                DirNode.Nodes.Add(Node)
                Tree.Nodes.Add(DirNode)
            Else
                Node = FindChildNode(DirNode.Nodes, MyNavFile.FileName)
                If Node Is Nothing Then
                    Node = New TreeNode
                    Node.Text = MyNavFile.FileName
                    Node.Tag = MyNavFile.hwnd
                    Node.ToolTipText = MyNavFile.Path
                    Node.ImageIndex = 0
                    Node.SelectedImageIndex = 2
                    DirNode.Nodes.Add(Node)
                Else
                    ' For an existing file node, only the handle is refreshed; its text and
                    ' tooltip stay as they were.
                    Node.Tag = MyNavFile.hwnd
                End If
            End If
            ' FindActiveNode returns the node stored here, so a CNavFile that never passed through
            ' this method yields Nothing there.
            MyNavFile.node = Node
            ' Selection is matched on the tooltip, which holds the full path.
            If Node.ToolTipText.Equals(SelectNodeFullName) Then Tree.SelectedNode = Node
        Catch ex As Exception
            MessageBox.Show(ex.ToString, "12134", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

    End Sub
    ''' <summary>
    ''' Scans linearly and returns the first node whose Text equals s, or Nothing if none does; f
    ''' must be a TreeNodeCollection or the cast throws.
    ''' </summary>
    Private Shared Function FindChildNode(f, ByVal s) As TreeNode
        Dim objEnumerator As IEnumerator

        objEnumerator = CType(f, TreeNodeCollection).GetEnumerator()
        Dim valueFound As Boolean = False
        Dim v As TreeNode
        While objEnumerator.MoveNext
            v = CType(objEnumerator.Current, TreeNode)
            valueFound = v.Text.Equals(s)
            If valueFound Then
                Return v
            End If
        End While
        Return Nothing
    End Function

    ''' <summary>
    ''' 从文档树删除一个文档节点
    ''' </summary>
    ''' <param name="MyDoc">要关闭的文档文件名</param>
    ''' <param name="Tree">树控件</param>
    ''' <remarks></remarks>
    Public Shared Sub DeletOneNodeFromTree(ByVal MyDoc As String, Tree As TreeView)
        ' A path that no longer exists on disk leaves the tree untouched, even if nodes for it
        ' exist.
        Dim aFile As Boolean = File.Exists(MyDoc)
        If Not aFile Then Return

        Dim DirNode, Node As TreeNode
        Tree.BeginUpdate()
        ' For "C:\a\b.docx" this looks for "C:\a", then "b.docx", so it matches only if Dir was
        ' stored in that same form.
        DirNode = FindChildNode(Tree.Nodes, Path.GetDirectoryName(MyDoc))
        If DirNode IsNot Nothing Then
            Node = FindChildNode(DirNode.Nodes, Path.GetFileName(MyDoc))
            If Node IsNot Nothing Then
                Node.Remove()
                If DirNode.Nodes.Count = 0 Then
                    DirNode.Remove()
                End If
            End If
        End If
        Tree.EndUpdate()
    End Sub

    ''' <summary>
    ''' 查找打开文档中的活动文档
    ''' </summary>
    ''' <param name="ActiveFullName"></param>
    ''' <returns></returns>
    Public Shared Function FindActiveNode(ActiveFullName As String) As TreeNode
        ' Returns the node of the first entry whose Path equals the name exactly.
        Dim navFile As CNavFile = WordAddin.AppGlobals.NavFiles.Values.FirstOrDefault(Function(x) x.Path.Equals(ActiveFullName))
        If navFile Is Nothing Then Return Nothing
        Return navFile.node
    End Function


    Public Shared Async Function OpenWordList() As Task(Of Dictionary(Of Integer, CNavFile))
        Dim tree2 = New Dictionary(Of Integer, CNavFile)
        Await Task.Run(
        Sub()
            Dim win As Object
            ' When the version is below 15, no documents are read and an empty dictionary is
            ' returned.
            If CDbl(WordAddin.AppGlobals.WordApplication.Version) >= 15 Then

                For Each doc As Microsoft.Office.Interop.Word.Document In WordAddin.AppGlobals.WordApplication.Documents
                    win = doc.ActiveWindow
                    ' Add throws on a duplicate key if two documents report the same window
                    ' handle.
                    tree2.Add(CInt(win.Hwnd), New CNavFile(doc.FullName, CType(CInt(win.Hwnd), IntPtr)))

                Next

            End If

        End Sub)
        Return tree2

    End Function

End Class
