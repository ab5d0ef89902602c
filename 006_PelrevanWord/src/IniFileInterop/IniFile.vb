' Declares private ANSI kernel32 functions that read and write keyed values in INI profile files.
Imports Pelrevan.Word
Namespace Global.IniFileInterop
    Module IniFile
        ''' <summary>
        ''' lpReturnedString must be a preallocated buffer of nSize characters; the result counts
        ''' the characters copied into it.
        ''' </summary>
        Private Declare Ansi Function GetPrivateProfileString Lib "kernel32" Alias "GetPrivateProfileStringA" (ByVal lpAppName As String, ByVal lpKeyName As String, ByVal lpDefault As String, ByVal lpReturnedString As String, ByVal nSize As Integer, ByVal lpFileName As String) As Integer
        Private Declare Ansi Function WritePrivateProfileString Lib "kernel32" Alias "WritePrivateProfileStringA" (ByVal lpAppName As String, ByVal lpKeyName As String, ByVal lpString As String, ByVal lpFileName As String) As Integer
    End Module
End Namespace
