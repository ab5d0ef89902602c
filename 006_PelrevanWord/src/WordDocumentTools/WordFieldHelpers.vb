' Holds three case-insensitive patterns, each built once from a resource string when the module
' initializes, together with the resource lookup that the other WordFieldHelpers files share.
Imports Pelrevan.Word
Imports System.Text.RegularExpressions

Namespace Global.WordDocumentTools
Partial Module WordFieldHelpers
    ' 正则表达式：表格标题编号、链接表格域、需要更新的域代码
    Private TitleNumberRegex As Regex = New Regex(GetResourceString(128466), RegexOptions.IgnoreCase)
    Private LinkFieldRegex As Regex = New Regex(GetResourceString(128570), RegexOptions.IgnoreCase)
    Private FieldCodeRegex As Regex = New Regex(GetResourceString(128758), RegexOptions.IgnoreCase)

    Friend Function GetResourceString(id As Integer) As String
        Return CStr(ResourceLookup.ResourceStrings.BoxInt(id))
    End Function

End Module
End Namespace
