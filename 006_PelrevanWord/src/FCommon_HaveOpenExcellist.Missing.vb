Imports Microsoft.Office.Interop
Imports MSWord = Microsoft.Office.Interop.Word

' The members of FCommon_HaveOpenExcellist its code calls and no file declares.
Partial Public Class FCommon_HaveOpenExcellist

    ''' <summary>The page prefix of this dialog's tool properties (CToolUtils.ReadProperties).</summary>
    Private Const GC_PAGE_COMMOM As String = ""

    ''' <summary>
    ''' Puts the range selected in the open workbook at excelPath at the Word selection as a table
    ''' of its cell texts, and writes on the table the link to that range (CChangePath). False when
    ''' the workbook has no range selected.
    ''' </summary>
    Private Function IsItemValid(excelPath As String) As Boolean
        Dim book As Excel.Workbook = CType(GetObject(excelPath), Excel.Workbook)
        Dim rng As Excel.Range = TryCast(book.Application.Selection, Excel.Range)
        If rng Is Nothing Then Return False
        Dim app As MSWord.Application = WordAddin.AppGlobals.WordApplication
        Dim rows As Integer = rng.Rows.Count, cols As Integer = rng.Columns.Count
        Dim table As MSWord.Table = app.ActiveDocument.Tables.Add(app.Selection.Range, rows, cols)
        For r As Integer = 1 To rows
            For c As Integer = 1 To cols
                table.Cell(r, c).Range.Text = CStr(CType(rng.Cells(r, c), Excel.Range).Text)
            Next
        Next
        CChangePath.AddOneTableTitleInfo_Com(table, excelPath, CType(rng.Worksheet, Excel.Worksheet).Name, CStr(rng.Address(False, False)))
        Return True
    End Function
End Class
