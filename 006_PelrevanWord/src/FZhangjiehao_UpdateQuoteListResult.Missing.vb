Imports WordFieldProcessing

' The members of FZhangjiehao_UpdateQuoteListResult its code calls and no file declares.
Partial Public Class FZhangjiehao_UpdateQuoteListResult

    ''' <summary>Goes to the chapter bookmark of the grid's current data row (its BookmarkName column).</summary>
    Private Sub FindbookMark_Click(ByVal sender As Object, ByVal e As EventArgs)
        Dim item As Reporting.Report = Report1
        If item.CurrentCell IsNot Nothing AndAlso item.CurrentCell.OwningRow.Band = Reporting.Band.DataBand Then
            WordFieldHelpers.GoToBookmark(CStr(item.Rows(item.CurrentCell.RowIndex).Cells(1).Value))
        End If
    End Sub

    ''' <summary>Repaints the dialog after the grid was rebound.</summary>
    Private Sub Redraw()
        Me.Refresh()
    End Sub
End Class
