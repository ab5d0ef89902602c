' Uploads a file through the shared FTP service under a date-based remote name, and shows balloon
' tips from a tray icon. CopyFile runs the upload on a worker thread and retries until an upload
' reports success. It then waits for the matching path under the temp folder to exist and returns
' that path; if an exception stops the worker, it returns Nothing. NotisFyShow shows the tip, then
' calls AppUpdateAndDisplayAlerts with the Word application.
Option Explicit On

Imports System.IO
Imports System.Runtime.CompilerServices
Imports System.Threading
Imports System.Windows.Forms
Imports Pelrevan.Common
Imports Pelrevan.Update
Imports Reporting
Imports Ke.Win32
Imports Microsoft.Office.Interop
Imports Norneto.Windows.Forms.GDialog
Imports Reporting.Library
Imports Ke.Win32.Ke
Imports LiuZhenHong.FileUtility
Imports Microsoft.Office.Core
Imports Microsoft.VisualBasic.ApplicationServices
Imports Microsoft.Win32
Imports SQLite
Imports WordApi

Partial Public Class CToolUtils


    ''' <summary>
    ''' 复制文件到OA目录
    ''' </summary>
    ''' <param name="sFile"></param>
    ''' <returns></returns>
    Public Shared Async Function CopyFile(sFile As String, FileStyle As String) As Threading.Tasks.Task(Of String)
        Dim sCopyFile As String
        Dim ISautomatic As Boolean = True
        Await Task.Run(Sub()
                           Try
                               Dim defaultName As String = IO.Path.GetFileName(sFile)
                               ' Each pass builds a new remote name with a fresh timestamp, so a
                               ' failed upload is retried under a different name.
                               While ISautomatic
                                   ' Only the text before the first "0" is kept: "report01.docx"
                                   ' gives "report". A name with no "0" keeps its extension, which
                                   ' is then added again.
                                   Dim t = defaultName.Split("0").ToList
                                   ' The escaped backslashes yield a yyyy\MM\dd\ folder under
                                   ' FileStyle, followed by the prefix, a yyyyMMddHHmmss stamp and
                                   ' the original extension.
                                   Dim remoteName As String = FileStyle + Now.ToString("yyyy\\MM\\dd\\") + t(0) + Now.ToString("yyyyMMddHHmmss") + Path.GetExtension(sFile)
                                   If CToolUtils.FtpService.UploadFile(sFile, remoteName) Then
                                       sCopyFile = Path.Combine(Path.GetTempPath(), "Pelrevan", remoteName)
                                       ISautomatic = False
                                   End If
                               End While
                           Catch ex As Exception
                               ' A failed copy is shown, and the caller is given Nothing.
                               MessageBox.Show(ex.ToString(), "错误", MessageBoxButtons.OK, MessageBoxIcon.Error)
                           End Try
                       End Sub).ConfigureAwait(False)
        ' The flag is False only when an upload succeeded; an exception leaves it True.
        If Not ISautomatic Then
            ' Polls with no delay until the temp copy appears.
            Do Until File.Exists(sCopyFile)
            Loop
            Return sCopyFile
        Else
            Return Nothing
        End If
    End Function

    ''' <summary>
    ''' 消息提示框
    ''' </summary>
    ''' <param name="TipText"></param>
    ''' <param name="Info"></param>
    ''' <param name="TimeOut"></param>
    Public Shared Async Sub NotisFyShow(NotifyIcon As NotifyIcon, TipText As String, Optional Info As ToolTipIcon = ToolTipIcon.Info, Optional TimeOut As Integer = 200)
        Await Task.Run(Sub()
                           Try
                               ' The caller's icon stays visible after a 1000 ms tip.
                               If NotifyIcon IsNot Nothing Then
                                   NotifyIcon.Visible = True
                                   NotifyIcon.ShowBalloonTip(1000, "提示", TipText, Info)
                               Else
                                   ' The temporary icon is shown for about two seconds on the
                                   ' worker thread, then hidden.
                                   Dim counter As New System.Windows.Forms.NotifyIcon
                                   With counter
                                       .BalloonTipTitle = "提示"
                                       .Visible = True
                                       .Icon = My.Resources.PasAppIco
                                       .ShowBalloonTip(TimeOut, "提示", TipText, Info)
                                       Threading.Thread.Sleep(2000)
                                       .Visible = False
                                       counter = Nothing
                                   End With
                               End If
                               ' Runs after either branch.
                               CToolUtils.AppUpdateAndDisplayAlerts(True, WordAddin.AppGlobals.WordApplication)
                           Catch ex As Exception
                               MessageBox.Show(ex.ToString, "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)
                           End Try
                       End Sub)
    End Sub

End Class
