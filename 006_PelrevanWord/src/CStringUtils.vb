' Strips control characters U+0000 through U+001F from a value, using one shared regex built in
' the static constructor.
Imports System.Text.RegularExpressions

Public Class CStringUtils
    Public Shared ReplaceReg As Regex
    Shared Sub New()
        ReplaceReg = New Regex("[\u0000-\u001F]")
    End Sub
    Public Sub New()
    End Sub
    Public Shared Function ReplaceHideChar(Value As Object) As String
        ' Nothing becomes an empty string.
        Return ReplaceReg.Replace(If(CStr(Value), ""), "").Replace(vbVerticalTab, "")
    End Function
End Class
