' Builds, on a background task, one record per table in the active Word document that has more
' than one row. Each record holds the page read from the table's first row, a start row of 2, and
' an end row taken from the table's last paragraph. The list is filled inside the task and is
' returned only after the task completes.
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Word
Imports Newtonsoft.Json
Imports SqlSugar
Imports SpreadsheetGear
Imports System.Windows.Forms
Imports Pelrevan.Word.CBackOpenWordObjects

Partial Public Class CBackOpenWordObjects

    Public Shared Async Function BackBreakPageTables() As Task(Of List(Of BreakPageTable))
        Dim PageBreaks = New List(Of BreakPageTable)
        Await Task.Run(
            Sub()
                Dim oTable As Table
                For Each oTable In cpWordApp.ActiveDocument.Tables
                    Dim vPage As Integer? = ReadRangeFieldPageNumber(oTable.Rows(1)?.Range)
                    ' Tables with one row or none add no record, yet their page is still read on
                    ' the line above.
                    If oTable.Rows.Count <= 1 Then
                        Continue For
                    End If
                    Dim nrt As Integer = oTable.Range.Paragraphs.Last.Range.GetNextRowTable
                    PageBreaks.Add(New BreakPageTable() With {.Page = vPage, .StartRow = 2, .EndRow = nrt})
                Next
            End Sub)
        Return PageBreaks
    End Function

End Class
