' Word task pane whose visibility follows a saved setting, whose hiding is recorded, and whose
' showing refreshes a list of open files. On load it opens both report grids from the add-in's
' target path. A workbook routine then collects Excel defined names containing "_PAGECOUNT" and
' copies their RefersTo formulas into rows 1 to 8 of the first report.
Imports System.IO

Partial Public Class ADXWordTaskPane_AddNotesZhuShihao
    Inherits AddinExpress.WD.ADXWordTaskPane

    Friend WithEvents 刷新列表ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem

    Sub New()
        MyBase.New()

        ' 此调用是设计器所必需的。
        InitializeComponent()

        ' 在 InitializeComponent() 调用之后添加任何初始化。

    End Sub

    '可显示前
    Private Sub OnBeforeTaskPaneShow(ByVal sender As Object, ByVal e As AddinExpress.WD.ADXBeforeTaskPaneShowEventArgs) Handles Me.BeforeTaskPaneShow
        ' The pane's visibility is settled before display from the saved TaskPaneShown setting.
        Me.Visible = My.Settings.TaskPaneShown
    End Sub

    '可隐藏后
    Private Sub OnAfterTaskPaneHide(ByVal sender As Object, ByVal e As AddinExpress.WD.ADXAfterTaskPaneHideEventArgs) Handles Me.AfterTaskPaneHide
        ' Records the pane as closed so other code reading this key sees it hidden.
        SetStringListValue("is_zhushihao_pane_opened", False)
    End Sub

    '可显示后
    Private Sub OnAfterTaskPaneShow(ByVal sender As Object, ByVal e As AddinExpress.WD.ADXAfterTaskPaneShowEventArgs) Handles Me.AfterTaskPaneShow
        CToolUtils.ListHaveOpenFiles(Me.ListBoxAdv1, "", Nothing)
    End Sub

    Private Sub OnPaneLoaded(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        ' Both reports open a file from the same combined path.
        Me.Report1.OpenFile(Path.Combine(WordAddin.AppGlobals.TargetPath, ""))
        Me.Report2.OpenFile(Path.Combine(WordAddin.AppGlobals.TargetPath, ""))
        LoadSpecialItemNames()
        LoadNotesAsync()
    End Sub

    '选择excle注释文件时，清空记录
    Private Sub LoadWorkbookNames(ByVal workbook As Microsoft.Office.Interop.Excel.Workbook)
        Dim n As Microsoft.Office.Interop.Excel.Name

        Dim tmp_rslt As New List(Of String)

        ' Scanning stops once 16 matching names are collected; the rest are ignored.
        For Each n In workbook.Names
            If n.NameLocal.Contains("_PAGECOUNT") Then
                tmp_rslt.Add(n.NameLocal)
                If tmp_rslt.Count = 16 Then Exit For
            End If
        Next

        ' True only when no name matched; Report1 is then left unchanged and only a notice is
        ' shown.
        Dim have_peizhi_cell As Boolean = tmp_rslt.Count = 0

        If have_peizhi_cell Then
            CToolUtils.NotisFyShow(Nothing, "已使用自定义注释配置", ToolTipIcon.Info, 200)
        Else
            With Me.Report1
                Dim SearchText As String
                ' Rows 1 to 8 are processed; column 0 holds each row's key, and columns 1 and 4
                ' are cleared before refilling.
                For row_idx As Byte = 1 To 8
                    .Cells(row_idx, 1).Value = ""
                    .Cells(row_idx, 4).Value = ""

                    SearchText = String.Format("", .Cells(row_idx, 0).Value)
                    Dim matched_names As IEnumerable(Of String) = From q In tmp_rslt Where q = SearchText Select q
                    If Len(matched_names.FirstOrDefault()) > 0 Then
                        n = workbook.Names.Item(matched_names.FirstOrDefault())
                        .Cells(row_idx, 1).Value = Replace(n.RefersTo.ToString(), "", "")
                    End If

                    SearchText = String.Format("", .Cells(row_idx, 0).Value)
                    If Len(matched_names.FirstOrDefault()) > 0 Then
                        n = workbook.Names.Item(matched_names.FirstOrDefault())
                        .Cells(row_idx, 4).Value = Replace(n.RefersTo.ToString(), "", "")
                    End If
                Next
            End With
        End If

    End Sub
End Class
