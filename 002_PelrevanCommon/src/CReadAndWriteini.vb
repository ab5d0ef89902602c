' Reads INI values by scanning the file's text line by line, but writes them through the Win32
' WritePrivateProfileString API, so reading and writing take different paths.
Imports System.Runtime.InteropServices.Marshal

Public Class CReadAndWriteini
    Public Shared Function ReadIni(ByVal Section As String, ByVal AppName As String, ByVal lpDefault As String, ByVal FileName As String) As String
        Dim sTemp As String = ""
        Dim InSection As Boolean
        ' If the file is missing, no lines are scanned and the default is returned.
        For Each Line As String In If(IO.File.Exists(FileName), IO.File.ReadAllLines(FileName, System.Text.Encoding.Default), {})
            ' Every header line resets InSection, so keys count only under a trimmed header that
            ' matches "[Section]" case-insensitively.
            If Line.Trim.StartsWith("[") Then InSection = String.Equals(Line.Trim, "[" & Section & "]", StringComparison.OrdinalIgnoreCase) : Continue For
            ' The key is the text before the first '=' and the value is everything after it, so
            ' "a=b=c" yields "b=c".
            If InSection AndAlso String.Equals(Line.Split("="c)(0).Trim, AppName, StringComparison.OrdinalIgnoreCase) AndAlso Line.Contains("=") Then Return Line.Substring(Line.IndexOf("="c) + 1).Trim
        Next
        ReadIni = lpDefault
    End Function

    Public Shared Function WriteIni(ByVal Section As String, ByVal AppName As String, ByVal lpDefault As String, ByVal FileName As String) As Long
        ' The API's nonzero-on-success integer result is returned as Long.
        WriteIni = WritePrivateProfileString(Section, AppName, lpDefault, FileName)
    End Function

    Private Declare Function GetPrivateProfileString Lib "kernel32" Alias "GetPrivateProfileStringA" (ByVal lpApplicationName As String, ByVal lpKeyName As String, ByVal lpDefault As String, ByVal lpReturnedString As String, ByVal nSize As Integer, ByVal lpFileName As String) As Integer
    Private Declare Function WritePrivateProfileString Lib "kernel32" Alias "WritePrivateProfileStringA" (ByVal lpApplicationName As String, ByVal lpKeyName As String, ByVal lpString As String, ByVal lpFileName As String) As Integer

End Class
