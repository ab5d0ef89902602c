Imports System.Threading.Tasks
Partial Public Class UpdateMainForm
#Region "CUS Define"

    Dim CurrentVersion As String
    ''' <summary>
    ''' Download target in the application's startup folder; FileMode.Create in DownLoadFile
    ''' overwrites any earlier copy.
    ''' </summary>
    Dim UpdateFileName As String = System.IO.Path.Combine(Application.StartupPath, "setup.exe")
    ''' <summary>
    ''' Set only by CheckLastVersion_Click when a newer version is found, which is also the only
    ''' place that enables the download button that reads it.
    ''' </summary>
    Dim DownUrl As String

#End Region



#Region "简单修改以下内容以打包自己的APP"

    ''' <summary>
    ''' Registry value name holding the auto-check flag, written as "True" or "False" by
    ''' AutoCheckUpdate_CheckedChanged and read back with CBool on load.
    ''' </summary>
    Const Regname = "AutoCheckUpdate"

#End Region


#Region "定义更新任务栏"
    ''' <summary>
    ''' Shared taskbar progress indicator, kept in step with ProgressBar1 during a download.
    ''' </summary>
    Dim Barupdate As Microsoft.WindowsAPICodePack.Taskbar.TaskbarManager = Microsoft.WindowsAPICodePack.Taskbar.TaskbarManager.Instance
    Private Async Sub UpdateMainForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        MPublic.SoftName = CToolUtils.BackSoftName()
        Try
            '读取本地缓存autocheck
            Dim _isAutoCheck As Boolean = CBool(MWriteOrReadReg.ReadRegistry(Regname))
            ' Setting Checked can raise AutoCheckUpdate_CheckedChanged, which writes the same
            ' value back to the registry.
            AutoCheckUpdate.Checked = _isAutoCheck
            CurrentVersion = MWriteOrReadReg.ReadRegistry("Version")
            CurrentVersiontip.Text = CurrentVersion
            Await Task.Run(
            Sub()
                If _isAutoCheck Then
                    ' The check itself is marshalled back to the UI thread because it updates
                    ' controls.
                    Me.Invoke(New MethodInvoker(Sub() CheckLastVersion_Click(Nothing, Nothing)))
                End If
            End Sub)
        Catch ex As Exception
            MessageBox.Show(Me, ex.ToString(), "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub
#End Region

#Region "更新测试"
    Private Sub DownLastVersion_Click(sender As Object, e As EventArgs) Handles DownLastVersion.Click
        ProgressBar1.Visible = True
        DownLastVersion.Enabled = False
        DownLastVersion.Text = "正在下载..."
        ' Resets the taskbar bar to 0 of 100 until DownLoadFile learns the real size.
        Barupdate.SetProgressState(Microsoft.WindowsAPICodePack.Taskbar.TaskbarProgressBarState.Normal, Me.Handle)
        Barupdate.SetProgressValue(0, 100, Me.Handle)
        DownLoadFile(DownUrl, UpdateFileName, ProgressBar1)

    End Sub
#End Region

    ''' <summary>
    ''' Exceptions thrown inside Task.Run surface at the Await and reach the catch below.
    ''' </summary>
    Private Async Sub DownLoadFile(_sourceUrl As String, _targetPath As String, _progressBar As DevComponents.DotNetBar.Controls.ProgressBarX)
        Try
            Await Task.Run(
            Sub()
                Dim request As System.Net.HttpWebRequest = CType(System.Net.WebRequest.Create(_sourceUrl), System.Net.HttpWebRequest)
                Dim response As System.Net.HttpWebResponse = CType(request.GetResponse(), System.Net.HttpWebResponse)
                Dim responseStream As System.IO.Stream = Nothing
                Dim fileStream As System.IO.Stream = Nothing
                Try
                    Dim totalBytes As Long = response.ContentLength
                    ' ContentLength is -1 when the server sends no length, so the bars keep their
                    ' range and are not advanced during the loop.
                    If totalBytes > 0 Then
                        Me.Invoke(New MethodInvoker(Sub() _progressBar.Maximum = CInt(totalBytes)))
                    End If
                    responseStream = response.GetResponseStream()
                    fileStream = New System.IO.FileStream(_targetPath, System.IO.FileMode.Create)
                    Dim downloadedBytes As Long = 0
                    Dim buffer(1024) As Byte
                    ' Read returns 0 only at end of stream, which ends the loop; shorter reads are
                    ' written with their actual count.
                    Dim readSize As Integer = responseStream.Read(buffer, 0, buffer.Length)
                    While readSize > 0
                        downloadedBytes = downloadedBytes + readSize
                        fileStream.Write(buffer, 0, readSize)
                        ' Example: after reads totalling 512 of 2048 bytes, both bars show
                        ' 512/2048, a quarter full.
                        If totalBytes > 0 Then
                            Me.Invoke(New MethodInvoker(Sub()
                                                            _progressBar.Value = CInt(downloadedBytes)
                                                            Barupdate.SetProgressValue(CInt(downloadedBytes), CInt(totalBytes), Me.Handle)
                                                        End Sub))
                        End If
                        readSize = responseStream.Read(buffer, 0, buffer.Length)
                    End While
                Finally
                    ' Closes in reverse order of opening; the response is closed even if the file
                    ' could not be created.
                    If fileStream IsNot Nothing Then fileStream.Close()
                    If responseStream IsNot Nothing Then responseStream.Close()
                    response.Close()
                End Try
                Me.Invoke(New MethodInvoker(Sub() DownLastVersion.Enabled = False))
            End Sub)
            If MessageBox.Show("更新已下载，是否立即安装？", "更新", MessageBoxButtons.YesNo) = DialogResult.Yes Then
                System.Diagnostics.Process.Start(UpdateFileName)
            End If
            ' The form closes whether or not the installer is started.
            Me.Close()
        Catch ex As Exception
            MessageBox.Show(Me, ex.ToString(), "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Async Sub CheckLastVersion_Click(sender As Object, e As EventArgs) Handles CheckLastVersion.Click
        Try
            If CCheckNetwork.IsNetworkConnected Then
                Dim _currentVersion As String
                Dim _versionMap As Dictionary(Of String, String)
                Dim _latestVersionText As String
                Await Task.Run(
                Sub()
                    ' Only the first space-separated word of the "OS" value is kept, so "Windows
                    ' 10" becomes "Windows".
                    _currentVersion = MWriteOrReadReg.ReadRegistry("OS")
                    If _currentVersion.Contains(" ") Then
                        _currentVersion = Split(_currentVersion, " ")(0)
                    End If
                    ' Keys "version", "result", "windows" and "linux" are read from this map; a
                    ' missing key throws and is reported by the catch.
                    _versionMap = CToolUtils.SoftVersion()
                    _latestVersionText = _versionMap("version").ToString
                End Sub)
                LastVersiontip.Text = _latestVersionText
                '获取更新内容
                UpdateContent.Text = _versionMap("result").ToString.Replace("|", vbCrLf)
                ' An exact string comparison with the version read from the registry on load; any
                ' difference, even an older remote version, counts as an update.
                If CurrentVersion.Equals(_latestVersionText) Then
                    CheckLastVersion.Enabled = False
                    DownLastVersion.Enabled = False
                    MessageBox.Show(Me, "当前已是最新版本", "提示", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Else
                    ' Any OS word other than "Windows" selects the "linux" download address.
                    Select Case _currentVersion
                        Case "Windows"
                            DownUrl = _versionMap("windows").ToString
                        Case Else
                            DownUrl = _versionMap("linux").ToString
                    End Select
                    ' The check button stays disabled after one successful check so the URL is not
                    ' replaced mid-download.
                    CheckLastVersion.Enabled = False
                    DownLastVersion.Enabled = True
                End If
            Else
                MessageBox.Show(Me, "网络未连接", "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        Catch ex As Exception
            MessageBox.Show(Me, ex.ToString(), "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub AutoCheckUpdate_CheckedChanged(sender As Object, e As EventArgs) Handles AutoCheckUpdate.CheckedChanged
        ' Persists the choice so the next load decides whether to check automatically.
        MWriteOrReadReg.WriteRegistry(Regname, CStr(AutoCheckUpdate.Checked))
    End Sub
End Class
