Imports System.IO
Imports System.Text.RegularExpressions
Imports DocumentFormat.OpenXml.Wordprocessing
Imports NPOI.SS.UserModel
Imports Table = DocumentFormat.OpenXml.Wordprocessing.Table

' Members the files of 002 call but that no file defined, written from their callers.

Partial Public Class CXmlTable
    ''' <summary>
    ''' 表头行数：表格开头设为重复标题行的行数（ReptTableTitile 所设）
    ''' </summary>
    Public Shared Function GetTableTitleCount(Table As Table) As Integer
        ' Only the leading run of rows whose properties hold a TableHeader is counted, and the
        ' count stops at the first row without one. For example, header, header, plain, header
        ' gives 2. A row with no TableRowProperties also ends the count, and an empty table gives
        ' 0.
        Return Table.Elements(Of TableRow).TakeWhile(Function(r) r.TableRowProperties?.GetFirstChild(Of TableHeader) IsNot Nothing).Count
    End Function

    Public Shared Sub AddTableGrid(Table As Table)
        ' The grid is created only when absent, so repeated calls leave a single grid. The new
        ' grid is added as the table's last child.
        If Table.GetFirstChild(Of TableGrid) Is Nothing Then Table.AppendChild(New TableGrid)
    End Sub

    ''' <summary>
    ''' 表格网格列数
    ''' </summary>
    Public Shared Function GetTableColumnsCount(Table As Table) As Integer
        ' Requires a TableGrid and throws NullReferenceException without one. A grid just made by
        ' AddTableGrid has no GridColumn elements, so it counts 0.
        Return Table.GetFirstChild(Of TableGrid).Elements(Of GridColumn).Count
    End Function

    ''' <summary>
    ''' 表格布局：0 固定列宽，1 根据内容自动调整
    ''' </summary>
    Public Shared Sub SetTableLayout(Table As Table, Type As Byte)
        ' Assigning the property replaces any earlier TableLayout element rather than adding a
        ' second one.
        AddTableProperties(Table).TableLayout = New TableLayout With {.Type = CType(Type, TableLayoutValues)}
    End Sub
End Class

Partial Public Class CXmlParagraph
    Public Shared Function GetJustification_Xml(ByVal Paragraph As Paragraph) As Integer
        ' Any missing level (properties, justification or its value) falls back to Left before the
        ' value is returned as an Integer.
        Return If(Paragraph.ParagraphProperties?.Justification?.Val?.Value, JustificationValues.Left)
    End Function
End Class

Partial Public Class CXmlWRAMElement
    ''' <summary>
    ''' 检查段落属性，如果不存在则添加
    ''' </summary>
    Public Shared Function AddParagraphProperties(ByVal Paragraph As Paragraph) As ParagraphProperties
        ' Properties are created only on the first call, so later calls return the same object and
        ' edits to it stay in the paragraph.
        If Paragraph.ParagraphProperties Is Nothing Then Paragraph.ParagraphProperties = New ParagraphProperties()
        Return Paragraph.ParagraphProperties
    End Function

    ''' <summary>
    ''' 检查段落对齐方式，如果不存在则添加（左对齐）
    ''' </summary>
    Public Shared Function AddJustification(ByVal ParagraphProperties As ParagraphProperties) As Justification
        ' Only an absent Justification is created as Left. An existing one is returned unchanged,
        ' whatever its value.
        If ParagraphProperties.Justification Is Nothing Then ParagraphProperties.Justification = New Justification With {.Val = JustificationValues.Left}
        Return ParagraphProperties.Justification
    End Function
End Class

Partial Public Class CCFont
    Public Function GetWordEnFontName() As String
        Return EnglishName
    End Function

    Public Function GetWordChineseFontName() As String
        Return ChineseFontName
    End Function
End Class

Partial Public Class CCell
    Public Property ISTitleCell As Boolean

    ''' <summary>
    ''' 从0开始的行号
    ''' </summary>
    Public ReadOnly Property CellRowindex As Integer
        Get
            ' Shifts the stored row number down by one, so RowIndex 3 gives 2 and RowIndex 0 gives
            ' -1.
            Return RowIndex - 1
        End Get
    End Property
End Class

Partial Public Class CUpdateErrorResult
    ''' <summary>
    ''' The values match the raw codes UpdateOneTable passes: 1 when the workbook file does not
    ''' exist, and 0 when the sheet or named range is not found.
    ''' </summary>
    Public Enum ErrType As Byte
        书签不存在 = 0
        文件不存在 = 1
    End Enum
