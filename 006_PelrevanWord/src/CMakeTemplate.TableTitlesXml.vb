' Rebuilds all tables and their titles in a copy of a Word document from an Excel sheet on a
' background task, then copies the result back over the original path.
Imports Microsoft.Office.Interop
Imports Pelrevan.Word.AddinExpress
Imports Pelrevan.Update
Imports Pelrevan.Word.CmdUtil
Imports Pelrevan.Common
Imports Pelrevan.Common.Helper
Imports C = Pelrevan
Partial Public Class CMakeTemplate
    Public Shared Async Function SetAllTableTitleInfo_Xml(WordPath As String, ExcelPath As String, Sheetname As String, Optional JdsList As List(Of String) = Nothing) As Task(Of Boolean)
        Try
            ' A Nothing result means no copy exists, so the function returns False and leaves the
            ' original untouched.
            Dim wordPath_out As String = Await CToolUtils.CopyFile(WordPath, ".out.docx")
            If wordPath_out IsNot Nothing Then

                Await Task.Run(
                    Sub()
                        ''方式二：直接全部重新生成，worldPath必须改成复制的文件
                        GenerateAllTableAndSetTitle(wordPath_out, ExcelPath, Sheetname, JdsList)
                    End Sub)
                Instance.App.StatusBar = msg1.Msg
                CWriteExcelToWord_xml.SaveWordDocument()
                ' Runs only after generation and saving finish, so the original is replaced by the
                ' finished copy.
                CToolUtils.xml_CopyNewDocOverOldpath(GetObject(WordPath, Nothing), wordPath_out, WordPath)
                Return True

            Else
                Return False
            End If
        Catch ex As Exception
            ' The exception is shown to the user, and execution falls through to the final False.
            MessageBox.Show(ex.ToString(), "批量添加表标题发生异常", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return False
    End Function
End Class
