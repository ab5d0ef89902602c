' Opens a Word file for in-place editing through a shared read/write stream and exposes its
' package, main part, document and body. The caller disposes the object to release both the
' package and the stream.
Imports DocumentFormat.OpenXml.Packaging
Imports DocumentFormat.OpenXml.Wordprocessing


Public Class CWordReadHelper
    Implements IDisposable


    ''' <summary>
    ''' FileShare.ReadWrite lets other processes read and write the file meanwhile. The stream
    ''' stays open for editing until Dispose is called.
    ''' </summary>
    Sub New(Path As String)
        fs = New System.IO.FileStream(Path, IO.FileMode.Open, IO.FileAccess.ReadWrite, IO.FileShare.ReadWrite)
        ' If opening the package fails, the package and the stream are both released before the
        ' exception is rethrown, so the file handle is not left open.
        Try
            docApp = WordprocessingDocument.Open(fs, True)
            mainDocumentPart = docApp.MainDocumentPart
            Document = mainDocumentPart.Document
            Body = Document.Body
        Catch
            If docApp IsNot Nothing Then docApp.Dispose()
            fs.Dispose()
            Throw
        End Try


    End Sub

    Public Property docApp As WordprocessingDocument
    Public Property mainDocumentPart As MainDocumentPart
    Public Property Document As Document
    Public Property Body As Body
    Public Property fs As IO.FileStream

    Public Sub Dispose() Implements IDisposable.Dispose
        ' The package is disposed before the stream, so it can write its pending changes while the
        ' stream is still open.
        If docApp IsNot Nothing Then docApp.Dispose()
        If fs IsNot Nothing Then fs.Dispose()
    End Sub

End Class