End Class

Public Class RegexHelper
    ''' <summary>
    ''' Matches empty or whitespace-only text; for example "  " matches and " a " does not. Being
    ''' shared and ReadOnly, one instance serves every caller.
    ''' </summary>
    Public Shared ReadOnly Blank_Regex As New Regex("^\s*$")
End Class

Public Class CreateTextWithDh
    Public Shared Function GetParagraphWith_LineBreak() As Paragraph
        ' Builds a paragraph holding one run with a single break element.
        Return New Paragraph(New Run(New Break()))
    End Function
End Class

Partial Public Class CExcelAreaToList_NPOI
    Private Shared ReadOnly Text As String = ""
    Private Shared ReadOnly rgBlank As Regex = RegexHelper.Blank_Regex

    ''' <summary>
    ''' 单元格显示的文字（公式取计算结果，日期按其格式）
    ''' </summary>
    Public Shared Function FormatCellValue(ByVal Cell As ICell) As String
        ' Nothing gives empty text instead of an exception.
        If Cell Is Nothing Then Return ""
        ' For a formula cell the cached result type decides, so a formula that yields a number is
        ' handled like a numeric cell.
        Dim Type As CellType = If(Cell.CellType = CellType.Formula, Cell.CachedFormulaResultType, Cell.CellType)
        ' Date-formatted numbers go to FormatDateText with the cell's own format string; every
        ' other cell goes through DataFormatter below.
        If Type = CellType.Numeric AndAlso DateUtil.IsCellDateFormatted(Cell) Then Return FormatDateText(Cell.NumericCellValue, Cell.CellStyle.GetDataFormatString())
        ' A new formatter and evaluator are made on each call, and the evaluator lets formula
        ' cells be formatted from their evaluated result.
        Return New DataFormatter().FormatCellValue(Cell, Cell.Sheet.Workbook.GetCreationHelper().CreateFormulaEvaluator())
    End Function
End Class

Partial Public Class CWordTableBorder_Xml
    ''' <summary>
    ''' 清除第 FirstRow 到 LastRow 行（从0起）单元格的上下边框，使表格级的横线显示
    ''' </summary>
    Private Shared Sub SetTableBorderRows(c As Object, FirstRow As Integer, LastRow As Integer)
        ' Selects rows FirstRow to LastRow inclusive: 1 and 3 give rows 1, 2 and 3. When LastRow
        ' is below FirstRow, Take gets zero or less and nothing changes. c must be a Table, or the
        ' cast throws.
        For Each MyRow As TableRow In CType(c, Table).Elements(Of TableRow).Skip(FirstRow).Take(LastRow - FirstRow + 1)
            ' Descendants also reaches cells of tables nested in the row. Only the top and bottom
            ' sides are removed, so left and right borders stay.
            For Each MyCellBorders As TableCellBorders In MyRow.Descendants(Of TableCellBorders)
                MyCellBorders.RemoveAllChildren(Of TopBorder)()
                MyCellBorders.RemoveAllChildren(Of BottomBorder)()
            Next
        Next
    End Sub
End Class

