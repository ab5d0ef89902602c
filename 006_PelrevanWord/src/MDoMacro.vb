Imports System.IO
Imports System.Text

''' <summary>
''' Imports VBA code into the project of an open document and runs it there (the macro gallery
''' of the ribbon and the ShareVBA pane).
''' </summary>
Friend Module MDoMacro

    ''' <summary>
    ''' Writes code to a temporary .bas file and imports it into the VBA project of the document
    ''' open at docPath. Returns the imported module's name under the key the callers read;
    ''' Nothing when the import fails (for instance when access to the VBA project is refused).
    ''' </summary>
    Public Function WriteStrToBasandImport(ByVal code As String, ByVal docPath As String) As Dictionary(Of String, String)
        Dim basPath As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName() & ".bas")
        Try
            File.WriteAllText(basPath, code, Encoding.Default)
            Dim component As Object = GetObject(docPath).VBProject.VBComponents.Import(basPath)
            Return New Dictionary(Of String, String) From {{CStr(ResourceLookup.ResourceStrings.BoxInt(13294)), CStr(component.Name)}}
        Catch ex As Exception
            Return Nothing
        Finally
            If File.Exists(basPath) Then File.Delete(basPath)
        End Try
    End Function

    ''' <summary>Runs macroName with args in the Word instance that holds docPath; result takes its return value.</summary>
    Public Sub RunAppMacro(ByVal docPath As String, ByVal macroName As String, ByVal args As Object(), ByRef result As Object)
        Dim app As Object = GetObject(docPath).Application
        Dim runArgs As New List(Of Object) From {macroName}
        runArgs.AddRange(args)
        result = CallByName(app, "Run", CallType.Method, runArgs.ToArray())
    End Sub

End Module
