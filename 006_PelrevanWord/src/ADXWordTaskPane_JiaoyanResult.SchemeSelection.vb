' Changing the FangAnNameSelect selection reruns the export asynchronously, then reformats the
' report cells.
Imports System.Runtime
Imports AddinExpress.WD
Imports Pelrevan.Common.Tools
Imports DevComponents.DotNetBar
Imports Drarelin.Library
Imports Word = Microsoft.Office.Interop.Word

Partial Public Class ADXWordTaskPane_JiaoyanResult
    Inherits ADXWordTaskPane

    Private Async Sub HandleEventAsync(ByVal sender As Object, ByVal e As EventArgs) Handles FangAnNameSelect.SelectedIndexChanged
        Await RunExportAsync(True)
        ' This runs only after the awaited export completes, so formatting applies to the new
        ' results.
        FormatReportCells()
    End Sub


End Class
