' Handles double-clicks on head-band rows of the BothHave report. A click in column 2 exports the
' report to Word, and a click in any other column passes that row's first three cell values to
' CToolUtils.FindTableInExcelPostion on a background task.
Imports Pelrevan.Tools

Partial Public Class ADXWordTaskPane_EWdiff
    Inherits AddinExpress.WD.ADXWordTaskPane


    Private Async Sub HandleCellEvent(sender As Object, e As Reporting.CellEventArgs) Handles BothHave.CellDoubleClick
        If (e.Cell.OwningRow.Band = Reporting.Band.Head) Then
            If e.Cell.ColumnIndex = 2 Then
                Me.ExportReportToWord(BothHave, 4)
            Else
                Me.HandleReportCellEvent(BothHave, e)
            End If
        End If
    End Sub

    Private Async Sub HandleReportCellEvent(ByVal report As Reporting.Report, ByVal e As Reporting.CellEventArgs)

        ' Task.Run moves the call off the UI thread, so the pane stays responsive while it runs.
        Await Task.Run(Sub()
                           With report
                               If e.Cell.OwningRow.Band = Reporting.Band.Head Then
                                   Dim row As Integer = e.Cell.RowIndex
                                   CToolUtils.FindTableInExcelPostion(CStr(.Item(row, 0).Value), CStr(.Item(row, 1).Value), CStr(.Item(row, 2).Value))
                               End If
                           End With
                       End Sub)

    End Sub
End Class
