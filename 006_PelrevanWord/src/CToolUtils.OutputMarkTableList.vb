' Sends Word marker tables to Excel: the two paths go into an ExportPaths, an ExcelExportJob gets
' them plus a bookmark-scan flag, and its ExportTablesToExcel runs on a thread-pool task whose
' _isExporting flag becomes the result.
Imports System.Runtime.InteropServices
Imports Microsoft.Office.Interop
Imports Pelrevan.Common
Imports Microsoft.Office.Interop.Word
Imports OfficeOpenXml
Imports DocumentFormat.OpenXml.Packaging
Imports DocumentFormat.OpenXml.Wordprocessing
Imports System.Windows.Forms

Partial Public Class CToolUtils

    Friend NotInheritable Class ExportPaths
        Public WordPath As String
        Public ExcelPath As String

        ''' <summary>
        ''' Copies both paths from other; passing Nothing leaves both fields Nothing so they can be
        ''' set afterwards.
        ''' </summary>
        Public Sub New(other As ExportPaths)
            If other Is Nothing Then
                Return
            End If
            WordPath = other.WordPath
            ExcelPath = other.ExcelPath
        End Sub
    End Class

    ''' <summary>
    ''' 将word中的所有标记表生成到指定的excel中.注意:生成的excel第一行是书签名
    ''' </summary>
    ''' <param name="WordPath">Word全路径</param>
    ''' <param name="ExcelPath">Excel的保存路径,文件不必存在</param>
    ''' <returns>成功/失败</returns>
    Public Shared Async Function OutputMarkTableList(WordPath As String, ExcelPath As String) As Task(Of Boolean)
        Dim paths As New ExportPaths(Nothing)
        paths.WordPath = WordPath
        paths.ExcelPath = ExcelPath
        Try
            Dim job As New ExcelExportJob(Nothing)
            job._paths = paths
            job._isReady = False
            ' Scans the active document, not WordPath; since Contains("") holds for every name,
            ' _isReady ends True exactly when at least one bookmark exists.
            For Each bm As Microsoft.Office.Interop.Word.Bookmark In WordAddin.AppGlobals.WordApp.ActiveDocument.Bookmarks
                If bm.Name.ToLower.Contains("") Then
                    job._isReady = True
                    Exit For
                End If
            Next
            job._isExporting = False
            Await System.Threading.Tasks.Task.Run(AddressOf job.ExportTablesToExcel)
            ' Read only after the awaited run finishes, so the result is whatever the job left
            ' there.
            Return job._isExporting
        Catch ex As Exception
            ' Any exception, including one from the background run, is shown and returns False.
            MessageBox.Show(ex.ToString, "系统错误", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        Finally

        End Try
    End Function

End Class
