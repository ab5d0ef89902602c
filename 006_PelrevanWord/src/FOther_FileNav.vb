' Floating window that shows Word files in a tree and lets the user switch between them. On load
' it fetches the list asynchronously into the shared NavFiles global, then fills the tree, passing
' the active document's path. On show it restores the saved position and size and fades in on a
' timer. On close it clears shared state, unpresses the ribbon checkbox and saves its geometry.
' Top-level nodes hold folder paths and second-level nodes hold file paths in their tooltip.
Imports System.Drawing.Imaging
Imports System.IO
Imports Pelrevan.Tools
Imports Microsoft.Office.Interop.Word


Public Class FOther_FileNav
    ''' <summary>
    ''' Set by BeforeSelect to the node about to be selected; after a folder double-click, the
    ''' selection is put back on it.
    ''' </summary>
    Private WordFile_Last As TreeNode
    Private timer1 As Timer

    Private Sub ScrollUp(ByVal sender As System.Object, ByVal e As System.EventArgs)
        '定时器编写 第二步：建立基于时间间隔的事件处理程序
        '定时器做的事情，包括目标达成的条件
        If Me.Opacity >= 1.0 Then
            timer1.Stop()
        Else
            ' At 100 ms per tick, 0.15 per step reaches 1.0 after seven ticks (1.05 is capped),
            ' and the next tick stops the timer.
            Me.Opacity = Me.Opacity + 0.15
        End If
    End Sub

    Private Async Sub FOther_FileNav_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            ' Await resumes on the UI thread, so the tree can be filled directly afterwards.
            WordAddin.AppGlobals.NavFiles = Await CDocNav.OpenWordList()
            CDocNav.LoadAllDocToAdvTree(WordAddin.AppGlobals.NavFiles, Me.FileNavTree, WordAddin.AppGlobals.WordApp.ActiveDocument.FullName)
        Catch ex As Exception
            MessageBox.Show(ex.ToString(), "", MessageBoxButtons.OK, MessageBoxIcon.Hand)
        End Try
    End Sub

    Private Sub FOther_Sub1_Closed(sender As Object, e As EventArgs) Handles MyBase.Closed
        ' Clearing the shared list and current document makes the next opening reload them.
        WordAddin.AppGlobals.NavFiles = Nothing
        ReportOptions.TaskPaneHelper.StoreTaskPaneVisibility("", False)

        Addin.CurrentInstance.CheckBox.Pressed = False

        With My.Settings
            .TaskPane_FileNav_StartPoint = Me.Location
            .TaskPane_FileNav_Size = Me.Size
            .Save()
        End With

        WordAddin.AppGlobals.CurrentDocument = Nothing
    End Sub

    Private Sub FOther_Sub1_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown

        Dim x As Integer
        Dim y As Integer
        With My.Settings
            ' Only positions past the right or bottom edge are corrected, to 100 pixels inside the
            ' working area.
            If .TaskPane_FileNav_StartPoint.X > My.Computer.Screen.WorkingArea.X + My.Computer.Screen.WorkingArea.Width Then
                x = My.Computer.Screen.WorkingArea.X + 100
            Else
                x = .TaskPane_FileNav_StartPoint.X
            End If

            If .TaskPane_FileNav_StartPoint.Y > My.Computer.Screen.WorkingArea.Y + My.Computer.Screen.WorkingArea.Height Then
                y = My.Computer.Screen.WorkingArea.Y + 100
            Else
                y = .TaskPane_FileNav_StartPoint.Y
            End If
        End With

        ' The window starts fully transparent so ScrollUp can fade it in.
        Me.Opacity = 0
        Me.Location = New Point(x, y)
        Me.Size = My.Settings.TaskPane_FileNav_Size
        Me.timer1 = New Timer With {.Interval = 100}
        AddHandler Me.timer1.Tick, AddressOf Me.ScrollUp
        timer1.Start()

    End Sub

    Private Sub FOther_FileNav_MouseDoubleClick(sender As Object, e As TreeNodeMouseClickEventArgs) Handles FileNavTree.NodeMouseDoubleClick
        If e.Node.Level = 0 AndAlso Directory.Exists(e.Node.Text) Then
            System.Diagnostics.Process.Start(e.Node.Text)
            e.Node.Expand()
            If WordFile_Last IsNot Nothing Then
                Me.FileNavTree.SelectedNode = WordFile_Last
            End If
        End If
    End Sub

    Private Sub FOther_FileNav_MouseClick(sender As Object, e As TreeNodeMouseClickEventArgs) Handles FileNavTree.NodeMouseClick
        If e.Node.Level = 1 AndAlso File.Exists(e.Node.ToolTipText) Then
            ' Tag is cast directly to IntPtr, so every second-level node must carry a window
            ' handle there.
            Dim hWnd As IntPtr = CType(e.Node.Tag, IntPtr)
            CToolUtils.WindowsMostTop(hWnd, True)
        End If
    End Sub

    Private Sub FOther_FileNav_beforSelectd(sender As Object, e As TreeViewCancelEventArgs) Handles FileNavTree.BeforeSelect
        If e.Node IsNot Nothing Then
            WordFile_Last = e.Node
        End If
    End Sub
End Class
