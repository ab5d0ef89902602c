Imports Microsoft.Office.Interop.Word

Partial Public Class CPageNumberSet
    ''' <summary>
    ''' Puts the total page count at the selection. Numbering starts at StartingNumber in the first
    ''' section, so with 1 the count is a NUMPAGES field; otherwise it is the page count shifted by
    ''' StartingNumber - 1, as text. SectionIndex is the section whose header or footer is edited.
    ''' </summary>
    Private Shared Sub UpdateTotalPage(ByVal StartingNumber As Integer, ByVal SectionIndex As Integer)
        Dim app As Application = WordAddin.AppGlobals.WordApplication
        If StartingNumber = 1 Then
            app.Selection.Fields.Add(app.Selection.Range, WdFieldType.wdFieldNumPages, , True)
        Else
            app.Selection.TypeText(CStr(app.ActiveDocument.ComputeStatistics(WdStatistic.wdStatisticPages) + StartingNumber - 1))
        End If
    End Sub
End Class
