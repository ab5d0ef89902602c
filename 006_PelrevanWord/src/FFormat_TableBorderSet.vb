' Lets the user pick a colour by clicking a report cell, then shows the colour in column 1 of that
' row and stores it there as an ARGB integer.
Partial Class FFormat_TableBorderSet
    Inherits DevComponents.DotNetBar.Office2007Form

    Private Sub HandleCellClick(sender As Object, e As Reporting.CellEventArgs) Handles Report1.CellClick
        Dim row As Byte = CByte(e.Cell.RowIndex)
        Dim report As Reporting.Report = Me.Report1
        ' Row 0 is skipped; a column 1 click always opens the dialog, a column 2 click only when
        ' that row's column 2 value is non-zero.
        If ((row > 0 AndAlso e.Cell.ColumnIndex = 2 AndAlso report.Cells(row, 2).Value <> 0) Or (row > 0 AndAlso e.Cell.ColumnIndex = 1)) AndAlso Me.ColorDialog1.ShowDialog() = DialogResult.OK Then
            report.Cells(row, 1).ForeColor = Me.ColorDialog1.Color
            report.Cells(row, 1).BackColor = Me.ColorDialog1.Color
            ' ToArgb packs alpha and RGB into one signed integer.
            report.Cells(row, 1).Value = Me.ColorDialog1.Color.ToArgb()
        End If
        report = Nothing
    End Sub
End Class
