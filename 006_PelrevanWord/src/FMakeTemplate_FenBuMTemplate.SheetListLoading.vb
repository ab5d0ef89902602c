' Refills the sheet drop-down whenever the Excel path text changes to an existing file,
' preselecting the last-used sheet name when the workbook still has it.
Imports AddinExpress.MSO
Imports Microsoft.Office.Core
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Word
Imports Microsoft.Win32
Imports System.IO
Imports System.Runtime.InteropServices

Partial Public Class FMakeTemplate_FenBuMTemplate
    Inherits DevComponents.DotNetBar.Office2007Form

    Private Async Sub OnFormLoad2(ByVal sender As Object, ByVal e As System.EventArgs) Handles ExcelPath.TextChanged
        If IO.File.Exists(Me.ExcelPath.Text) Then

            Dim SheetComboBox = DirectCast(Me.SheetName, ComboBox)
            ' Clearing first keeps sheets from a previously chosen workbook out of the list.
            SheetComboBox.Items.Clear()
            ' Awaiting lets the form stay responsive while the sheet names are read.
            Dim SheetNames = Await CExcelToolUtils.BackSheetsName(Me.ExcelPath.Text)
            For Each CurrentSheet In SheetNames
                SheetComboBox.Items.Add(CurrentSheet)
            Next
            If SheetNames.Contains(My.Settings.MakeTP_RecentSheetName) Then
                SheetComboBox.Text = My.Settings.MakeTP_RecentSheetName
            Else
                ' Otherwise the first returned sheet is shown.
                SheetComboBox.Text = SheetNames(0)
            End If
            SheetComboBox = Nothing
        End If
    End Sub
End Class
