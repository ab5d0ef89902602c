' Path boxes on the form get their button and text-change handlers here. The first custom button
' of each box fills it from a file dialog, and the second opens the file the box names. Each
' TextChanged handler shows a marker whenever the text is not an existing file. AreaText names a
' file inside the folder "整表处理配置" under ProcessedPath: one button opens that file, and the other
' deletes every file GetDirFiles lists there for "dat" and then clears the box.
Imports Microsoft.Office.Interop
Imports System.IO
Imports Pelrevan.Common

Partial Public Class FMakeTemplate_FenBuMTemplate
    Inherits DevComponents.DotNetBar.Office2007Form

    Private Sub BrowseExcelFile(sender As Object, e As EventArgs) Handles TwoExcelPath.ButtonCustomClick
        ' A Nothing result means the dialog was cancelled, so the box keeps its text. Setting Text
        ' raises TextChanged, which refreshes the missing-file marker.
        Dim Path As String = CToolUtils.OpenFileDialoge("请选择Word文件路径", "Word文档(*.xls*)|*.xls*", Nothing)
        If Path Is Nothing Then Exit Sub
        TwoExcelPath.Text = Path
    End Sub

    Private Sub ApplyEnteredPath(sender As Object, e As EventArgs) Handles TwoExcelPath.ButtonCustom2Click, WordPath.ButtonCustom2Click, ExcelPath.ButtonCustom2Click
        ' The three boxes share this handler and read the text late-bound from whichever box
        ' raised the event.
        Dim filePath As String = CStr(sender.Text)
        If File.Exists(filePath) Then
            ' Process.Start opens the file with the program associated with its extension.
            Process.Start(filePath)
        End If
    End Sub

    Private Sub BrowseWordFile(sender As Object, e As EventArgs) Handles WordPath.ButtonCustomClick
        Dim Path As String = CToolUtils.OpenFileDialoge("请选择Word文件路径", "Word文档(*.doc*)|*.doc*", Nothing)
        If Path Is Nothing Then Exit Sub
        WordPath.Text = Path
    End Sub

    Private Sub BrowseAreaFolder(sender As Object, e As EventArgs) Handles ExcelPath.ButtonCustomClick
        Dim Path As String = CToolUtils.OpenFileDialoge("请选择Excel文件路径", "Word文档(*.xls*)|*.xls*", Nothing)
        If Path Is Nothing Then Exit Sub
        ExcelPath.Text = Path
    End Sub

    Private Sub PickColor(sender As Object, e As EventArgs) Handles TitleBackColor.Click
        If ColorDialog1.ShowDialog() = DialogResult.OK Then
            TitleBackColor.BackColor = ColorDialog1.Color
        End If
    End Sub

    Private Sub OpenTemplateGuide(sender As Object, e As EventArgs) Handles OpenAreaFolder.Click
        Process.Start(Path.Combine(WordAddin.AppGlobals.ProcessedPath, "整表处理配置"))
    End Sub

    Private Sub ConfirmAndListDirectoryFiles(sender As Object, e As EventArgs) Handles AreaText.ButtonCustom2Click
        If MessageBox.Show("是否删除配置信息?", "提示", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
            ' Each listed name is combined again with the folder path, so the names are treated as
            ' bare file names.
            Dim list1 As List(Of String) = CToolUtils.GetDirFiles(Path.Combine(WordAddin.AppGlobals.ProcessedPath, "整表处理配置"), "dat")
            For Each s As String In list1
                File.Delete(Path.Combine(WordAddin.AppGlobals.ProcessedPath, String.Format("整表处理配置\{0}", s)))
            Next
            ' The box is cleared once the configuration files are deleted.
            AreaText.Text = ""
        End If
    End Sub

    Private Sub ValidateSelectedPaths(sender As Object, e As EventArgs) Handles AreaText.ButtonCustomClick
        ' A missing or empty name gives False, so nothing happens and no message is shown.
        Dim flag As Boolean = File.Exists(Path.Combine(WordAddin.AppGlobals.ProcessedPath, String.Format("整表处理配置\{0}", AreaText.Text)))
        If flag Then
            Process.Start(Path.Combine(WordAddin.AppGlobals.ProcessedPath, String.Format("整表处理配置\{0}", AreaText.Text)))
        End If
    End Sub

    Private Sub HandleSheetNameKeyDown(sender As Object, e As KeyEventArgs) Handles ZeroShow.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' Only the Enter key saves the typed text.
            CToolUtils.AddandSaveComBoxStr(Me.ZeroShow, "ExcelTemplate", ZeroShow.Text, "ComboBoxConfig")
        End If
    End Sub

    Private Sub UpdateWordPathState(sender As Object, e As EventArgs) Handles TwoExcelPath.TextChanged
        ' File.Exists is False for empty text, so a blank box also shows the marker.
        TwoExcelPathExist.Visible = Not File.Exists(TwoExcelPath.Text)
    End Sub

    Private Sub UpdateExcelPathState(sender As Object, e As EventArgs) Handles WordPath.TextChanged
        WordPathExist.Visible = Not File.Exists(WordPath.Text)
    End Sub

    Private Sub UpdateAreaPathState(sender As Object, e As EventArgs) Handles ExcelPath.TextChanged
        ExcelPathExist.Visible = Not File.Exists(ExcelPath.Text)
    End Sub

End Class
