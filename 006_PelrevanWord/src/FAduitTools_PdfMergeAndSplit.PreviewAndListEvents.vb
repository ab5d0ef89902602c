' Event handlers for a PDF merge and split form. Report1 lists the chosen PDF files, and clicking
' a data row previews that file in PdfViewer. The file picker feeds its selection to
' PopulateReport, and CollectedFiles holds the paths behind those rows. A rotate run writes
' rotated copies of collected files under the processed folder and then passes each source and
' copy to SaveTextToFile. Checkbox and radio handlers enable or disable their dependent inputs,
' and two key text boxes save user settings on every change.
Imports System.IO
Imports DevComponents.DotNetBar
Imports DevComponents.DotNetBar.Controls
Imports DevComponents.DotNetBar.Rendering
Imports DevComponents.DotNetBar.Layout
Imports PdfiumViewer
Imports System.Data.SQLite
Imports DevComponents.AdvTree
Imports Pelrevan.Tools

Partial Public Class FAduitTools_PdfMergeAndSplit
    Inherits DevComponents.DotNetBar.Office2007Form

#Region "预览报表相关方法"

    '所有文件列表

    ''' <summary>
    ''' 预览单元格点击事件
    ''' </summary>
    ''' <param name="sender">触发对象</param>
    ''' <param name="e">报表单元格事件信息</param>
    ''' <remarks></remarks>
    Private Sub HandleCellFormatting(sender As Object, e As Reporting.CellEventArgs) Handles Report1.CellClick
        ' The select-all state is applied before the band check, so it runs on every click, header
        ' rows included; cell (0,0) supplies the current checkbox value.
        ApplySelectAllToReport(e, 0, CBool(Report1.Cell(0, 0).Value), Report1)
        ' Header and other non-detail bands stop here, so only data rows open a preview; column 3
        ' of a detail row holds the file path.
        If Not e.Cell.OwningRow.Band = Reporting.Band.Detail Then
            Return
        End If
        If e.Cell.OwningRow.Band = Reporting.Band.Detail Then
            '获取选中行
            ShowPdfByPath(CStr(Report1.Cell(e.Cell.RowIndex, 3).Value))
        End If
    End Sub

    ''' <summary>
    ''' 旋转选中的文件并保存
    ''' </summary>
    ''' <param name="sender">触发对象</param>
    ''' <param name="e">事件信息</param>
    ''' <remarks></remarks>
    Private Sub MergePdfFiles(sender As Object, e As EventArgs) Handles ImageRotate.Click
        Dim extensions As String() = New String() {"", "", "", ""}
        ' CollectFilePaths returns the paths to process, filtered by the four-entry extension
        ' array.
        Dim files As List(Of String) = CollectFilePaths(extensions)
        ' Both checkbox states are read once before the loop, so every file in a run uses the same
        ' settings.
        Dim autoRotateChecked As Boolean = AutoRotate.Checked
        Dim saveToSource As Boolean = OverOldFile.Checked
        ' An empty list does nothing and shows no message.
        If files.Count > 0 Then
            For Each filePath As String In files
                Tip.Text = String.Format("", filePath)
                ' Each output gets a new GUID name that keeps the source extension, so photo.jpg
                ' becomes <guid>.jpg and same-named sources from different folders cannot
                ' overwrite each other.
                Dim targetPath As String = Path.Combine(WordAddin.AppGlobals.ProcessedPath, "", Guid.NewGuid().ToString() & Path.GetExtension(filePath))
                ' A fixed angle from RotaImageAngle is used unless auto-rotate is checked; in that
                ' case the EXIF orientation decides the rotation.
                If Not autoRotateChecked Then
                    RotateImageByAngle(filePath, RotaImageAngle.Value, targetPath)
                Else
                    RotateImageFromExif(filePath, targetPath)
                End If
                ' The overwrite flag is passed together with the source and the new copy, and
                ' SaveTextToFile chooses how the result is kept.
                SaveTextToFile(saveToSource, filePath, targetPath)
            Next
            Tip.Text = ""
            MessageBox.Show("添加完成！", "", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub

    ''' <summary>
    ''' 点击选择PDF
    ''' </summary>
    ''' <param name="sender">触发对象</param>
    ''' <param name="e">事件信息</param>
    ''' <remarks></remarks>
    Private Sub BrowseAndAddPdfs(sender As Object, e As EventArgs) Handles SelectFiles.Click
        Try
            ' A cancelled or failed dialog yields Nothing, which is passed straight to
            ' PopulateReport.
            Dim paths = OpenPdfFiles()
            PopulateReport(paths)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' 选择PDF文件并返回文件路径
    ''' </summary>
    ''' <returns>返回绝对路径</returns>
    ''' <remarks></remarks>
    Public Function OpenPdfFiles() As String()
        Dim paths As String()
        Try
            ' The Using block disposes the dialog even when ShowDialog throws.
            Using openDialog As New OpenFileDialog()
                With openDialog
                    .Title = "请选择PDF文件"
                    .Filter = "PDF-文件(*.pdf)|*.pdf"
                    .Multiselect = True
                    If .ShowDialog() = DialogResult.OK Then
                        ' With Multiselect on, FileNames holds one absolute path for each selected
                        ' file.
                        paths = .FileNames
                    Else
                        ' Nothing marks a cancel, so callers must check for it before using the
                        ' array.
                        paths = Nothing
                    End If
                End With
            End Using
        Catch ex As Exception
            MessageBox.Show(ex.Message, "", MessageBoxButtons.OK, MessageBoxIcon.Error)
            paths = Nothing
        End Try
        Return paths
    End Function

    ''' <summary>
    ''' 打开操作说明文件
    ''' </summary>
    ''' <param name="sender">触发对象</param>
    ''' <param name="e">事件信息</param>
    ''' <remarks></remarks>
    Private Sub OpenOutputFile(sender As Object, e As EventArgs) Handles ButtonItem10.Click
        Process.Start(Path.Combine(WordAddin.AppGlobals.ProcessedPath, "Word模板\PDF文件拆分操作说明.pdf"))
    End Sub

    Private Sub EnableButtons(sender As Object, e As EventArgs) Handles ItemMoveUp.Click
        ' True moves the selected report row up; the down handler passes False.
        MoveReportSelection(True, Report1)
    End Sub

    Private Sub DisableButtons(sender As Object, e As EventArgs) Handles ItemMoveDown.Click
        MoveReportSelection(False, Report1)
    End Sub

    ''' <summary>
    ''' 清空已选中的PDF
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub RemoveSelectedItems(sender As Object, e As EventArgs) Handles ReportClear.Click
        Dim current = CType(Report1, Reporting.Report)
        ' CollectedFiles is cleared together with the rows, so the two stay in step.
        CollectedFiles.Clear()
        ' Row 0 is kept because it holds the select-all cell; with 5 rows, this removes 4 rows
        ' starting at index 1.
        current.RemoveRows(1, current.RowCount - 1)
        current = Nothing
        ' The double-click preview list is cleared as well, so it cannot point at files that were
        ' removed.
        ListBoxAdv3.Items.Clear()
    End Sub

    ''' <summary>
    ''' 自定义拆分页码控件的可用状态
    ''' </summary>
    ''' <param name="sender">触发对象</param>
    ''' <param name="e">事件对象</param>
    ''' <remarks></remarks>
    Private Sub UpdateButtonStates(sender As Object, e As EventArgs) Handles zidingyiPageSplit.CheckedChanged
        ' The custom page-split inputs are usable only while the custom split option is checked.
        Dim isEnabled As Boolean = zidingyiPageSplit.Checked
        IntegerInput1.Enabled = isEnabled
        IntegerInput2.Enabled = isEnabled
        DelpageSpit.Enabled = isEnabled
        AddpageSpit.Enabled = isEnabled
        ListBoxAdv1.Enabled = isEnabled
    End Sub

#End Region '预览报表相关方法

#Region "方法,文件数据源PDF文件列表"
    ''' <summary>
    ''' 添加页码范围
    ''' </summary>
    ''' <param name="sender">触发对象</param>
    ''' <param name="e">事件信息</param>
    ''' <remarks></remarks>
    Private Sub AddPageRange(sender As Object, e As EventArgs) Handles AddpageSpit.Click
        ' Both bounds must be at least 1; Min and Max order them, so inputs 8 and 3 produce the
        ' range 3 to 8.
        If IntegerInput1.Value >= 1 AndAlso IntegerInput2.Value >= 1 Then
            Try
                ListBoxAdv1.Items.Add(String.Format("", Math.Min(IntegerInput1.Value, IntegerInput2.Value), Math.Max(IntegerInput1.Value, IntegerInput2.Value)))
            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Information, "")
            End Try
        End If
    End Sub

    Private Sub ShowCurrentSettings(sender As Object, e As EventArgs) Handles RadioButton4.CheckedChanged
        ' The manual angle can be edited only while RadioButton4 is checked.
        RotaImageAngle.Enabled = RadioButton4.Checked
    End Sub

    Private Sub SaveSettings(sender As Object, e As EventArgs) Handles BaiduSecretKey.TextChanged
        Dim setting As My.MySettings
        setting = My.Settings
        ' The setting is written and saved on every keystroke, so the last typed value persists
        ' without any explicit save.
        setting.BaiduSecretKey = BaiduSecretKey.Text
        setting.Save()
        setting = Nothing
    End Sub
#End Region '方法,文件数据源PDF文件列表

#Region "点击输出路径,浏览选择,并更新缓存"
    Private Sub LoadSettings(sender As Object, e As EventArgs) Handles CustomsSkey.TextChanged
        Dim setting As My.MySettings
        setting = My.Settings
        ' The same save-on-every-change pattern as above, applied to the second key setting.
        setting.ChinaCustomsSecretKey = CustomsSkey.Text
        setting.Save()
        setting = Nothing
    End Sub
#End Region

#Region "点击入口,响应调用PDF预览窗体"
    Private Sub ShowSelectedItemText(sender As Object, e As MouseEventArgs) Handles ListBoxAdv3.MouseDoubleClick
        If ListBoxAdv3.SelectedItem IsNot Nothing Then
            ' The item's text is used as the file path to preview.
            ShowPdfByPath(ListBoxAdv3.SelectedItem.ToString())
        End If
    End Sub
#End Region

    Private Function LoadPdfDocument(path As String) As PdfDocument
        ' Me is passed as the owner window when PdfiumViewer loads the document.
        Return PdfDocument.Load(Me, path)
    End Function

#Region "PDF预览方法,滚轮移动切换,鼠标事件,失控"
    Private Sub ShowPreviewOnMouseDown(sender As Object, e As MouseEventArgs) Handles LeftXuanZhuan.MouseDown
        ' The guard skips rotation when nothing is loaded; left rotation fires on mouse down,
        ' right rotation on mouse up.
        If PdfViewer.Document IsNot Nothing Then
            PdfViewer.Renderer.RotateLeft()
        End If
    End Sub

    Private Sub HidePreviewOnMouseUp(sender As Object, e As MouseEventArgs) Handles RightXuanZhuan.MouseUp
        If PdfViewer.Document IsNot Nothing Then
            PdfViewer.Renderer.RotateRight()
        End If
    End Sub

    ''' <summary>
    ''' PDF文件预览旋转方向
    ''' </summary>
    ''' <param name="mode">旋转方向</param>
    ''' <remarks></remarks>
    Private Sub RotateCurrentPage(mode As PdfiumViewer.PdfRotation)
        Dim pageindex As Integer
        Dim doc As PdfiumViewer.IPdfDocument
        ' The page index is saved first, because the document is detached and reattached below.
        pageindex = PdfViewer.Renderer.Page
        doc = CType(PdfViewer.Document, PdfiumViewer.IPdfDocument)
        ' The document is detached before RotatePage and then reassigned, which makes the viewer
        ' render the rotated page again.
        PdfViewer.Document = Nothing
        doc.RotatePage(pageindex, mode)
        PdfViewer.Document = doc
        ' The saved page is restored, so the user stays on the page that was rotated.
        PdfViewer.Renderer.Page = pageindex
    End Sub

    ''' <summary>
    ''' PDF文件预览缩放
    ''' </summary>
    ''' <param name="mode">缩放类型</param>
    ''' <remarks></remarks>
    Private Sub SetZoomMode(mode As PdfiumViewer.PdfViewerZoomMode)
        Dim pageindex As Integer
        pageindex = PdfViewer.Renderer.Page
        ' Zoom is reset to 1 so the new mode starts from the base scale; the page is then
        ' restored, as in rotation.
        PdfViewer.ZoomMode = mode
        PdfViewer.Renderer.Zoom = 1
        PdfViewer.Renderer.Page = pageindex
    End Sub
#End Region

#Region "其他按钮事件,文件选择,列表上下移动,右键菜单,PDF查看窗体,参数窗体,设置面板"

    ''' <summary>
    ''' 文件选择
    ''' </summary>
    ''' <param name="sender">触发对象</param>
    ''' <param name="e">事件信息</param>
    ''' <remarks></remarks>
    Private Sub BrowseOutputFolder(sender As Object, e As EventArgs) Handles WaterMarkText.ButtonCustomClick
        Dim ptah As String = CToolUtils.OpenFileDialoge("请选择拆分文档保存路径", "请选择拆分文档预览路径", Nothing)
        ' A cancelled dialog returns Nothing, which leaves the existing path text unchanged.
        If ptah IsNot Nothing Then
            WaterMarkText.Text = ptah
        End If
    End Sub
#End Region

#Region "其他按钮事件,文件选择,列表上下移动,右键菜单,PDF查看窗体,参数窗体,设置面板"
    Private Sub RefreshPageCounters(sender As Object, e As EventArgs) Handles AddPageCheckBox.CheckedChanged
        ' The first-page value and page style inputs are active only while page numbering is
        ' checked.
        FirstPageValue.Enabled = AddPageCheckBox.Checked
        PageStyle.Enabled = AddPageCheckBox.Checked
    End Sub
#End Region

#Region "其他按钮事件,文件选择,列表上下移动,右键菜单,PDF查看窗体,参数窗体,设置面板"
    Private Sub UpdateSelectedCount(sender As Object, e As EventArgs) Handles AddWaterMarkCheckbox.CheckedChanged
        ' The watermark text box is editable only while the watermark option is checked.
        WaterMarkText.Enabled = AddWaterMarkCheckBox.Checked
    End Sub

#End Region '其他按钮事件,文件选择,列表上下移动,右键菜单,PDF查看窗体,参数窗体,设置面板
End Class
