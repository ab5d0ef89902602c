' Module-level path settings built from the directory of the running assembly, with each later
' path combining that directory with further segments, plus a SqlSugar client field.
Imports Pelrevan.Tools
Imports System.IO
Imports System.Reflection

Namespace Global.AppPaths
    Module PathConfig
        Public AppDirectory As Object = Replace(Path.GetDirectoryName(Assembly.GetExecutingAssembly().GetName().CodeBase), "", "")
        ''' <summary>
        ''' Module field initializers run in declaration order, so AppDirectory must stay above
        ''' every path that reads it.
        ''' </summary>
        Public DataPath As Object = Path.Combine(CStr(AppDirectory), "")
        Public SecondaryPath As Object = Path.Combine(CStr(AppDirectory), "")
        Public NestedDataPath As Object = Path.Combine(CStr(AppDirectory), "", "")
        Public ReservedPath As SqlSugar.SqlSugarClient
    End Module
End Namespace
