Imports MsWord = Microsoft.Office.Interop.Word

Partial Public Class CSetTableFormat
    ''' <summary>Gives all columns the same width when the averaging box is ticked.</summary>
    Public Sub SetTableDistributeWidth()
        If Not MyCTableFormatProperty.AvergeColumnsCheckBox Then Exit Sub
        CObj(WordTable.Columns).DistributeWidth()
    End Sub

    ''' <summary>Centres every cell vertically when that box is ticked.</summary>
    Public Sub SetTableCellVerticalMiddle()
        If Not MyCTableFormatProperty.TableCellVerCheckBox Then Exit Sub
        WordTable.Range.Cells.VerticalAlignment = MsWord.WdCellVerticalAlignment.wdCellAlignVerticalCenter
    End Sub

    ''' <summary>
    ''' Double-underlines the numbers of each total row (a row whose first cell matches
    ''' SumCellReg) when that box is ticked; the label cell keeps its underline.
    ''' </summary>
    Public Sub SetTotalRowCellUnderlineDouble()
        If Not MyCTableFormatProperty.SumRowAddUnderLineCheckBox Then Exit Sub
        Dim totalRows As New HashSet(Of Integer)
        For Each c As MsWord.Cell In WordTable.Range.Cells
            Dim text As String = CStringUtils.ReplaceHideChar(c.Range.Text)
            If c.ColumnIndex = 1 Then
                If Pelrevan.Common.CToolUtils.SumCellReg.IsMatch(text) Then totalRows.Add(c.RowIndex)
            ElseIf totalRows.Contains(c.RowIndex) AndAlso IsNumeric(text) Then
                c.Range.Font.Underline = MsWord.WdUnderline.wdUnderlineDouble
            End If
        Next
    End Sub

    ''' <summary>Sets every row to at least the given height in centimetres.</summary>
    Public Shared Sub SetSetTableRowHeight(ByVal Table As MsWord.Table, ByVal RowHeight As Single)
        Table.Rows.HeightRule = MsWord.WdRowHeightRule.wdRowHeightAtLeast
        Table.Rows.Height = Table.Application.CentimetersToPoints(RowHeight)
    End Sub
End Class
