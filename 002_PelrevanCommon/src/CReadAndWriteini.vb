Imports System.Runtime.InteropServices.Marshal

Public Class CReadAndWriteini
    Public Shared Function ReadIni(ByVal Section As String, ByVal AppName As String, ByVal lpDefault As String, ByVal FileName As String) As String
        Dim sTemp As String = ""
        ' Values longer than 1499 characters come back truncated, because the API keeps room for
        ' the terminating null.
        sTemp = LSet(sTemp, 1500)
        GetPrivateProfileString(Section, AppName, lpDefault, sTemp, Len(sTemp), FileName)
        ReadIni = Left(sTemp, InStr(sTemp, Chr(0)) - 1)
    End Function

    ''' <summary>
    ''' Returns nonzero on success. Passing Nothing as the value deletes the key.
    ''' </summary>
    Public Shared Function WriteIni(ByVal Section As String, ByVal AppName As String, ByVal lpDefault As String, ByVal FileName As String) As Long
        WriteIni = WritePrivateProfileString(Section, AppName, lpDefault, FileName)
    End Function

    ''' <summary>
    ''' The ANSI entry points convert text through the system code page.
    ''' </summary>
    Private Declare Function GetPrivateProfileString Lib "kernel32" Alias "GetPrivateProfileStringA" (ByVal lpApplicationName As String, ByVal lpKeyName As String, ByVal lpDefault As String, ByVal lpReturnedString As String, ByVal nSize As Integer, ByVal lpFileName As String) As Integer
    Private Declare Function WritePrivateProfileString Lib "kernel32" Alias "WritePrivateProfileStringA" (ByVal lpApplicationName As String, ByVal lpKeyName As String, ByVal lpString As String, ByVal lpFileName As String) As Integer

End Class
