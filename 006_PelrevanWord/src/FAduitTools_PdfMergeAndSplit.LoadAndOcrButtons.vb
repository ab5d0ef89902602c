' Wires form load and several button clicks to shared helpers. On load, stored settings are copied
' into text boxes and the PDF viewer shows bookmarks. Button handlers pass work to
' MergeAndSplitPdfs or ProcessDocuments with a mode number.
Imports System.IO
Imports Drarelin.Report.Drarelin_Excel
Imports LiuZhenHong.WordHelper
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel
Imports PdfiumViewer
Imports System.Windows
Imports IOPath = System.IO.Path

Partial Public Class FAduitTools_PdfMergeAndSplit
    Inherits DevComponents.DotNetBar.Office2007Form

    Friend WithEvents IconImageList As System.Windows.Forms.ImageList

    ''' <summary>
    ''' Runs once when the form loads; the settings reference is dropped only after all four values
    ''' are copied.
    ''' </summary>
    Private Sub ApplySettings(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim c As My.MySettings = GetAppSettings()
        SetTextBoxText(GetBaiduApiKey(Me), GetBaiduApiKey2(c))
        SetTextBoxText(GetBaiduSecretKey2(Me), GetBaiduSecretKey(c))
        SetTextBoxText(GetCustomsAKey(Me), GetChinaCustomsAppKey(c))
        SetTextBoxText(GetCustomsSkey(Me), GetChinaCustomsSecretKey(c))
        c = Nothing
        SetShowBookmarks(GetPdfViewer(Me), True)
    End Sub

    Private Function IsSelectedFile(x As String) As Boolean
        ' The extension is lowercased before the lookup, so an upper-case extension matches the
        ' same entry.
        Return AllowedExtensions.Contains(CStr(LowercaseText(GetFileExtension(x))))
    End Function

    Private Sub ClearFileSelection() Handles Baidu_OCRText.Click
        MergeAndSplitPdfs()
    End Sub

    Private Sub ShowOutputPrompt()
        Dim a As String = CStr(CombinePath(WordAddin.AppGlobals.ProcessedPath, "", ""))
        Dim b As Boolean = ShowMessageDialog(Me, "", "", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = System.Windows.Forms.DialogResult.Yes
        If b Then
            CreateHyperlinks(a, "", 1)
        End If
        ' Opens the path whether or not the user answered Yes.
        OpenResultFile(a)
    End Sub

    Private Sub SetCustomSplitMode() Handles HaiGuanBaoGuandan.Click
        ' This handler and the next differ only in the mode number.
        ProcessDocuments(1)
    End Sub

    Private Sub SetEachPageSplitMode() Handles HaiGuanShuiDan.Click
        ProcessDocuments(2)
    End Sub

End Class
