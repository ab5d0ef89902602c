Imports Microsoft.Office.Interop.Word

Partial Public Class CWordTableUtils
    ''' <summary>
    ''' Splits the cell of the range back into one cell per row it spans, so a cell merged down
    ''' several rows becomes a plain grid cell again before it is written.
    ''' </summary>
    Private Shared Sub SplitSelectWordCell(ByVal Rng As Range, ByVal MergeBeforeSplit As Boolean)
        Dim rows As Integer = CInt(Rng.Information(WdInformation.wdEndOfRangeRowNumber)) - CInt(Rng.Information(WdInformation.wdStartOfRangeRowNumber)) + 1
        If rows > 1 Then Rng.Cells.Split(rows, 1, MergeBeforeSplit)
    End Sub
End Class
