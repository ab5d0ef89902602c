Imports DocumentFormat.OpenXml.Packaging
Imports DocumentFormat.OpenXml.Wordprocessing

Partial Public Class COpenXmlDoc
    ''' <summary>
    ''' The page setup of the document's last section (the body's own sectPr), in centimetres
    ''' rounded to two places as CPageNumberSet keeps them; Orientation is 0 for portrait and 1
    ''' for landscape. The file is only read.
    ''' </summary>
    Public Shared Function OpenXml_ReadPageSetup(ByVal FileName As String) As CReportFormat.CPageSetup
        Using doc As WordprocessingDocument = WordprocessingDocument.Open(FileName, False)
            Dim sect As SectionProperties = doc.MainDocumentPart.Document.Body.Descendants(Of SectionProperties)().LastOrDefault()
            Dim result As New CReportFormat.CPageSetup
            If sect Is Nothing Then Return result
            Dim margin As PageMargin = sect.GetFirstChild(Of PageMargin)()
            Dim size As PageSize = sect.GetFirstChild(Of PageSize)()
            ' Open XML keeps lengths in twentieths of a point: 567 twips make 1 cm.
            Dim cm = Function(twips As Double) CSng(Math.Round(twips / 567.0, 2))
            If margin IsNot Nothing Then
                result.TopMargin = cm(If(margin.Top?.Value, 0))
                result.BottomMargin = cm(If(margin.Bottom?.Value, 0))
                result.LeftMargin = cm(If(margin.Left?.Value, 0UI))
                result.RightMargin = cm(If(margin.Right?.Value, 0UI))
                result.HeaderDistance = cm(If(margin.Header?.Value, 0UI))
                result.FooterDistance = cm(If(margin.Footer?.Value, 0UI))
            End If
            If size IsNot Nothing AndAlso size.Orient IsNot Nothing AndAlso size.Orient.Value = PageOrientationValues.Landscape Then result.Orientation = 1
            Return result
        End Using
    End Function
End Class
