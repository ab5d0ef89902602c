' Returns the cells found only in Excel and the cells found only in Word, matching cells with
' CCellComPare.
Imports System.Windows.Forms

Public Module MCompareExcelAndWord

    Public Function CompareExcelAndWordValue(ExcelCellValues As IEnumerable(Of CCell), WordCellValues As IEnumerable(Of CCell)) As (IEnumerable(Of CCell), IEnumerable(Of CCell))
        Try
            ' Except yields distinct items, so equal cells that repeat appear once.
            Dim ExceptA = ExcelCellValues.Except(WordCellValues, New CCellComPare)
            Dim ExceptB = WordCellValues.Except(ExcelCellValues, New CCellComPare)
            Return (ExceptA, ExceptB)
        Catch ex As Exception
            ' After the dialog closes, the function returns a tuple whose two items are Nothing.
            MessageBox.Show(ex.ToString, ConstantString.Constant_ERROR, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

End Module
