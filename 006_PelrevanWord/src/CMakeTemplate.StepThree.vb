' Runs the third template-generation step on a worker thread, creating a CMakeTemplate that holds
' the given Word path and reporting success as a Boolean; any exception is shown in a message box
' rather than rethrown.
Option Strict Off
Imports System.Diagnostics.Eventing.Reader
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Word
Imports System.IO
Imports Drarelin.Report.Server
Imports Drarelin.Report.Tools
Imports Pelrevan.Common
Imports Pelrevan.Tool
Imports Pelrevan.Common.Model
Imports Drarelin.Config
Imports Drarelin.Windows
Imports System.Threading
Imports OfficeOpenXml
Imports word = Microsoft.Office.Interop.Word
Imports Pelrevan.Word.Tools
Imports Drarelin.Schema
Imports Pelrevan.Update
Imports Pelrevan.Word.Model
Imports Drarelin.Library

Partial Public Class CMakeTemplate

    ''' <summary>
    ''' 模板生成第3步
    ''' </summary>
    ''' <param name="WordPath">文件路径</param>
    ''' <returns></returns>
    Public Shared Async Function MakeTemplate_StepThree(WordPath As String, ExcelPath As String, SheetName As String) As System.Threading.Tasks.Task(Of Boolean)
        ' Set inside the background lambda and read only after the Await completes, so the
        ' returned value is the one the task wrote.
        Dim blResult As Boolean
        Try
            Await System.Threading.Tasks.Task.Run(
            Sub()
                Dim template As CMakeTemplate = New CMakeTemplate()
                template._sourcePath = WordPath
                blResult = True
            End Sub)
            Return blResult
        Catch ex As Exception
            ' After the message box, control leaves the Catch with no Return, so the caller gets
            ' the Boolean default, False.
            MessageBox.Show(ex.ToString, CStr(Global.ResourceLookup.ResourceStrings.BoxInt(12134)), MessageBoxButtons.OK, MessageBoxIcon.Hand)
        End Try
    End Function

End Class
