Imports System.IO
Imports System.Runtime.CompilerServices

''' <summary>
''' The Excel source paths that the add dialogs remember, read and written by property name
''' (NameOf(ClassConstValue.ExcelPath) and the like).
''' </summary>
Public NotInheritable Class ClassConstValue
    Public Shared Property ExcelPath As String
    Public Shared Property ChildSumTabExcelPath As String

    Public Shared Sub WriteSetting(ByVal PropertyName As String, ByVal Value As Object)
        GetType(ClassConstValue).GetProperty(PropertyName).SetValue(Nothing, Value)
    End Sub
End Class

''' <summary>String helpers of the path settings.</summary>
Friend Module ClassConstValueExtensions
    ''' <summary>The value of the ClassConstValue property that the string names.</summary>
    <Extension>
    Friend Function ClassGetValue(ByVal PropertyName As String) As String
        Return CStr(GetType(ClassConstValue).GetProperty(PropertyName).GetValue(Nothing))
    End Function

    <Extension>
    Friend Function CheckStr(ByVal Value As String) As Boolean
        Return Not String.IsNullOrWhiteSpace(Value)
    End Function

    <Extension>
    Friend Function CheckFileExist(ByVal Value As String) As Boolean
        Return File.Exists(Value)
    End Function

    <Extension>
    Friend Function GetParDir(ByVal Value As String) As String
        Return Path.GetDirectoryName(Value)
    End Function
End Module
