Imports DocumentFormat.OpenXml.Packaging
Imports DocumentFormat.OpenXml.Wordprocessing


Public Class CWordReadHelper


    ''' <summary>
    ''' FileShare.ReadWrite lets other processes read and write the file meanwhile. The stream
    ''' stays open for editing, and this class never closes it.
    ''' </summary>
    Sub New(Path As String)
        fs = New System.IO.FileStream(Path, IO.FileMode.Open, IO.FileAccess.ReadWrite, IO.FileShare.ReadWrite)
        docApp = WordprocessingDocument.Open(fs, True)
        mainDocumentPart = docApp.MainDocumentPart
        Document = mainDocumentPart.Document
        Body = Document.Body


    End Sub

    Public Property docApp As WordprocessingDocument
    Public Property mainDocumentPart As MainDocumentPart
    Public Property Document As Document
    Public Property Body As Body
    Public Property fs As IO.FileStream

End Class
