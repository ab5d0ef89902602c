' Handles two form events. Clicking a detail row in the report grid copies that row's directory,
' workbook and sheet into the text boxes, then refills the sheet list from the workbook file. Form
' load runs RefreshDisplay on a thread-pool thread.
Imports Pelrevan.Common.CommonTools
Imports PdfiumViewer.WinFormsExtensions
Imports Pelrevan.Common
Imports System.IO
Imports Pelrevan.Tools.Excel.ToolUtils
Imports Pelrevan.Common.CodeHelper
Imports Pelrevan.Tools
Imports Pelrevan.Common.Forms
Imports Pelrevan.Common.MessageBoxHelper
Imports DevComponents.DotNetBar
Imports Pelrevan.Word.WordReportTemplateTable.Cell
Imports Pelrevan.Common.Helpers
Imports Pelrevan.Common.Models
Imports Pelrevan.Word.AppUtils
Imports Pelrevan.Word.WordReportTemplateTable

Partial Public Class FTableAndSingleValue_AdvanceChangePath
    Inherits DevComponents.DotNetBar.Office2007Form

    Private Async Sub HandleCellEventAsync(sender As Object, e As Reporting.CellEventArgs) Handles Report1.CellClick
        ' Clicks outside the Detail band are ignored, so cells in other bands are never read as
        ' path values.
        If e.Cell.OwningRow.Band = Reporting.Band.Detail Then
            With Report1
                DirText.Text = CStr(.Item(e.Cell.RowIndex, 1).Value)
                BookText.Text = CStr(.Item(e.Cell.RowIndex, 2).Value)
                ' DataSource is cleared first so that the Clear and AddRange calls below can edit
                ' Items directly.
                SheetNameText.DataSource = Nothing
                SheetNameText.Text = CStr(.Item(e.Cell.RowIndex, 3).Value)
                With SheetNameText
                    .Items.Clear()
                    .Items.AddRange((Await CExcelToolUtils.BackSheetsName(Path.Combine(DirText.Text, BookText.Text))).ToArray())
                End With
            End With
        End If
    End Sub

    Private Async Sub OnFormLoadAsync(sender As Object, e As EventArgs) Handles MyBase.Load
        Await Task.Run(New Action(AddressOf RefreshDisplay))
    End Sub

End Class