Partial Public Class CPdfMergeAndSplit
    ''' <summary>
    ''' word 转 pdf（需要 Word）
    ''' </summary>
    Private Shared Sub WordToPdf(FilePath As String, OutFilePath As String)
        Dim App As New Microsoft.Office.Interop.Word.Application
        Dim Doc = App.Documents.Open(FilePath)
        ' Saves the opened document as PDF at OutFilePath; Close(False) then closes it without
        ' saving changes to the source.
        Doc.SaveAs(OutFilePath, Microsoft.Office.Interop.Word.WdSaveFormat.wdFormatPDF)
        Doc.Close(False)
    End Sub

    ''' <summary>
    ''' excel 转 pdf（需要 Excel；57 即 PDF 格式）
    ''' </summary>
    Private Shared Sub ExcelToPdf(FilePath As String, OutFilePath As String)
        Dim App As New Microsoft.Office.Interop.Excel.Application
        Dim Book = App.Workbooks.Open(FilePath)
        Book.SaveAs(OutFilePath, 57)
        ' The workbook is closed without saving changes after the PDF is written.
        Book.Close(False)
    End Sub

    ''' <summary>
    ''' 每页居中加半透明水印图片
    ''' </summary>
    Private Shared Sub AddPicWaterMarkToFile(inputfilepath As String, outputfilepath As String, PicPath As String)
        Dim reader As New iTextSharp.text.pdf.PdfReader(inputfilepath)
        ' The output stream is opened with FileMode.Create before the Try, so an existing file at
        ' that path is overwritten.
        Dim stamper As New iTextSharp.text.pdf.PdfStamper(reader, New FileStream(outputfilepath, FileMode.Create))
        Try
            Dim Pic = iTextSharp.text.Image.GetInstance(PicPath)
            Dim gs As New iTextSharp.text.pdf.PdfGState With {.FillOpacity = 0.5F}
            ' iText numbers pages from 1, so the loop covers pages 1 to NumberOfPages.
            For i As Integer = 1 To reader.NumberOfPages
                Dim psize = reader.GetPageSize(i)
                ' Centers the picture. For example, a 595-wide page and a 200-wide picture give x
                ' = 197.5. A picture larger than the page gets a negative offset.
                Pic.SetAbsolutePosition((psize.Width - Pic.Width) / 2, (psize.Height - Pic.Height) / 2)
                Dim content = stamper.GetOverContent(i)
                ' The half-opacity state is set before the image is drawn, so the picture appears
                ' half transparent over the page content.
                content.SetGState(gs)
                content.AddImage(Pic)
            Next
        Finally
            ' Closing the stamper writes the output. Being in Finally, this also runs when loading
            ' the picture fails.
            stamper.Close()
            reader.Close()
        End Try
    End Sub
End Class

Partial Public Class CEpplus_CTableBorder
    ''' <summary>
    ''' 按边框集合设置Excel表格区域的边框（线型），若某一边框为空则不设置
    ''' </summary>
    Public Shared Sub SetTableBorder_Epplus(Sheet As OfficeOpenXml.ExcelWorksheet, Rng As OfficeOpenXml.ExcelRange, ZeroShow As Object, Border As CEpplus_CTableBorder, TitleCount As Integer)
        ' A Nothing border leaves the range untouched.
        If Border Is Nothing Then Exit Sub
        ' a and z are the top-left and bottom-right addresses of the range.
        Dim a = Rng.Start, z = Rng.End
        With Border
            If .MidHor IsNot Nothing Then SetCellBorder(Sheet, Rng, .MidHor, 1)
            If .MidVer IsNot Nothing Then SetCellBorder(Sheet, Rng, .MidVer, 3)
            If .TitleTop IsNot Nothing Then SetCellBorder(Sheet, Sheet.Cells(a.Row, a.Column, a.Row, z.Column), .TitleTop, 0)
            ' The title bottom line goes on the last title row. For example, a range starting at
            ' row 5 with TitleCount 2 uses row 6. With TitleCount 0 it is skipped.
            If .TitleBottom IsNot Nothing AndAlso TitleCount > 0 Then SetCellBorder(Sheet, Sheet.Cells(a.Row + TitleCount - 1, a.Column, a.Row + TitleCount - 1, z.Column), .TitleBottom, 1)
            ' Both footer lines are applied to the last row of the range.
            If .FooterTop IsNot Nothing Then SetCellBorder(Sheet, Sheet.Cells(z.Row, a.Column, z.Row, z.Column), .FooterTop, 0)
            If .FooterBottom IsNot Nothing Then SetCellBorder(Sheet, Sheet.Cells(z.Row, a.Column, z.Row, z.Column), .FooterBottom, 1)
            ' Left and right lines run down the first and last columns over every row of the
            ' range.
            If .Left IsNot Nothing Then SetCellBorder(Sheet, Sheet.Cells(a.Row, a.Column, z.Row, a.Column), .Left, 2)
            If .Right IsNot Nothing Then SetCellBorder(Sheet, Sheet.Cells(a.Row, z.Column, z.Row, z.Column), .Right, 3)
        End With
    End Sub
End Class

Partial Public Class CPdfMergeAndSplit
    ''' <summary>
    ''' 删除文件夹中的pdf文件，KeepName（不含扩展名）除外
    ''' </summary>
    Public Shared Sub DeleteAllPdf(Folder As String, KeepName As String)
        ' Only the top folder is searched, not subfolders.
        For Each f In Directory.GetFiles(Folder, "*.pdf")
            ' Names are compared without extension and ignoring case, so KeepName "report" keeps
            ' "Report.pdf" but deletes "report_1.pdf".
            If Not String.Equals(Path.GetFileNameWithoutExtension(f), KeepName, StringComparison.OrdinalIgnoreCase) Then File.Delete(f)
        Next
    End Sub
End Class
