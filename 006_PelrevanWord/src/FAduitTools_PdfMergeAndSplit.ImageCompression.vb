' Handles the image-compression button by gathering image files by extension, compressing each one
' in turn to a uniquely named copy, and passing the original and the copy to SaveTextToFile with
' the overwrite option.
Imports DevComponents
Imports System.IO
Imports DevComponents.AdvTree
Imports DevComponents.DotNetBar
Imports DevComponents.DotNetBar.Controls
Imports Pelrevan.Common
Partial Public Class FAduitTools_PdfMergeAndSplit
    Inherits Office2007Form

    Private Async Sub OnMergeButtonClick2(ByVal sender As Object, ByVal e As System.EventArgs) Handles ImageCompress.Click

        Dim exts() As String = {".jpg", ".jpeg", ".png", ".bmp"}
        Dim fileList As List(Of String) = CollectFilePaths(exts)
        Dim overwrite = Me.OverOldFile.Checked
        ' With no matching files nothing runs and no message appears.
        If fileList.Count > 0 Then
            For Each img In fileList
                Tip.Text = String.Format("正在压缩：{0}", img)
                ' A new GUID name keeps outputs from colliding while keeping the original
                ' extension.
                Dim saveName As String = System.IO.Path.Combine(WordAddin.AppGlobals.ProcessedPath, "CompressImage", Guid.NewGuid.ToString + Path.GetExtension(img))

                Await CImageResize.OnlyCompressImage(img, saveName, 90, CInt(CompressImageSize.Value))
                Me.SaveTextToFile(overwrite, img, saveName)
            Next
            Tip.Text = ""
            MessageBox.Show("压缩完成!", "提示", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If


    End Sub


End Class
