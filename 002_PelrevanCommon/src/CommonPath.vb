''' <summary>
''' The one place of the shared paths: the program folder (fonts, templates) and the temporary folder.
''' </summary>
Public Class CommonPath
    Public Shared ReadOnly Property AppPath As String = AppDomain.CurrentDomain.BaseDirectory
    Public Shared ReadOnly Property TempPath As String = IO.Path.GetTempPath()
End Class
