''' <summary>
''' Shared helpers for string cleanup, date normalization and URL encoding; the methods are
''' independent, share only the regex below, and need no call order.
''' </summary>
Public Class CStringUtils
    ''' <summary>
    ''' Matches any single character that is not a word character, so replacing matches with nothing
    ''' keeps only letters, digits and underscores.
    ''' </summary>
    Public Shared ReplaceReg As Text.RegularExpressions.Regex = New Text.RegularExpressions.Regex("[^\w]")

    ''' <summary>
    ''' 去除隐藏符号
    ''' </summary>
    Public Shared Function ReplaceHideChar(ByVal Value As Object) As String
        ' "&nbsp;" is removed first because the regex alone would strip only "&" and ";", turning
        ' "a&nbsp;b" into "anbspb" instead of "ab".
        Return ReplaceReg.Replace(CStr(Value).Replace("&nbsp;", ""), "")
    End Function

    ''' <summary>
    ''' 日期类型、浮点类型的值转成日期
    ''' </summary>
    Public Shared Function DoubleToDate(ByVal Value As String) As String
        Dim date1 As DateTime
        Dim number As Double
        ' Date text is tried before numbers; input that parses as neither is returned unchanged.
        If DateTime.TryParse(Value, date1) Then
            Value = date1.ToShortDateString
        ElseIf Double.TryParse(Value, number) Then
            ' The number is an OLE Automation date, so its whole part counts days and its fraction
            ' a time of day.
            Value = DateTime.FromOADate(number)
            Value = CDate(Value).ToShortDateString
        End If
        Return Value
    End Function


    ''' <summary>
    ''' 编码URL
    ''' </summary>
    ''' <param name="Str">要编码的字符串 </param>
    ''' <param name="Style">类型，0:UTF8,1:GB2312,2:Unicode </param>
    Public Shared Function UrlEncode(ByVal Str As String, ByVal Style As Byte) As String
        ' Any Style other than 0, 1 or 2 falls through and returns Nothing.
        Select Case Style
            Case 0
                Return System.Web.HttpUtility.UrlEncode(Str, System.Text.Encoding.UTF8())
            Case 1
                Return System.Web.HttpUtility.UrlEncode(Str, System.Text.Encoding.GetEncoding("GB2312"))
            Case 2
                Return System.Web.HttpUtility.UrlEncode(Str, System.Text.Encoding.Unicode())
        End Select
        Return Nothing
    End Function

    ''' <summary>
    ''' 解码URL
    ''' </summary>
    ''' <param name="Str">要解码的字符串</param>
    ''' <param name="Style">类型，0:UTF8,1:GB2312,2:Unicode </param>
    Public Shared Function UrlDecode(ByVal Str As String, ByVal Style As Byte) As String
        ' Decoding must use the same Style as the encoding, or multi-byte characters come back
        ' garbled.
        Select Case Style
            Case 0
                Return System.Web.HttpUtility.UrlDecode(Str, System.Text.Encoding.UTF8())
            Case 1
                Return System.Web.HttpUtility.UrlDecode(Str, System.Text.Encoding.GetEncoding("GB2312"))
            Case 2
                Return System.Web.HttpUtility.UrlDecode(Str, System.Text.Encoding.Unicode())
        End Select
        Return Nothing
    End Function
End Class
