' Gathers shared helpers the Word add-in calls without an instance: Win32 window calls, font and
' color conversion, file checks, file dialogs, ID-number validation and replacing an open document
' with a fresh copy. The document-replacement and dialog helpers rely on the shared
' WordAddin.AppGlobals state. They use its WordApp to close and reopen documents, and its
' ProcessedPath as both the backup root and the default dialog folder. The color helpers turn .NET
' colors into the integer form Word expects.
Imports Drarelin.Report.Common
Imports Norneto.Windows.Forms
Imports System.Drawing.Printing
Imports System.IO
Imports Pelrevan.Project.Common
Imports Pelrevan.Rule
Imports Pelrevan.DeviceMaintain
Imports System.Text.RegularExpressions
Imports Microsoft.Office.Interop.Word
Imports System.Math
Partial Public Class CToolUtils
    Private Declare Function FindWindowA Lib "user32" (ByVal lpClassName As String, ByVal lpWindowName As String) As IntPtr

    Public Declare Function GetForegroundWindow Lib "user32" () As Long
    Declare Function GetCurrentThreadId Lib "kernel32" () As Long
    Declare Function GetWindowThreadProcessId Lib "user32" (ByVal hwnd As Long, ByVal lpdwProcessId As Long) As Long
    Declare Function AttachThreadInput Lib "user32" (ByVal idAttach As Long, ByVal idAttachTo As Long, ByVal fAttach As Long) As Long
    Declare Function SetWindowPos Lib "user32" (ByVal hwnd As Long, ByVal hWndInsertAfter As Long, ByVal x As Long, ByVal y As Long, ByVal cx As Long, ByVal cy As Long, ByVal wFlags As Long) As Long
    Private Declare Function SetForegroundWindow Lib "user32" (ByVal hwnd As IntPtr) As Long
    Private Declare Function ShowWindow Lib "user32" (ByVal hwnd As Long, ByVal nCmdShow As Long) As Long
    Private Declare Function GetCursorPos Lib "user32" (ByRef Cursor_Position As System.Drawing.Point) As Long
    Private Declare Function WindowFromPoint Lib "user32" (ByVal Point_x As Long, ByVal Point_y As Long) As Long
    Public Const GWL_HINSTANCE = (-6)
    Private Declare Function GetWindowLongA Lib "user32" (ByVal hWnd As Integer, ByVal nIndex As Integer) As Integer
    ''' <summary>The add-in's active form (0 when none): the managed way to user32's GetActiveWindow, which Mono lacks.</summary>
    Shared Function GetActiveWindow() As Integer
        Return If(Form.ActiveForm Is Nothing, 0, Form.ActiveForm.Handle.ToInt32())
    End Function
    Declare Function SetFocus Lib "user32" (ByVal hwnd As Integer) As Integer
    Declare Function SetActiveWindow Lib "user32" (ByVal hwnd As Integer) As Integer
    ''' <summary>
    ''' Reads the window's instance handle through GetWindowLongA with index GWL_HINSTANCE (-6); a
    ''' handle that names no window gives 0.
    ''' </summary>
    Public Shared Function FileNoHavehWnd(hWnd As Integer) As Integer
        Return GetWindowLongA(hWnd, GWL_HINSTANCE)
    End Function
#Region "函数名称:LoadFont(Byval MyCombox As ComboBox,Optional Byval DefaultFont As String=""宋体"")"

    ''' <param name="DefaultFont">默认显示字体名称</param>
    ''' <remarks>加载系统所安装的所有字体到字库</remarks>
    Public Shared Sub LoadFont(ByVal MyCombox As ComboBox, Optional ByVal DefaultFont As String = "宋体")
        ' DisplayMember is set before DataSource so the bound list uses it from the start, and
        ' Text is set last so the default font is matched against the filled list.
        MyCombox.DisplayMember = "[DisplayMember]"
        MyCombox.DataSource = New System.Drawing.Text.InstalledFontCollection().Families
        MyCombox.Text = DefaultFont
    End Sub

#End Region
    Public Shared Function GetWordColor(c As Color) As WdColor
        ' ToWin32 packs the color as 0x00BBGGRR, the same layout WdColor uses, so pure red
        ' (255,0,0) becomes 255 and pure blue becomes 16711680.
        Return ColorTranslator.ToWin32(c)
    End Function
    ''' <summary>
    ''' 颜色索引转为十六进制
    ''' </summary>
    ''' <param name="ColorIndex"></param>
    Public Shared Function FromColorTo16(ColorIndex As Integer) As String
        ' Converts to lowercase hex and drops the first two digits: 305419896 is "12345678" and
        ' yields "345678".
        Return Convert.ToString(ColorIndex, 16).Substring(2)
    End Function
    Public Shared Function isNotNullWordContent(filePath As String) As Boolean
        Dim fs As System.IO.Stream
        Dim flag As Boolean
        ' FileMode.Open needs an existing file, so a missing path throws instead of returning
        ' False.
        fs = New System.IO.FileStream(filePath, System.IO.FileMode.Open)
        ' Only a zero-byte file is rejected, and the stream is closed on both branches before
        ' returning.
        flag = fs.Length = 0
        If flag Then
            fs.Close()
            MessageBox.Show("[message]", "[caption]")
            Return False
        Else
            fs.Close()
        End If
        Return True
    End Function

    ''' <summary>
    ''' 复制一个新文档在这个地址
    ''' </summary>
    ''' <param name="spath">被复制文件地址</param>
    ''' <param name="dpath">复制到目标目录</param>
    Public Shared Sub xml_CopyNewDocOverOldpath(ActiveDoc As Microsoft.Office.Interop.Word.Document, spath As String, dpath As String)
        Try
            ' Alerts are off so Close does not prompt, and the Finally block passes alert and
            ' update state back to AppUpdateAndDisplayAlerts whether or not a step throws.
            WordAddin.AppGlobals.WordApp.DisplayAlerts = WdAlertLevel.wdAlertsNone
            ' The document is saved and closed first so Word no longer holds the file at dpath
            ' when it is copied and deleted.
            ActiveDoc.Close(SaveChanges:=True)
            ' The backup goes under ProcessedPath and is named from the target's base name, a
            ' yyyyMMddHHmmss timestamp and its extension, so replacements made in different
            ' seconds keep separate backups.
            Dim str As String = Path.Combine(WordAddin.AppGlobals.ProcessedPath, "[folder]",
                                    String.Format("[file name format]", Path.GetFileNameWithoutExtension(dpath), Now.ToString("yyyyMMddHHmmss"), Path.GetExtension(dpath)))
            File.Copy(dpath, str, True)
            File.Delete(dpath)
            Dim MyDoc As Microsoft.Office.Interop.Word.Document
            ' The copy from spath is repeated until dpath exists, and only then is the new file
            ' opened in the shared Word instance.
            While Not File.Exists(dpath)
                File.Copy(spath, dpath, True)
            End While
            Call WordAddin.AppGlobals.WordApp.Documents.Open(dpath)
        Catch ex As Exception
            MessageBox.Show(ex.ToString, "错误", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            CToolUtils.AppUpdateAndDisplayAlerts(True, WordAddin.AppGlobals.WordApp)
        End Try
    End Sub

    Public Shared Function creatWordApp() As NetOffice.WordApi.Application
        Dim wdApp As NetOffice.WordApi.Application
        wdApp = New NetOffice.WordApi.Application
        ' Links are not refreshed on open, and the instance is made visible and brought forward
        ' before the caller gets it.
        wdApp.Options.UpdateLinksAtOpen = False
        wdApp.Visible = True
        wdApp.Activate()
        Return wdApp
    End Function
#Region "身份证验证"
    Public Shared Function IdCardCheck(ByVal IDcard As String) As Boolean
        Dim Expidcard As String
        ' Both ends are anchored, so only text made of 15 to 17 digits plus one digit, x
        ' or X passes.
        Expidcard = "(^\d{15,17}[\d|x|X]{1}$)"  '身份证正则表达式
        Dim RegIdCard As New Regex(Expidcard) '初始化表达式
        IdCardCheck = RegIdCard.IsMatch(IDcard)
    End Function
#End Region

    Public Shared Function OpenFileDialoge(ByVal Title As String, ByVal Filter As String, Optional ByVal InitialDirectory As String = Nothing) As String
        Dim ofd As OpenFileDialog = New OpenFileDialog
        ofd.FileName = ""
        ofd.Title = Title
        ofd.Multiselect = False
        ofd.Filter = Filter
        ' Only Nothing falls back to ProcessedPath; an empty string is passed through as the
        ' initial directory.
        If InitialDirectory Is Nothing Then
            ofd.InitialDirectory = WordAddin.AppGlobals.ProcessedPath
        Else
            ofd.InitialDirectory = InitialDirectory
        End If
        ofd.ShowDialog()
        Dim selectedFile As String = ofd.FileName
        ' Cancelling leaves FileName empty, so the method returns Nothing both on cancel and when
        ' the chosen path does not exist.
        If (Len(selectedFile) > 0 And File.Exists(selectedFile)) Then
            Return selectedFile
        End If
        Return Nothing
    End Function
    Public Shared Function SaveFileDialoge(ByVal Title As String, ByVal Filter As String, Optional ByVal InitialDirectory As String = Nothing, Optional FileName As String = "") As String
        Dim ofd As SaveFileDialog = New SaveFileDialog
        ofd.FileName = FileName
        ofd.Title = Title
        ofd.Filter = Filter
        ' Existence is not checked, so a new file name can be returned; any dialog result other
        ' than OK gives Nothing.
        ofd.CheckFileExists = False
        If InitialDirectory Is Nothing Then
            ofd.InitialDirectory = WordAddin.AppGlobals.ProcessedPath
        Else
            ofd.InitialDirectory = InitialDirectory

        End If
        If (ofd.ShowDialog = DialogResult.OK) Then
            Return ofd.FileName
        End If
        Return Nothing
    End Function
    ''' <summary>The decimal digits of a number (Calculatedecimalnumber counts them: "0.7539" gives 4).</summary>
    Private Shared NumberPattern As New Regex("(?<=\.)\d+")
    Private Shared _secondaryPattern As Regex
    ''' <summary>
    ''' 最后一行第一列文字
    ''' </summary>
    Public Shared LastRowFirstColTextReg As Regex
    Public Shared SetBottomBorderDif As Boolean
End Class
