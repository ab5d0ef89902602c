' Converts each input file to PDF in sequence, awaiting one conversion before starting the next,
' and in append mode returns the generated PDF paths.
Imports System.IO

Partial Public Class FAduitTools_PdfMergeAndSplit
    Inherits DevComponents.DotNetBar.Office2007Form

    Private Async Function ConvertToPdfAsync(ByVal inputFiles As List(Of String), ByVal appendMode As Boolean) As Task(Of List(Of String))
        Dim baseFolder As String = Nothing
        If appendMode Then baseFolder = Path.Combine(WordAddin.AppGlobals.ProcessedPath, "PdfConvert")
        Dim outputPath As String = Nothing

        Dim results = New List(Of String)
        For Each currentFile In inputFiles

            ' Without appendMode, outputPath stays Nothing, so the converter is given no output
            ' path and the returned list is empty.
            If appendMode Then
                ' A new GUID per file keeps the output names distinct.
                outputPath = Path.Combine(baseFolder, String.Format("{0}.pdf", Guid.NewGuid().ToString()))
                results.Add(outputPath)
            End If
            Await Pelrevan.Common.CPdfMergeAndSplit.Covertopdf(currentFile, outputPath)
        Next

        Return results
    End Function

End Class
