' Shared helpers for a Windows Forms program: checks on form fields and text formats, plus
' gathering of licensing settings. ReadSettings and SearchCheckInfo both read a fixed list of
' registry value names through MWriteOrReadReg.ReadRegistry into a dictionary. SearchCheckInfo
' also adds a CPU-plus-BIOS serial and the module-level SoftName, then flattens everything into
' lowercase key=value pairs. SoftName must be assigned before SearchCheckInfo is called, since its
' current value is read at that moment. Failures in either reader are shown in an error message
' box rather than thrown.
Imports System.IO
Imports MessageCatalog

Public Module MPublic
    Public Const host = "http://203.0.113.10:9090"
    ''' <summary>
    ''' Directory part of the assembly CodeBase, with every occurrence of one resource string
    ''' removed by Replace; computed once when the module is first used.
    ''' </summary>
    Public MyAppPath As String = Replace(Path.GetDirectoryName(Reflection.Assembly.GetExecutingAssembly.GetName.CodeBase), ResourceStrings.QYckCMcPOI(4112), "")
    Public authorizeStatus As Boolean = False
    Public SoftName As String
    Public CompanyName As String

    '-------------------------------------------------------
    '  检查重要控件填写
    '------------------------------------------------------
    Public Function AllMustFillControl(ByVal Myform As Form, ByVal NoFillControlStyle As String()) As Object
        ' Only the direct children of the form's first control are scanned, and nested containers
        ' are not descended into; a form with no controls raises an out-of-range error here.
        For Each Me_Object As Object In Myform.Controls.Item(0).Controls
            Dim c As Control
            c = CType(Me_Object, Control)
            ' Controls whose type name (e.g. "Label") is in the exclusion list are skipped; Len of
            ' an empty or Nothing Text is 0, so any other blank control returns False at once.
            If NoFillControlStyle.Contains(CStr(c.GetType.Name)) Then
                Continue For
            End If
            If Len(c.Text) = 0 Then
                Return False
            End If
        Next
        Return True
    End Function

    '-------------------------------------------------------
    '  函数：检查电话号码
    '  返回：True 返回正确，Flase 返回错误
    '-------------------------------------------------------
    Public Function CheckPhone(ByVal Phone As String) As Boolean
        ' The pattern has no anchors, so IsMatch succeeds if an 11-digit run starting with 1 and
        ' then 3, 5 or 8 appears anywhere: "x13812345678y" passes, while "12812345678" fails.
        Dim strPhone As Text.RegularExpressions.Regex = New Text.RegularExpressions.Regex("[1][358][0-9]{9}")
        Return strPhone.IsMatch(Phone)
    End Function

    '-------------------------------------------------------
    '  函数：检查Email格式
    '  返回：True 返回正确，Flase 返回错误
    '-------------------------------------------------------
    Public Function CheckEmail(ByVal Email As String) As Boolean
        Dim strEmail As Text.RegularExpressions.Regex = New Text.RegularExpressions.Regex("[_a-zA-Z0-9]+@[_a-zA-Z0-9]+(\.[_a-zA-Z0-9]+)*(\.[a-zA-Z]{2,3})")
        Return strEmail.IsMatch(Email)
    End Function

    Public Sub ClearRegIni(ByVal SoftName As String)
        Dim strMyReg As New Dictionary(Of String, String)

        Dim strReg As String() = {ResourceStrings.QYckCMcPOI(4182), ResourceStrings.QYckCMcPOI(2580), ResourceStrings.QYckCMcPOI(4200), ResourceStrings.QYckCMcPOI(4238), ResourceStrings.QYckCMcPOI(4256),
            ResourceStrings.QYckCMcPOI(4270), ResourceStrings.QYckCMcPOI(4292), ResourceStrings.QYckCMcPOI(1574), ResourceStrings.QYckCMcPOI(4320), ResourceStrings.QYckCMcPOI(4344),
            ResourceStrings.QYckCMcPOI(2594), ResourceStrings.QYckCMcPOI(2610), ResourceStrings.QYckCMcPOI(4370), ResourceStrings.QYckCMcPOI(294), ResourceStrings.QYckCMcPOI(4384)}
        ' Dictionary.Add throws ArgumentException on a repeated key, so the listed names must be
        ' distinct.
        For Each Reg As String In strReg
            strMyReg.Add(Reg, "")
        Next
    End Sub

    '-------------------------------------------------------
    '  读配置信息
    '-------------------------------------------------------
    Public Function ReadSettings() As Dictionary(Of String, String)
        Try
            Dim strReg As String() = {ResourceStrings.QYckCMcPOI(62), ResourceStrings.QYckCMcPOI(140), ResourceStrings.QYckCMcPOI(122), ResourceStrings.QYckCMcPOI(2624), ResourceStrings.QYckCMcPOI(2046),
            ResourceStrings.QYckCMcPOI(2074), ResourceStrings.QYckCMcPOI(2126), ResourceStrings.QYckCMcPOI(2100), ResourceStrings.QYckCMcPOI(2030), ResourceStrings.QYckCMcPOI(2156),
            ResourceStrings.QYckCMcPOI(2170), "User_SerialNumber", "SoftName", ResourceStrings.QYckCMcPOI(4404)}
            Dim strMyReg As New Dictionary(Of String, String)
            For Each Reg As String In strReg
                ' Each name is looked up in the registry and stored under itself; a repeated name
                ' in the list would make Add throw and land in the Catch.
                strMyReg.Add(Reg, MWriteOrReadReg.ReadRegistry(Reg))
            Next
            Return strMyReg
        Catch ex As Exception
            ' After the message box the function ends without a Return, so the caller receives
            ' Nothing.
            MessageBox.Show(ex.ToString, ResourceStrings.QYckCMcPOI(356), MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally

        End Try
    End Function

    '-------------------------------------------------------
    '  获取授权信息
    '-------------------------------------------------------
    Public Function SearchCheckInfo() As String
        Try
            Dim strReg As String() = {ResourceStrings.QYckCMcPOI(62), ResourceStrings.QYckCMcPOI(2126), ResourceStrings.QYckCMcPOI(2100), ResourceStrings.QYckCMcPOI(2030), ResourceStrings.QYckCMcPOI(2156), ResourceStrings.QYckCMcPOI(2170)}
            Dim strMyReg As New Dictionary(Of String, String)
            For Each Reg As String In strReg
                strMyReg.Add(Reg, MWriteOrReadReg.ReadRegistry(Reg))
            Next
            ' The serial is the CPU ID text followed directly by the BIOS ID, with no separator.
            Dim SerialNumber As String = MComputerInfo.GetCpuID + MComputerInfo.GetBiosId()
            strMyReg.Add("User_SerialNumber", SerialNumber)
            strMyReg.Add("SoftName", SoftName)
            Dim TmpStrList As New List(Of String)
            For Each key As KeyValuePair(Of String, String) In strMyReg
                ' Keys are lowercased and each pair gets a leading ampersand, e.g. key SoftName
                ' with value X becomes "&softname=X"; the pairs are then joined with a separator
                ' taken from the resource strings.
                TmpStrList.Add(String.Format("&{0}={1}", key.Key.ToLower, key.Value))
            Next
            Return Join(TmpStrList.ToArray, ResourceStrings.QYckCMcPOI(4436))
        Catch ex As Exception
            ' On failure the message box takes the place of the result, and Nothing is returned.
            MessageBox.Show(ex.ToString, ResourceStrings.QYckCMcPOI(356), MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally

        End Try
    End Function
End Module
