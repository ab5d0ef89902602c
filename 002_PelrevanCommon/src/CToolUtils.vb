' Shared helpers for file locks, hashing, Office documents and timestamps. isOpened decides
' whether SaveAsCopyWordAndExcel saves the open document and copies it, or just returns the
' original path. IsExcelNameExist looks up a name through GetExcelName, which tries sheet scope
' first and then workbook scope. The timestamp functions come in matching pairs around two epochs:
' 1970-01-01 08:00 and 1970-01-01 00:00. Two variants list workbook names containing "bookmark_",
' one through running Excel via COM and one through NPOI.
Imports System.IO
Imports System.Text.RegularExpressions
Imports DocumentFormat.OpenXml
Imports DocumentFormat.OpenXml.Wordprocessing
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel
Imports NPOI.SS.UserModel

Public Class CToolUtils
    ''' <summary>
    ''' 第0.00行加总数
    ''' </summary>
    Public Shared HejiRowLineDoubleReg As Regex

    Public Shared XiaojiRowLineSingleReg As Regex

    Public Shared SumCellReg As Regex

    Public Shared ShitongZero As Regex

    Public Shared TableDescrReg As Regex

    ''' <summary>
    ''' Builds every pattern once, before any shared member of the class is first used.
    ''' </summary>
    Shared Sub New()
        ' In these two patterns each dot matches any single character, so 0.00 finds a match in
        ' 10.005 as well as in 0.00.
        HejiRowLineDoubleReg = New Regex("0.00.00")
        XiaojiRowLineSingleReg = New Regex("0.00")
        ' {2}? is a lazy exact count, so this still needs exactly two digits after a literal dot
        ' at the end, e.g. "1234.56".
        SumCellReg = New Regex("\d+\.\d{2}?$")
        ShitongZero = New Regex("0.00$")
        ' The greedy .* puts everything before the last full-width "（" into the group "name", e.g.
        ' "资产负债表（元）" gives "资产负债表".
        TableDescrReg = New Regex("(?<name>.*\s*)\（")
    End Sub

    Private Declare Function _lopen Lib "kernel32.dll" (ByVal lpPathName As String, ByVal iReadWrite As Integer) As IntPtr
    Private Declare Function CloseHandle Lib "kernel32.dll" (ByVal hObject As IntPtr) As Boolean
    Private Shared ReadOnly InvalidHandleValue As IntPtr = New IntPtr(-1)

    ''' <summary>
    ''' Returns True when the file exists but cannot be opened read-write with FileShare.None. Any
    ''' exception counts as opened, including a lock held by Excel or Word and a denied permission.
    ''' A missing file gives False.
    ''' </summary>
    Public Shared Function isOpened(ByVal filePath As String) As Boolean
        Dim vHandle As IntPtr                   '声明文件句柄
        Dim vOpen As Boolean                    '声明文件是否已经打开的变量
        If File.Exists(filePath) Then
            Try
                File.Open(filePath, FileMode.Open, FileAccess.ReadWrite, FileShare.None).Close()
                vOpen = False
            Catch
                vOpen = True
            End Try
        Else
            vOpen = False
        End If
        Return vOpen
    End Function

    Public Shared Sub CloseIntptr(ByVal filePath As String)
        Dim vHandle As IntPtr
        ' Opens the path through _lopen with flag value 66, then closes whatever handle comes
        ' back.
        vHandle = _lopen(filePath, 66)
        CloseHandle(vHandle)
    End Sub

    ''' <summary>
    ''' Returns the MD5 of the UTF-8 bytes of sDataIn as 32 lowercase hex characters.
    ''' </summary>
    Public Shared Function getMD5(ByVal sDataIn As String) As String

        Dim bytValue As Byte()
        Dim bytHash As Byte()
        Dim sTemp As String

        Dim i As Integer       '定行范围
        Dim j As Integer = 0    '定列范围

        Dim md5Hasher = New System.Security.Cryptography.MD5CryptoServiceProvider

        bytValue = System.Text.Encoding.UTF8.GetBytes(sDataIn)
        bytHash = md5Hasher.ComputeHash(bytValue)
        md5Hasher.Clear()

        sTemp = ""

        i = bytHash.Length - 1
        While (j <= i)
            ' Each byte becomes two hex digits; e.g. 0x0A formats as "a" and is padded to "0a", so
            ' every byte adds exactly two characters.
            sTemp += bytHash(j).ToString("x").PadLeft(2, "0"c)
            j = j + 1
        End While

        getMD5 = sTemp.ToLower

    End Function


    Public Shared Function CreatWordApp(ByVal WordPath As String) As NetOffice.WordApi.Application
        Dim WordApp As NetOffice.WordApi.Application
        WordApp = New NetOffice.WordApi.Application
        ' Turns off link updating so opening WordPath does not refresh linked content.
        CType(WordApp.Options, NetOffice.WordApi.Options).UpdateLinksAtOpen = False
        WordApp.Visible = True
        WordApp.Activate()
        WordApp.Documents.Open(WordPath)
        WordApp = Nothing
    End Function


    ''' <summary>
    ''' excel是否存在区域
    ''' </summary>
    ''' <param name="Sheet"></param>
    ''' <param name="AreaName"></param>
    ''' <returns></returns>
    Public Shared Function IsExcelNameExist(ByVal Sheet As Worksheet, ByVal AreaName As String, Optional ByVal DelRef As Boolean = False) As Boolean
        ' Any exception on the way, such as Range failing for an unknown name, makes the result
        ' False.
        Try
            If Sheet.Range(AreaName) Is Nothing Then
                Return False
            ElseIf GetExcelName(Sheet, AreaName).RefersToLocal.ToString().Contains("#REF") Then
                ' After Delete, no Return is reached, so the function returns the Boolean default
                ' False.
                If DelRef Then
                    GetExcelName(Sheet, AreaName).Delete()
                Else
                    Return False
                End If
            Else
                Return True
            End If
        Catch ex As Exception
            Return False
        Finally

        End Try
    End Function

    ''' <summary>
    ''' Looks up the name in the sheet's Names first. If that throws, it retries in the parent
    ''' workbook's Names, so workbook-level names are found too.
    ''' </summary>
    Private Shared Function GetExcelName(ByVal Sheet As Worksheet, ByVal AreaName As String) As Excel.Name
        Try
            Return Sheet.Names.Item(AreaName)
        Catch ex As Exception
            Return CType(Sheet.Parent, Workbook).Names.Item(AreaName)
        End Try
    End Function


    ''' <summary>
    ''' Appends an empty bookmark, with start and end sharing one GUID Id, as the last children of a
    ''' target element. With TableorDocVar the name is "tabvar" plus Index, e.g. Index 3 gives
    ''' "tabvar3"; otherwise it is "docvar3" and Localobject must be a Run.
    ''' </summary>
    Public Shared Sub AddUpdateXMLError(ByVal TableorDocVar As Boolean, ByVal Localobject As OpenXmlElement, ByVal Index As Integer, Optional ByVal IsDeleteTable As Boolean = False)
        Dim BookmarkStartName As String
        Dim BookmarkStart As BookmarkStart
        Dim BookmarkEnd As BookmarkEnd
        Dim RandomId As Guid
        RandomId = Guid.NewGuid()
        Dim GuidId = RandomId.ToString
        If TableorDocVar Then
            BookmarkStartName = String.Format("tabvar{0}", Index)
            If Not IsDeleteTable Then
                ' Targets the first paragraph of the first cell of the first row. First throws if
                ' the table has no row, cell or paragraph.
                Localobject = Localobject.Elements(Of TableRow).First.Elements(Of TableCell).First.Elements(Of Paragraph).First
            Else
                ' For a deleted table the bookmark goes on the first run of the paragraph before
                ' it, or on that paragraph when it has no run. An empty paragraph is added before
                ' the table when none precedes it.
                Dim PrevParagraph As Paragraph = Localobject.PreviousSibling(Of Paragraph)
                If PrevParagraph Is Nothing Then PrevParagraph = Localobject.InsertBeforeSelf(New Paragraph())
                Localobject = If(CType(PrevParagraph.Descendants(Of Run).FirstOrDefault, OpenXmlElement), PrevParagraph)
            End If
        Else
            Localobject = CType(Localobject, Run)
            BookmarkStartName = String.Format("docvar{0}", Index)
        End If
        BookmarkStart = New BookmarkStart()
        BookmarkStart.Name = BookmarkStartName
        BookmarkStart.Id = GuidId

        BookmarkEnd = New BookmarkEnd()

        BookmarkEnd.Id = GuidId

        Localobject.AppendChild(Of BookmarkStart)(BookmarkStart)

        Localobject.AppendChild(Of BookmarkEnd)(BookmarkEnd)
    End Sub

    ''' <summary>
    ''' 秒转换为日期
    ''' </summary>
    ''' <param name="timestamp"></param>
    ''' <returns></returns>
    Public Shared Function GetDateTimeSeconds(ByVal timestamp As Long) As DateTime
        ' A tick is 100 ns, so seconds are multiplied by 10,000,000. A timestamp of 0 gives
        ' 1970-01-01 08:00, and 86400 gives 1970-01-02 08:00.
        Dim time As Long = timestamp * 10000000
        Dim dateStart As DateTime = New DateTime(1970, 1, 1, 8, 0, 0)
        Dim ticks As Long = dateStart.Ticks + time
        Dim dt As DateTime = New DateTime(ticks)
        Return dt
    End Function

    ''' <summary>
    ''' 时间转秒级时间戳
    ''' </summary>
    ''' <param name="dt">时间</param>
    ''' <returns>时区:东八区</returns>
    Public Shared Function GetTimeStampSeconds(ByVal dt As DateTime) As Long
        Dim dateStart As DateTime = New DateTime(1970, 1, 1, 8, 0, 0)
        ' Subtraction ignores DateTime.Kind, so dt is taken as a UTC+8 wall-clock time.
        Dim ts As TimeSpan = dt - dateStart
        ' Convert.ToInt64 rounds fractional seconds to the nearest whole number, with halves going
        ' to the even value, rather than truncating.
        Return Convert.ToInt64(ts.TotalSeconds)
    End Function
    ''' <summary>
    ''' 毫秒级时间戳转时间
    ''' </summary>
    ''' <param name="timestamp"></param>
    ''' <returns>时区:东八区</returns>
    Public Shared Function GetDateTimeMilliseconds(ByVal timestamp As Long) As DateTime
        ' Milliseconds are multiplied by 10,000 ticks each.
        Dim time As Long = timestamp * 10000
        Dim dateStart As DateTime = New DateTime(1970, 1, 1, 8, 0, 0)
        Dim ticks As Long = dateStart.Ticks + time
        Dim dt As DateTime = New DateTime(ticks)
        Return dt
    End Function
    ''' <summary>
    ''' 时间转毫秒级时间戳
    ''' </summary>
    ''' <param name="dt">时间</param>
    ''' <returns>时区:东八区</returns>
    Public Shared Function GetTimeStampMilliseconds(ByVal dt As DateTime) As Long
        Dim dateStart As DateTime = New DateTime(1970, 1, 1, 8, 0, 0)
        Dim ts As TimeSpan = dt - dateStart
        Return Convert.ToInt64(ts.TotalMilliseconds)
    End Function
    ''' <summary>
    ''' 秒级时间戳转时间（unix0时区：0时区）
    ''' </summary>
    ''' <param name="timestamp"></param>
    ''' <returns>时区:0时区</returns>
    Public Shared Function GetUnixDateTimeSeconds(ByVal timestamp As Long) As DateTime
        Dim time As Long = timestamp * 10000000
        ' Same arithmetic as the UTC+8 variants, but from midnight, so 0 gives 1970-01-01 00:00.
        Dim dateStart As DateTime = New DateTime(1970, 1, 1, 0, 0, 0)
        Dim ticks As Long = dateStart.Ticks + time
        Dim dt As DateTime = New DateTime(ticks)
        Return dt
    End Function
    ''' <summary>
    ''' 秒转unix时间戳 unix0时区：0时区
    ''' </summary>
    ''' <param name="dt">时间</param>
    ''' <returns>时区:0时区</returns>
    Public Shared Function GetUnixTimeStampSeconds(ByVal dt As DateTime) As Long
        Dim dateStart As DateTime = New DateTime(1970, 1, 1, 0, 0, 0)
        Dim ts As TimeSpan = dt - dateStart
        Return Convert.ToInt64(ts.TotalSeconds)
    End Function
    ''' <summary>
    ''' 毫秒级时间戳转时间（unix时区：0时区）
    ''' </summary>
    ''' <param name="timestamp"></param>
    ''' <returns>时区:0时区</returns>
    Public Shared Function GetUnixDateTimeMilliseconds(ByVal timestamp As Long) As DateTime
        Dim time As Long = timestamp * 10000
        Dim dateStart As DateTime = New DateTime(1970, 1, 1, 0, 0, 0)
        Dim ticks As Long = dateStart.Ticks + time
        Dim dt As DateTime = New DateTime(ticks)
        Return dt
    End Function
    ''' <summary>
    ''' 时间转毫秒级时间戳
    ''' </summary>
    ''' <param name="dt">时间</param>
    ''' <returns>时区:0时区</returns>
    Public Shared Function GetUnixTimeStampMilliseconds(ByVal dt As DateTime) As Long
        Dim dateStart As DateTime = New DateTime(1970, 1, 1, 0, 0, 0)
        Dim ts As TimeSpan = dt - dateStart
        Return Convert.ToInt64(ts.TotalMilliseconds)
    End Function

    ''' <summary>
    ''' 获取书签区域名
    ''' </summary>
    ''' <param name="ExcelPath"></param>
    ''' <returns></returns>
    Public Shared Function BackBookJds_Com(ByVal ExcelPath As String) As List(Of CExcelRangeName)
        Dim bookjds As New List(Of CExcelRangeName)
        ' GetObject with an empty class name returns the workbook for ExcelPath from the running
        ' Excel, or opens it.
        Dim book = CType(GetObject(ExcelPath, vbNullString), Microsoft.Office.Interop.Excel.Workbook)
        For Each jd As Excel.Name In book.Names
            With jd
                ' The "bookmark_" match ignores case.
                If .NameLocal.ToLower.Contains("bookmark_") Then
                    ' For RefersToLocal "='Sheet 1'!$A$1:$B$2" the address is "$A$1:$B$2" and the
                    ' sheet is Sheet 1 without "=" and quotes, with doubled quotes collapsed.
                    ' AreaName keeps only the text after "bookmark_", e.g. "bookmark_Total" gives
                    ' "Total".
                    bookjds.Add(New CExcelRangeName With {
                                .Address = jd.RefersToLocal.ToString.Split("!"c)(1),
                                .ExcelPath = ExcelPath,
                                .AreaName = Split(jd.Name, "bookmark_")(1),
                                .SheetName = jd.RefersToLocal.ToString.Split("!"c)(0).TrimStart("="c).Trim("'"c).Replace("''", "'")
                                })
                End If
            End With
        Next
        Return bookjds
    End Function

    ''' <summary>
    ''' 获取书签区域名
    ''' </summary>
    ''' <param name="ExcelPath"></param>
    ''' <returns></returns>
    Public Shared Function BackBookJds_Npoi(ByVal ExcelPath As String) As List(Of CExcelRangeName)
        Dim bookjds As New List(Of CExcelRangeName)
        Dim book As IWorkbook = CNpoiExcelReaderHelper.GetIWorkBook(ExcelPath)
        For Each jd As IName In book.GetAllNames()
            If jd.NameName.ToLower.Contains("bookmark_") Then
                ' Unlike the COM variant, AreaName keeps the full name including its prefix, and
                ' SheetName comes from the name's own sheet scope.
                bookjds.Add(New CExcelRangeName With {
                            .Address = jd.RefersToFormula.Split("!"c)(1),
                            .ExcelPath = ExcelPath,
                            .AreaName = jd.NameName,
                            .SheetName = jd.SheetName
                            })
            End If
        Next
        Return bookjds
    End Function

    ''' <summary>
    ''' 返回可视行数
    ''' </summary>
    ''' <param name="Rng"></param>
    Public Shared Function ExcelRngVisibleRowCount(ByVal Rng As Range) As Integer

        Dim Count As Integer = 0

        Dim FirstRow As Integer
        Dim LastRow As Integer
        Dim CountRows As Integer
        Dim LoopRows As Integer
        Dim FirRowMerge As Boolean

        ' Takes the row of the first and last cell of the range.
        FirstRow = Rng.Cells(1).Row
        LastRow = Rng.Cells(Rng.Count).Row
        FirRowMerge = FirstRow = LastRow

        ' A range inside one row counts as 1 whether or not that row is hidden.
        If FirRowMerge Then
            Count = 1
        Else
            CountRows = LastRow - FirstRow + 1

            For LoopRows = 1 To CountRows
                ' Rng(LoopRows, 1) is relative to the range's top-left cell, so each loop step
                ' checks one sheet row in order. For rows 3 to 7 with row 5 hidden the count is 4.
                If Rng(LoopRows, 1).Rows.Hidden = False Then
                    Count = Count + 1
                End If
            Next
        End If

        Return Count

    End Function

    Public Shared Async Function SaveAsCopyWordAndExcel(Path As String) As Task(Of String)
        Dim NewPath As String

        ' The work runs on a thread-pool thread, so the caller is not blocked while Office saves
        ' or while the file is copied.
        Await Task.Run(Sub()
                           Dim exten As String = IO.Path.GetExtension(Path).ToLower()
                           NewPath = IO.Path.Combine(CommonPath.TempPath, "debug文件", IO.Path.GetFileName(Path))

                           ' Only a locked file, taken to be open in Word or Excel, is saved and
                           ' copied. An unlocked file is returned unchanged without copying.
                           If isOpened(Path) Then
                               ' Contains(".doc") and Contains(".xls") also accept .docx, .docm,
                               ' .xlsx and .xlsm. Any other locked extension is copied without a
                               ' save.
                               If exten.Contains(".doc") Then
                                   Dim Doc = CType(GetObject(Path, vbNullString), Word.Document)
                                   If Not Doc.Saved Then
                                       Doc.Save()
                                   End If
                               ElseIf exten.Contains(".xls") Then
                                   Dim Book = CType(GetObject(Path, vbNullString), Excel.Workbook)
                                   If Not Book.Saved Then
                                       Book.Save()
                                   End If
                               End If
                           Else
                               NewPath = Path
                               Return
                           End If

                           ' Overwrites an earlier copy of the same name in the "debug文件" folder
                           ' under CommonPath.TempPath. File.Copy needs that folder to exist.
                           IO.File.Copy(Path, NewPath, True)
                       End Sub)

        Return NewPath
    End Function

    Public Class CheckNetwork
        Public Declare Function InternetGetConnectedState Lib "wininet.dll" (ByRef conState As Integer, ByVal reader As Integer) As Boolean
        Public Shared ReadOnly Property IsNetworkConnected As Boolean
            Get
                Dim conState As Integer = 0
                ' Returns NetworkInterface.GetIsNetworkAvailable, which reports whether any
                ' network interface is up; the wininet declaration is not called here.
                Return System.Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable()
            End Get
        End Property
    End Class

End Class
