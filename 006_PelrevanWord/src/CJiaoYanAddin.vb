''' <summary>
''' Exposes one shared Regex field that any code can read or reassign.
''' </summary>
Public Class CJiaoYanAddin
    Public Shared AddinTextReg As New System.Text.RegularExpressions.Regex("")

End Class
