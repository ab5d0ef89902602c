Imports Microsoft.Office.Interop
Imports MSWord = Microsoft.Office.Interop.Word

' The CDocVariableUtils_COM member FCommon_HaveOpenExcellist calls and no file declares.
Partial Public Class CDocVariableUtils_COM

    ''' <summary>
    ''' Puts the value of the active cell of the open workbook at excelPath at the Word selection as
    ''' a DOCVARIABLE field. The variable holds the cell's text and is named after its folder,
    ''' workbook, sheet and address, joined with "|". False when the workbook has no cell selected.
    ''' </summary>
    Public Shared Function AddOneValue(excelPath As String) As Boolean
        Dim book As Excel.Workbook = CType(GetObject(excelPath), Excel.Workbook)
        Dim selected As Excel.Range = TryCast(book.Application.Selection, Excel.Range)
        If selected Is Nothing Then Return False
        Dim cell As Excel.Range = CType(selected.Cells(1, 1), Excel.Range)
        Dim name As String = String.Join("|", IO.Path.GetDirectoryName(excelPath), IO.Path.GetFileName(excelPath), CType(cell.Worksheet, Excel.Worksheet).Name, cell.Address(False, False))
        Dim text As String = CStr(cell.Text)
        Dim app As MSWord.Application = WordAddin.AppGlobals.WordApplication
        Dim doc As MSWord.Document = app.ActiveDocument
        If doc.Variables.Cast(Of MSWord.Variable)().Any(Function(v) v.Name = name) Then
            doc.Variables(name).Value = text
        Else
            doc.Variables.Add(name, text)
        End If
        app.Selection.Fields.Add(app.Selection.Range, MSWord.WdFieldType.wdFieldDocVariable, """" & name & """", False)
        Return True
    End Function
End Class
