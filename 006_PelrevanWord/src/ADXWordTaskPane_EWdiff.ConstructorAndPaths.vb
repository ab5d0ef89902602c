' Builds per-table path records from the table titles in a Word document body, and supplies the
' task pane's constructor. BuildTablePaths gets a title per table keyed by id, wraps each in a
' CWordTableTitleInfo, then copies its area, Excel path and sheet name into a CWordTablejdsPath.
Imports DocumentFormat.OpenXml.Packaging
Imports DocumentFormat.OpenXml.Wordprocessing
Imports Pelrevan.Common
Partial Public Class ADXWordTaskPane_EWdiff
    Inherits AddinExpress.WD.ADXWordTaskPane

        ''' <summary>
        ''' CA2214 flags calls to overridable methods from constructors; the suppression covers the
        ''' InitializeControls call below.
        ''' </summary>
        <System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Usage", "CA2214")>
        Public Sub New()
            MyBase.New()
            InitializeControls()
            ' Add any initialization after the InitializeControls() call.
        End Sub

    Private Function BuildTablePaths(ByVal mainPart As MainDocumentPart) As List(Of CWordTablejdsPath)
        ' Keys become IdIndex and values become TitleInfo.
        Dim tableTitles As Dictionary(Of String, String) = CWriteExcelToWord_xml.BackAllTableTitle_Xml(mainPart.Document.Body)
        Dim tablePaths As New List(Of CWordTablejdsPath)()
        For Each pair As KeyValuePair(Of String, String) In tableTitles
            Dim titleInfo As New CWordTableTitleInfo() With {
                .TitleInfo = pair.Value,
                .IdIndex = pair.Key
            }
            tablePaths.Add(New CWordTablejdsPath() With {
                .AreaName = titleInfo.AreaName,
                .ExcelPath = titleInfo.ExcelPath,
                .SheetName = titleInfo.SheetName,
                .IdIndex = titleInfo.IdIndex,
                .Style = ResourceLookup.ResourceStrings.BoxInt(52314),
                .Obj = ""
            })
        Next
        ' Returns an empty list when the body yields no titles.
        Return tablePaths
    End Function

    Private Function GetDefaultObject()
    End Function

End Class
