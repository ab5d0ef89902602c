' A Word task pane lists the active document's tables in a tree, sorting them into groups by how
' each is linked to an Excel source, and selects a table in Word when its node is picked. Showing
' the pane loads the tree, and the refresh menu item runs the same load. Hiding the pane stores
' its visibility as false and empties the groups. Each table node keeps its Word Table object in
' Tag, which the selection handler reads back.
Imports System.Runtime.CompilerServices
Imports System.Runtime.InteropServices
Imports System.Security.Permissions
Imports System.Windows.Forms
Imports AddinExpress.WD
Imports AddinExpress.WD.VBA
Imports LiuZhenHong
Imports Drarelin.Library
Imports AddinExpress.XP
Imports NPOI.SS.Formula.Functions
Imports Pelrevan.jds.Controls
Imports System.Linq
Imports Microsoft.Office.Interop
Imports System.ComponentModel

''' <summary>
''' 信息核查任务任务窗体
''' </summary>
''' <remarks></remarks>

Partial Public Class ADXWordTaskPane_TableTitleInfo

    Public Sub New()
        MyBase.New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.

    End Sub

    ''' <summary>
    ''' Group nodes sit at level 0 and only their level-1 children hold a Table in Tag, so clicks on
    ''' group headers are ignored.
    ''' </summary>
    Private Sub AdvTree1_AfterNodeSelect(sender As Object, e As DevComponents.AdvTree.AdvTreeNodeEventArgs) Handles AdvTree1.AfterNodeSelect
        If e.Node.Level = 1 Then
            Dim spath As Microsoft.Office.Interop.Word.Table = e.Node.Tag
            spath.Range.Select()

        End If

    End Sub


    Private Sub ADXWordTaskPane_TableTitleInfo_ADXBeforeTaskPaneShow(ByVal sender As Object, ByVal e As ADXBeforeTaskPaneShowEventArgs) Handles MyBase.ADXBeforeTaskPaneShow

        ' Whether the pane appears is decided by the saved setting, not by the caller.
        Me.Visible = My.Settings.TaskPane_TableTitleInfoShown

    End Sub


    ''' <summary>
    ''' Empties every group, then rebuilds it from BackTablesInfo(True).Item1. A table with no Dir
    ''' goes under nosetnode; one with Dir and an empty or Nothing LieRelationship goes under
    ''' ziduanbiaonode, since Len returns 0 for both; any other goes under zidingyinode. Any
    ''' exception is shown in full in a message box instead of being rethrown.
    ''' </summary>
    Private Async Function RefreshTableInfoAsync() As Task
        Dim info As Pelrevan.Common.CWordTableTitleInfo
        Dim node As DevComponents.AdvTree.Node
        Dim i As Integer
        Try
            For Each ais As DevComponents.AdvTree.Node In AdvTree1.Nodes
                ais.Nodes.Clear()
            Next
            Dim infos As List(Of Pelrevan.Common.CWordTableTitleInfo) = (Await CBackOpenWordObjects.BackTablesInfo(True)).Item1
            If infos IsNot Nothing AndAlso infos.Count > 0 Then
                ' EndUpdate runs in Finally so the tree resumes redrawing even if building a node
                ' throws.
                AdvTree1.BeginUpdate()
                Try
                For i = 0 To infos.Count - 1
                    node = New DevComponents.AdvTree.Node
                    With node
                        info = infos(i)
                        .Text = info.TableIndex
                        .Tag = info.Table
                        ' The two added cells give the indexes 1 and 2 that are written below.
                        .Cells.Add(New DevComponents.AdvTree.Cell)
                        .Cells.Add(New DevComponents.AdvTree.Cell)
                        If info.Dir IsNot Nothing Then
                            .Cells(1).Text = info.ExcelPath
                            .Cells(2).Text = String.Format(My.Resources.jds_midAllStr, info.SheetName, info.AreaName)
                            If Microsoft.VisualBasic.Strings.Len(info.LieRelationship) = 0 Then
                                ziduanbiaonode.Nodes.Add(node)
                            Else
                                zidingyinode.Nodes.Add(node)
                            End If
                        Else
                            nosetnode.Nodes.Add(node)
                        End If
                    End With
                Next
                Finally
                AdvTree1.EndUpdate()
                End Try
            End If
        Catch ex As Exception
            MessageBox.Show(ex.ToString(), "", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    Private Async Sub 刷新ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 刷新ToolStripMenuItem.Click
        Await RefreshTableInfoAsync()
    End Sub


    Private Async Sub ADXWordTaskPane_TableTitleInfo_ADXAfterTaskPaneHide(sender As Object, e As AddinExpress.WD.ADXAfterTaskPaneHideEventArgs) Handles MyBase.ADXAfterTaskPaneHide
        ReportOptions.TaskPaneHelper.StoreTaskPaneVisibility("", False)
        ' The clearing is marshalled back through Invoke because the tree may only be changed on
        ' the thread that owns the control.
        Await Task.Run(Sub()
                           Me.Invoke(New MethodInvoker(Sub()
                                                           For Each ais As DevComponents.AdvTree.Node In AdvTree1.Nodes
                                                               ais.Nodes.Clear()
                                                           Next
                                                       End Sub))
                       End Sub)
    End Sub


    Private Async Sub ADXWordTaskPane_TableTitleInfo_ADXAfterTaskPaneShow(sender As Object, e As AddinExpress.WD.ADXAfterTaskPaneShowEventArgs) Handles MyBase.ADXAfterTaskPaneShow
        ' The caption shows one resource string while loading and switches to another once the
        ' load finishes.
        Me.Text = My.Resources.sdhk67
        Await RefreshTableInfoAsync()
        Me.Text = My.Resources.R92
    End Sub
End Class
