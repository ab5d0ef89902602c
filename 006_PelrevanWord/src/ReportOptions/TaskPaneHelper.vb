' Shows update-error results in a task pane's tree, saves task pane visibility to application
' settings, and finds a task pane instance by name. ShowUpdateErrors rebuilds the tree on the
' pane's UI thread through Invoke. It keeps the top-level nodes and puts each error as a child
' under the root chosen by that error's index. StoreTaskPaneVisibility writes one Boolean under a
' settings key equal to the pane name and saves it right away. FindTaskPane maps a fixed set of
' name strings to the current instance of a pane on the running add-in, then sets its visibility.
Imports Pelrevan.Word
Namespace Global.ReportOptions
Module TaskPaneHelper

    Public Sub ShowUpdateErrors(ByVal ErrList As List(Of Pelrevan.Common.CUpdateErrorResult), ByVal o As Object)
        Try
            ' A null list does nothing: the pane is neither shown nor changed.
            If ErrList Is Nothing Then
            Else

                ' o must be the task pane itself; any other object fails this conversion and ends
                ' up in the message box in the Catch.
                Dim myADXTaskPane As AddinExpress.WD.ADXWordTaskPane = o
                myADXTaskPane.Visible = True
                ' Invoke runs the rebuild on the thread that owns the pane's controls, so callers
                ' on other threads still update the tree correctly.
                myADXTaskPane.Invoke(New RefreshCallback(
                Sub()
                    Dim tree As System.Windows.Forms.TreeView
                    tree = myADXTaskPane.Controls("TreeView1")
                    ' Only the children are cleared; the top-level nodes stay because the errors
                    ' are grouped under them by index.
                    For Each node As Windows.Forms.TreeNode In tree.Nodes
                        node.Nodes.Clear()

                    Next

                    Dim n As Windows.Forms.TreeNode

                    For Each Err As Pelrevan.Common.CUpdateErrorResult In ErrList
                        n = New Windows.Forms.TreeNode
                        ' Image 7 marks errors whose TableOrVar is true and image 6 the rest; the
                        ' selected image is set to match so the icon stays the same when selected.
                        n.ImageIndex = If(Err.TableOrVar, 7, 6)

                        n.SelectedImageIndex = n.ImageIndex
                        n.Text = Err.UpdateString
                        n.Tag = Err.Tag
                        ' ErrResultIndex picks the root; for example, index 1 adds the error under
                        ' the second top-level node.
                        tree.Nodes(Err.ErrResultIndex).Nodes.Add(n)

                    Next
                    tree.ExpandAll()
                End Sub))
                ' Activation comes after Invoke returns, so the tree is already filled.
                myADXTaskPane.Activate()
            End If
        Catch ex As Exception
            Windows.Forms.MessageBox.Show(ex.ToString, "发生错误", Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Error)
        End Try


    End Sub

    Public Sub StoreTaskPaneVisibility(ByVal name As Object, ByVal visible As Boolean)
        Dim settings As My.MySettings = My.Settings
        ' The key is the pane name, so a setting with exactly that name must exist for this
        ' assignment to work.
        settings(CStr(name)) = visible
        settings.Save()
        settings = Nothing
    End Sub

    Public Function FindTaskPane(ByVal name As Object, ByVal visible As Boolean) As AddinExpress.WD.ADXWordTaskPane
        Dim addin As Pelrevan.Word.Addin = Pelrevan.Word.Addin.CurrentInstance
        Dim pane As AddinExpress.WD.ADXWordTaskPane
        Select Case CStr(name)
            Case "ADXTaskPane_Main"
                pane = addin.GetTaskPaneItem.CurrentTaskPaneInstance
            Case "ADXTaskPane_PublicDocConfig"
                pane = addin.TaskPane_PelrevanPublicData.CurrentTaskPaneInstance
            Case "ADXTaskPane_PublicDocDir"
                pane = addin.GetTaskPaneCollectionItem.CurrentTaskPaneInstance
            Case "ADXTaskPane_PrivateDocAssign"
                pane = addin.GetTaskPane2.CurrentTaskPaneInstance
            Case "ADXTaskPane_WordPartInsert"
                pane = addin.TaskPane_ZhangjieYinyong.CurrentTaskPaneInstance
            Case "ADXTaskPane_IndexStat"
                pane = addin.GetTaskPaneDanZhiList.CurrentTaskPaneInstance
            Case "ADXTaskPane_WBS"
                pane = addin.GetTaskPaneItem2.CurrentTaskPaneInstance
            Case "ADXTaskPane_bekEtt"
                pane = addin.GetTaskPaneItem3.CurrentTaskPaneInstance
            Case "ADXTaskPane_findMacr"
                pane = addin.GetResearchTaskPane.CurrentTaskPaneInstance
            Case "ADXTaskPane_CodeColor"
                pane = addin.GetTaskPaneItem4.CurrentTaskPaneInstance
            Case "ADXTaskPane_EditSafely"
                pane = addin.TaskPane_JiaoyanResult.CurrentTaskPaneInstance
            Case "ADXTaskPane_UpdateResult"
                pane = addin.TaskPane_UpdateResult.CurrentTaskPaneInstance
            Case "ADXTaskPane_DocCreateByTemp"
                pane = addin.GetSidebarItem.CurrentTaskPaneInstance
            Case "ADXTaskPane_Summary"
                pane = addin.GetSummaryTaskPane.CurrentTaskPaneInstance

        End Select
        addin = Nothing
        With pane
            .Visible = visible
            ' Only a shown pane is activated; hiding just clears Visible.
            If visible Then
                .Activate()
            End If
        End With
        Return pane
    End Function
End Module
End Namespace
