Imports System.Drawing
Imports System.IO
Imports DocumentFormat.OpenXml.Packaging
Imports NPOI.XSSF.UserModel
Imports OfficeOpenXml
Imports Pelrevan.Common
Imports W = DocumentFormat.OpenXml.Wordprocessing

''' <summary>
''' 002 Pelrevan.Common jobs on files each test makes in a folder of its own under the temp folder.
''' One class, so the tests run one after another: CWriteExcelToWord_xml keeps its document in shared
''' state. Message boxes the jobs show are answered Yes by a watcher thread; their captions are kept.
''' </summary>
Public Class CommonTests
    Inherits TempFolderTests

    ''' <summary>
    ''' xunit makes a new instance for each test, so this drain of pending window messages runs
    ''' before every test of the class.
    ''' </summary>
    Public Sub New()
        Application.DoEvents() ' what an earlier test left on the thread (see TestSupport.StartWord)
    End Sub

    <UiFact>
    Public Sub UpdateWordTables_ReadsANamedRangeThatEndsInAnEmptyRow()
        ' Row 3 of the sheet holds nothing, so the workbook has no row object for it.
        MakeXlsx(Path.Combine(Dir, "src.xlsx"), "Sheet1", {({"名称", "金额"}), ({"现金", "100"})}, "Area1=Sheet1!$A$1:$B$3")
        ' The Word table has three rows, as many as Area1 ($A$1:$B$3), so the update neither adds
        ' nor deletes rows and only the cell texts change.
        Dim docx = MakeDocx("rep.docx", Tbl(Caption("src.xlsx", "Sheet1", "Area1"), {"名称", "金额"}, {"现金", "1"}, {"存款", "2"}))
        ' Constructing the writer is what hands this docx to the shared UpdateWordTables_WordXML
        ' call below, which takes no document argument.
        Dim writer As New CWriteExcelToWord_xml(docx, WordFont, New CWordTableBorder_Xml)
        ' An empty error list means every captioned table found its workbook, sheet and name and
        ' was written.
        Assert.Empty(Pumped(CWriteExcelToWord_xml.UpdateWordTables_WordXML(New Dictionary(Of String, Byte), 0)))
        ' Cells joins each row's cell texts with "|", so the third entry "|" is row 3 of the area
        ' written as two empty cells rather than dropped.
        Assert.Equal({"名称|金额", "现金|100", "|"}, Cells(docx))
    End Sub

    <UiFact>
    Public Sub UpdateWordTables_SortsTheRowsAscendingOrDescendingAsTheCaptionSays()
        ' Header plus three data rows whose amounts are 100, 250 and 30, deliberately out of
        ' order.
        MakeXlsx(Path.Combine(Dir, "src.xlsx"), "Sheet1", {({"名称", "金额"}), ({"现金", "100"}), ({"存款", "250"}), ({"其他", "30"})}, "Area1=Sheet1!$A$1:$B$4")
        ' SortCol = 2 picks the amount column; the two captions differ only in SortStyle, "Asc" or
        ' "Desc".
        Dim sorted = Function(style As String) New CWordTableTitleInfo With {.Dir = Dir, .BookName = "src.xlsx", .SheetName = "Sheet1", .AreaName = "Area1", .SortCol = 2, .SortStyle = style}.TitleInfo
        Dim rows = Function() New String()() {({"名称", "金额"}), ({"a", "1"}), ({"b", "2"}), ({"c", "3"})}
        ' Both tables name the same area, so any difference in their written rows comes from the
        ' sort style alone.
        Dim docx = MakeDocx("rep.docx", Tbl(sorted("Asc"), rows()), Tbl(sorted("Desc"), rows()))
        Dim writer As New CWriteExcelToWord_xml(docx, WordFont, New CWordTableBorder_Xml)
        Assert.Empty(Pumped(CWriteExcelToWord_xml.UpdateWordTables_WordXML(New Dictionary(Of String, Byte), 0)))
        ' Worked example: ascending gives 30, 100, 250 (其他, 现金, 存款) and descending the reverse; 30
        ' before 100 shows the amounts compare as numbers, not text, and the header row stays on
        ' top of each table.
        Assert.Equal({"名称|金额", "其他|30", "现金|100", "存款|250", "名称|金额", "存款|250", "现金|100", "其他|30"}, Cells(docx))
    End Sub

    <UiFact>
    Public Sub UpdateDocVariable_ReadsAFieldWhoseResultIsEmpty()
        ' The field has begin, code, separate and end runs but no result run between separate and
        ' end, so its current result is empty.
        Dim field As New W.Paragraph(New W.Run(New W.FieldChar With {.FieldCharType = W.FieldCharValues.Begin}),
            New W.Run(New W.FieldCode($" DOCVARIABLE ""{Dir}\src.xlsx|Sheet1|Cash"" ")),
            New W.Run(New W.FieldChar With {.FieldCharType = W.FieldCharValues.Separate}),
            New W.Run(New W.FieldChar With {.FieldCharType = W.FieldCharValues.End}))
        Dim docx = MakeDocx("var.docx", field)
        Using d = WordprocessingDocument.Open(docx, True)
            Dim shown = Boxes.Count ' the watcher answers the box that the emptied field-code pattern brings up
            ' The part comes from a package opened for writing, so the update may change the
            ' fields in place.
            Dim errors = CUpdateDocVariable_xml.UpdateDocVariableMain_xml(d.MainDocumentPart)
            ' As in UpdateDocVariable_FindsTheFieldButCannotReadItsSource: found, its source unread.
            Assert.Equal(CUpdateErrorResult.ErrType.文件不存在, CType(errors.Single().ErrResultIndex, CUpdateErrorResult.ErrType))
        End Using
    End Sub

#Region "Files the tests make"

    ''' <summary>
    ''' Writes the given body elements into a new .docx in the test's own folder and returns its
    ''' path.
    ''' </summary>
    Private Function MakeDocx(name As String, ParamArray body As DocumentFormat.OpenXml.OpenXmlElement()) As String
        Dim path = IO.Path.Combine(Dir, name)
        Using d = WordprocessingDocument.Create(path, DocumentFormat.OpenXml.WordprocessingDocumentType.Document)
            Dim main = d.AddMainDocumentPart()
            main.Document = New W.Document(New W.Body(body))
            ' Each made document also gets a styles part, holding no styles.
            main.AddNewPart(Of StyleDefinitionsPart)().Styles = New W.Styles()
        End Using
        Return path
    End Function

    ''' <summary>
    ''' The default outline of -1 leaves a body-text paragraph; 0 or more writes that value as the
    ''' OutlineLevel, so 0 is the first heading level.
    ''' </summary>
    Private Shared Function Par(text As String, Optional outline As Integer = -1) As W.Paragraph
        Dim p As New W.Paragraph(New W.Run(New W.Text(text)))
        If outline >= 0 Then p.PrependChild(New W.ParagraphProperties(New W.OutlineLevel With {.Val = outline}))
        Return p
    End Function

    ''' <summary>A table with a caption (or none), the first row a repeated title row.</summary>
    Private Shared Function Tbl(caption As String, ParamArray rows As String()()) As W.Table
        ' One grid column per cell of the first row, each 2000 twentieths of a point wide; all
        ' rows are expected to have that many cells.
        Dim t As New W.Table(New W.TableProperties(), New W.TableGrid(rows(0).Select(Function(x) New W.GridColumn With {.Width = "2000"})))
        ' With no caption the table properties stay empty and the table names no source.
        If caption IsNot Nothing Then t.GetFirstChild(Of W.TableProperties).AppendChild(New W.TableCaption With {.Val = caption})
        For r = 0 To rows.Length - 1
            Dim row As New W.TableRow(rows(r).Select(Function(x) New W.TableCell(New W.TableCellProperties(New W.TableCellWidth With {.Width = "2000"}), Par(x))))
            ' Only the first row is marked as a header row, which lets a test count TableHeader
            ' elements to tell title rows from added data rows.
            If r = 0 Then row.PrependChild(New W.TableRowProperties(New W.TableHeader()))
            t.AppendChild(row)
        Next
        Return t
    End Function

    ''' <summary>
    ''' The caption text comes from CWordTableTitleInfo.TitleInfo, with the test's folder as the
    ''' workbook's directory.
    ''' </summary>
    Private Function Caption(book As String, sheet As String, area As String) As String
        Return New CWordTableTitleInfo With {.Dir = Dir, .BookName = book, .SheetName = sheet, .AreaName = area}.TitleInfo
    End Function

    ''' <summary>
    ''' Reads every table row of the body in document order, across all tables, one "a|b" string per
    ''' row; the documents here hold no nested tables.
    ''' </summary>
    Private Shared Function Cells(docx As String) As String()
        Using d = WordprocessingDocument.Open(docx, False)
            Return d.MainDocumentPart.Document.Body.Descendants(Of W.TableRow).Select(Function(r) String.Join("|", r.Elements(Of W.TableCell).Select(Function(c) c.InnerText))).ToArray()
        End Using
    End Function

    ''' <summary>
    ''' One page per string: NewPage on the freshly opened document adds no blank page, so two
    ''' strings give a two-page file.
    ''' </summary>
    Private Function MakePdf(name As String, ParamArray pages As String()) As String
        Dim path = IO.Path.Combine(Dir, name)
        Dim doc As New iTextSharp.text.Document(iTextSharp.text.PageSize.A4)
        ' The writer owns the FileStream; Close on the document flushes it and closes the file.
        iTextSharp.text.pdf.PdfWriter.GetInstance(doc, New FileStream(path, FileMode.Create))
        doc.Open()
        For Each p In pages
            doc.NewPage() : doc.Add(New iTextSharp.text.Paragraph(p))
        Next
        doc.Close()
        Return path
    End Function

    ''' <summary>
    ''' The function name is assigned as the result so the reader can be closed after the count is
    ''' read.
    ''' </summary>
    Private Shared Function PageCount(pdf As String) As Integer
        Dim reader As New iTextSharp.text.pdf.PdfReader(pdf)
        PageCount = reader.NumberOfPages
        reader.Close()
    End Function

    ''' <summary>
    ''' On Linux this loads a native library by path; mode &amp;H102 is RTLD_NOW (2) or RTLD_GLOBAL
    ''' (&amp;H100), so its symbols are resolved at once and visible to later loads.
    ''' </summary>
    <Runtime.InteropServices.DllImport("libdl.so.2")>
    Private Shared Function dlopen(file As String, mode As Integer) As IntPtr
    End Function

    ''' <summary>
    ''' One font setting shared by every table update and document made in this class.
    ''' </summary>
    Private Shared ReadOnly WordFont As New CCFont With {.ChineseFontName = "宋体", .EnglishName = "Arial", .FontSize = "21"}
#End Region

    <UiFact>
    Public Sub UpdateWordTables_WritesTheExcelRangeIntoTheCaptionedTable()
        ' The decimal "250.5" checks that the cell text is written as shown, not rounded.
        MakeXlsx(Path.Combine(Dir, "src.xlsx"), "Sheet1", {({"名称", "金额"}), ({"现金", "100"}), ({"存款", "250.5"})}, "Area1=Sheet1!$A$1:$B$3")
        Dim docx = MakeDocx("rep.docx", Tbl(Caption("src.xlsx", "Sheet1", "Area1"), {"名称", "金额"}, {"现金", "1"}, {"存款", "2"}))
        Dim writer As New CWriteExcelToWord_xml(docx, WordFont, New CWordTableBorder_Xml)
        Dim errors = Pumped(CWriteExcelToWord_xml.UpdateWordTables_WordXML(New Dictionary(Of String, Byte), 0))
        Assert.Empty(errors)
        Assert.Equal({"名称|金额", "现金|100", "存款|250.5"}, Cells(docx))
    End Sub

    <UiFact>
    Public Sub UpdateWordTables_RewritesATableWhoseRowsDiffer()
        ' The area has four rows and the Word table two, so the update must add two rows to take
        ' 存款 and 合计.
        MakeXlsx(Path.Combine(Dir, "src.xlsx"), "Sheet1", {({"名称", "金额"}), ({"现金", "100"}), ({"存款", "250"}), ({"合计", "350"})}, "Area1=Sheet1!$A$1:$B$4")
        Dim docx = MakeDocx("rep.docx", Tbl(Caption("src.xlsx", "Sheet1", "Area1"), {"名称", "金额"}, {"现金", "1"}))
        Dim writer As New CWriteExcelToWord_xml(docx, WordFont, New CWordTableBorder_Xml)
        Assert.Empty(Pumped(CWriteExcelToWord_xml.UpdateWordTables_WordXML(New Dictionary(Of String, Byte), 454)))
        ' The added rows carry the area's values, and the title row is kept first.
        Assert.Equal({"名称|金额", "现金|100", "存款|250", "合计|350"}, Cells(docx))
    End Sub

    <UiFact>
    Public Sub UpdateWordTables_ReportsEachTableWhoseSourceIsMissing()
        ' Only Sheet1 and the name Area1 exist in this workbook.
        MakeXlsx(Path.Combine(Dir, "src.xlsx"), "Sheet1", {({"名称", "金额"}), ({"现金", "100"})}, "Area1=Sheet1!$A$1:$B$2")
        ' Four tables, each failing for a different reason: sheet missing, name missing, workbook
        ' missing, and a caption that names no source.
        Dim docx = MakeDocx("rep.docx",
            Tbl(Caption("src.xlsx", "NoSheet", "Area1"), {"a", "b"}, {"1", "2"}),
            Tbl(Caption("src.xlsx", "Sheet1", "NoName"), {"a", "b"}, {"1", "2"}),
            Tbl(Caption("nobook.xlsx", "Sheet1", "Area1"), {"a", "b"}, {"1", "2"}),
            Tbl("a caption naming no source", {"a", "b"}, {"1", "2"}))
        Dim writer As New CWriteExcelToWord_xml(docx, WordFont, New CWordTableBorder_Xml)
        Dim errors = Pumped(CWriteExcelToWord_xml.UpdateWordTables_WordXML(New Dictionary(Of String, Byte), 0))
        ' 0: no sheet or no name, 1: no workbook, 3: the caption names no source.
        Assert.Equal(New Byte() {0, 0, 1, 3}, errors.Select(Function(e) e.ErrResultIndex))
        ' Each table gets a bookmark tabvar1 to tabvar4 in table order, the failed ones included.
        Using d = WordprocessingDocument.Open(docx, False)
            Assert.Equal({"tabvar1", "tabvar2", "tabvar3", "tabvar4"}, d.MainDocumentPart.Document.Body.Descendants(Of W.BookmarkStart).Select(Function(b) b.Name.Value))
        End Using
    End Sub

    <UiFact>
    Public Sub UpdateDocVariable_FindsTheFieldButCannotReadItsSource()
        ' The pattern that splits a field code into folder, book, sheet and name is an emptied literal,
        ' so every DOCVARIABLE field names no workbook and is reported as "file not found".
        MakeXlsx(Path.Combine(Dir, "src.xlsx"), "Sheet1", {({"100"})}, "Cash=Sheet1!$A$1")
        ' This field does carry a result, "old", so the test can check that an unread source
        ' leaves the result untouched.
        Dim field As New W.Paragraph(New W.Run(New W.FieldChar With {.FieldCharType = W.FieldCharValues.Begin}),
            New W.Run(New W.FieldCode($" DOCVARIABLE ""{Dir}\src.xlsx|Sheet1|Cash"" ")),
            New W.Run(New W.FieldChar With {.FieldCharType = W.FieldCharValues.Separate}),
            New W.Run(New W.Text("old")), New W.Run(New W.FieldChar With {.FieldCharType = W.FieldCharValues.End}))
        Dim docx = MakeDocx("var.docx", field)
        Using d = WordprocessingDocument.Open(docx, True)
            Dim errors = CUpdateDocVariable_xml.UpdateDocVariableMain_xml(d.MainDocumentPart)
            Assert.Equal(CUpdateErrorResult.ErrType.文件不存在, CType(errors.Single().ErrResultIndex, CUpdateErrorResult.ErrType))
            Assert.Equal("old", d.MainDocumentPart.Document.Body.Descendants(Of W.Text).Single().Text)
        End Using
    End Sub

    <UiFact>
    Public Sub ExcelBorder_AWiderSingleLineIsNoThinner()
        ' Worked mapping for a "single" line: 0.5pt becomes Thin, 1pt Medium and 1.5pt Thick, so a
        ' wider line never maps to a thinner Excel border.
        Assert.Equal({"Thin", "Medium", "Thick"}, {"0.5pt", "1pt", "1.5pt"}.Select(Function(w) New CEpplus_CBorder("single", w, "").Val.ToString()))
    End Sub

    <UiFact>
    Public Sub ExcelToNewWord_MakesNoDocumentWithoutItsTemplate()
        ' The template's file name is an emptied literal, so there is nothing to copy from.
        Dim xlsx = MakeXlsx(Path.Combine(Dir, "src.xlsx"), "Sheet1", {({"名称", "金额"}), ({"现金", "100"})}, "Area1=Sheet1!$A$1:$B$2")
        ' Counting boxes before the call lets the test tell that a new message was shown.
        Dim shown = Boxes.Count
        ' The tuple passes the font, the cell-format settings, the border settings and 0 together;
        ' the sheet list names the only sheet to bring over.
        Dim made = Pumped(CMakeTemplate_ExcelToNewWord.ExcelToNewWordMain(xlsx, New List(Of String) From {"Sheet1"}, False, (WordFont, New Dictionary(Of String, Byte), New CWordTableBorder_Xml, 0)))
        ' No document is returned and no .docx is left in the folder.
        Assert.Null(made)
        Assert.True(Boxes.Count > shown) ' the error was shown
        Assert.Empty(Directory.GetFiles(Dir, "*.docx"))
    End Sub

    <UiFact>
    Public Sub CellFormatAndBorders_AreWrittenIntoTheTable()
        ' No caption: the format and border helpers work on the table element alone, without any
        ' source.
        Dim t = Tbl(Nothing, {"名称", "金额"}, {"现金", "100"}, {"", "200"})
        MakeDocx("fmt.docx", t)
        ' Title row centred, first column and numbers as set (0 left, 3 right).
        CSetTableCellFormat_Xml.SetOneTableCellAli_xml(t, New Dictionary(Of String, Byte) From {{"[Table]第一列左对齐", 0}, {"[Table]数值单元格水平居中", 3}})
        ' One string per row, listing the Justification values found in that row's cells,
        ' separated by commas.
        Dim just = t.Elements(Of W.TableRow).Select(Function(r) String.Join(",", r.Descendants(Of W.Justification).Select(Function(j) j.Val.Value.ToString()))).ToArray()
        ' The title row is centred in both cells; in the data rows the first column follows
        ' setting 0 (Left) and the number column setting 3 (Right), the empty first cell of row 3
        ' included.
        Assert.Equal({"Center,Center", "Left,Right", "Left,Right"}, just)

        ' Only the title row's top and bottom borders are set; the others stay unset in this
        ' border object.
        Dim border As New CWordTableBorder_Xml With {.TitleTop = New Xml_CBorder("double", "12", "FF0000"), .TitleBottom = New Xml_CBorder("solid", "8", "000000")}
        CWordTableBorder_Xml.SetTableBordersMain(t, 1, border, Nothing)
        Dim top = t.GetFirstChild(Of W.TableProperties).TableBorders.TopBorder
        ' The title top becomes the table's own top border, with style "double" and colour FF0000
        ' passed through.
        Assert.Equal(W.BorderValues.Double, top.Val.Value)
        Assert.Equal("FF0000", top.Color.Value)
        ' "solid" is written as Single on every bottom border of the title row's cells.
        Assert.All(t.Elements(Of W.TableRow).First().Descendants(Of W.BottomBorder), Sub(b) Assert.Equal(W.BorderValues.Single, b.Val.Value))
    End Sub

    <UiFact>
    Public Sub TitleOutline_ListsHeadingsAndTheTablesUnderThem()
        ' Heading levels 0 and 1 with body text between them, and a body paragraph just before the
        ' table.
        Dim docx = MakeDocx("toc.docx", Par("第一章", 0), Par("正文"), Par("第一节", 1), Par("表前文字"), Tbl(Nothing, {"a", "b"}, {"1", "2"}))
        Using d = WordprocessingDocument.Open(docx, False)
            Dim tree = CTitleOutLinelevel.Xml_GetAllTitle(d.MainDocumentPart.Document.Body, True)
            ' Worked reading: NodeID follows the paragraph's position from 1 (the body paragraph 2
            ' is skipped), 第一节 has parent 1, and the paragraph above the table is listed as 【标题1】
            ' at level 11 under node 3.
            Assert.Equal({"1:0::第一章", "3:1:1:第一节", "【标题1】:11:3:表前文字"}, tree.Select(Function(n) $"{n.NodeID}:{n.OutlineLevel}:{n.ParentID}:{n.RngText}"))
            ' The single table is found with index 1.
            Assert.Equal(1, CTitleOutLinelevel.Xml_GetAllOnlyTableLocation(d.MainDocumentPart.Document.Body).Single().TableIndex)
        End Using
    End Sub

    <UiFact>
    Public Sub NpoiReader_ReadsSheetsNamesAndCellText()
        ' Two defined names: bookmark_cash points to one cell, Area1 to a block.
        Dim xlsx = MakeXlsx(Path.Combine(Dir, "src.xlsx"), "Sheet1", {({"名称", "金额"}), ({"现金", "1234.5"})}, "bookmark_cash=Sheet1!$B$2", "Area1=Sheet1!$A$1:$B$2")
        Dim sheet = CNpoiExcelReaderHelper.GetISheet(xlsx, "Sheet1").Item2
        ' A missing name or sheet gives Nothing rather than an exception.
        Assert.Equal("Sheet1!$A$1:$B$2", CNpoiExcelReaderHelper.GetIName(sheet, "Area1").RefersToFormula)
        Assert.Null(CNpoiExcelReaderHelper.GetIName(sheet, "NoName"))
        Assert.Null(CNpoiExcelReaderHelper.GetISheet(xlsx, "NoSheet").Item2)
        ' The numeric cell is formatted back as 1234.5, without added digits or grouping.
        Assert.Equal("1234.5", CExcelAreaToList_NPOI.FormatCellValue(sheet.GetRow(1).GetCell(1)))
        ' Of the two names only the one on $B$2 is returned.
        Assert.Equal("$B$2", CToolUtils.BackBookJds_Npoi(xlsx).Single().Address)
    End Sub

    <UiFact>
    Public Sub EpplusReader_ReadsCellsAndNamesButNotAnOpenedBook()
        Dim xlsx = MakeXlsx(Path.Combine(Dir, "src.xlsx"), "Sheet1", {({"名称", "金额"}), ({"现金", "100"})}, "Area1=Sheet1!$A$1:$B$2")
        ' The pair holds the opened package, disposed by the Using block, and the sheet read from
        ' it.
        Dim book = CEpplusReader.GetESheetAndApp(xlsx, "Sheet1")
        Using book.Item1
            ' Row 2, column 1, counting from 1.
            Assert.Equal("现金", CEpplusUtils.GetCellValue_Epplus(book.Item2, 2, 1))
            Assert.Equal("Area1", CEpplusUtils.Epplus_GetJdsNames(book.Item2, "Area").Single().AreaName)
        End Using
        ' FileShare.None holds an exclusive lock, as an open workbook would.
        Using File.Open(xlsx, FileMode.Open, FileAccess.ReadWrite, FileShare.None)
            Assert.True(CToolUtils.isOpened(xlsx))
            ' With the file locked the reader gives back no workbook instead of throwing.
            Assert.Null(CEpplusReader.GetEWorkBookandApp(xlsx).Item2)
        End Using
        ' Once the stream is closed the lock is gone and the file no longer counts as opened.
        Assert.False(CToolUtils.isOpened(xlsx))
    End Sub

    <UiFact>
    Public Sub Pdf_MergeSplitAndPages()
        ' xunit runs a shadow copy of the assemblies, away from libpdfium.so: load it from the test folder first.
        dlopen(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "libpdfium.so"), &H102)
        Dim a = MakePdf("a.pdf", "A1", "A2"), b = MakePdf("b.pdf", "B1")
        Dim merged = Path.Combine(Dir, "m.pdf")
        ' Merged in list order, a's two pages then b's one, three pages in all.
        Pumped(CPdfMergeAndSplit.MergePDFFiles(New List(Of String) From {a, b}, merged, False, 1))
        Assert.Equal(3, PageCount(merged))
        ' The range "2-3" is inclusive, so the split file holds two pages.
        CPdfMergeAndSplit.CustomPagepdfsplit(merged, Dir, New List(Of String) From {"2-3"}, New Label)
        Assert.Equal(2, PageCount(Path.Combine(Dir, "mf-2-3.pdf")))
        ' One image per page of the merged file.
        Dim images = CPdfMergeAndSplit.PDFToImage(merged, Dir, 1, 9)
        Assert.Equal(3, images.Count)
        Using img = Image.FromFile(images(0))
            ' 595 is the A4 width in points, so the page is rendered at one pixel per point.
            Assert.Equal(595, img.Width)
        End Using
    End Sub

    <UiFact>
    Public Sub Pdf_TextWatermarkNeedsItsFont()
        ' The watermark font's name is an emptied literal, so no font can be made.
        Dim a = MakePdf("a.pdf", "A1")
        ' The call fails instead of writing an unmarked copy.
        Assert.ThrowsAny(Of Exception)(Sub() Pumped(CPdfMergeAndSplit.AddTextWaterMark(a, Path.Combine(Dir, "w.pdf"), "DRAFT")))
    End Sub

    <UiFact>
    Public Sub CompressImage_WritesASmallerJpeg()
        Dim src = Path.Combine(Dir, "big.jpg"), dst = Path.Combine(Dir, "small.jpg")
        Using bmp As New Bitmap(400, 300)
            Using g = Graphics.FromImage(bmp)
                ' Flat colours and text make an image that JPEG compresses well at low quality.
                g.Clear(Color.White) : g.FillEllipse(Brushes.Teal, 20, 20, 360, 260) : g.DrawString("Pelrevan", New Font(FontFamily.GenericSansSerif, 30), Brushes.Black, 60, 120)
            End Using
            bmp.Save(src, Imaging.ImageFormat.Jpeg)
        End Using
        ' The result must be smaller than the source while keeping its 400-pixel width, so this
        ' call only compresses and never resizes.
        Pumped(CImageResize.OnlyCompressImage(src, dst, 10, 100000))
        Assert.True(New FileInfo(dst).Length < New FileInfo(src).Length)
        Using img = Image.FromFile(dst)
            Assert.Equal(400, img.Width)
        End Using
    End Sub

    <UiFact>
    Public Sub CompressImage_LowersTheJpegQualityUntilTheFileFitsTheLimit()
        Dim src = Path.Combine(Dir, "photo.jpg"), dst = Path.Combine(Dir, "fitted.jpg")
        ' A fixed seed draws the same picture on each run, so the file size and result do not
        ' vary.
        Dim rnd As New Random(1)
        Using bmp As New Bitmap(1600, 1200)
            Using g = Graphics.FromImage(bmp), brush As New SolidBrush(Color.Black)
                ' Thousands of small random ellipses give detail that keeps the JPEG large at high
                ' quality.
                For i = 1 To 3000
                    brush.Color = Color.FromArgb(rnd.Next(256), rnd.Next(256), rnd.Next(256))
                    g.FillEllipse(brush, rnd.Next(1600), rnd.Next(1200), rnd.Next(5, 60), rnd.Next(5, 60))
                Next
            End Using
            bmp.Save(src, Imaging.ImageFormat.Jpeg)
        End Using
        ' Quality starts at 90 with a limit of 100, checked below as 100 × 1024 bytes; True means
        ' a file within the limit was written.
        Assert.True(CImageResize.CompressImage(src, dst, 90, 100))
        Using img = Image.FromFile(dst)
            Assert.Equal(Imaging.ImageFormat.Jpeg.Guid, img.RawFormat.Guid)
        End Using
        Assert.True(New FileInfo(dst).Length <= 100 * 1024, CStr(New FileInfo(dst).Length))
    End Sub

    <UiFact>
    Public Sub DataTableToExcel_WritesHeaderAndRows()
        Dim dt As New DataTable
        ' One text column and one Double column, to see that the number is written as a number.
        dt.Columns.Add("发票号") : dt.Columns.Add("金额", GetType(Double))
        dt.Rows.Add("No1", 12.5)
        Dim xlsx = Path.Combine(Dir, "dt.xlsx")
        CDTtoExcel.ImportDatatableToExcel(xlsx, "发票", dt)
        Using p As New ExcelPackage(New FileInfo(xlsx))
            Dim s = p.Workbook.Worksheets("发票")
            ' The header row comes from the column names; 12.5 is read back through Value, not the
            ' shown text.
            Assert.Equal({"发票号", "金额", "No1", "12.5"}, {s.Cells(1, 1).Text, s.Cells(1, 2).Text, s.Cells(2, 1).Text, s.Cells(2, 2).Value.ToString()})
        End Using
    End Sub

    <UiFact>
    Public Sub UpdateWordTables_FillsATableThatHasOnlyItsTitleRow()
        MakeXlsx(Path.Combine(Dir, "src.xlsx"), "Sheet1", {({"名称", "金额"}), ({"现金", "100"}), ({"存款", "250"})}, "Area1=Sheet1!$A$1:$B$3")
        ' The Word table has its title row only, so both data rows of the area must be added.
        Dim docx = MakeDocx("rep.docx", Tbl(Caption("src.xlsx", "Sheet1", "Area1"), {"名称", "金额"}))
        Dim writer As New CWriteExcelToWord_xml(docx, WordFont, New CWordTableBorder_Xml)
        Assert.Empty(Pumped(CWriteExcelToWord_xml.UpdateWordTables_WordXML(New Dictionary(Of String, Byte), 0)))
        Assert.Equal({"名称|金额", "现金|100", "存款|250"}, Cells(docx))
        Using d = WordprocessingDocument.Open(docx, False)
            ' The added rows do not copy the header mark from the title row.
            Assert.Single(d.MainDocumentPart.Document.Body.Descendants(Of W.TableHeader)) ' the new rows are data rows
        End Using
    End Sub

    <UiFact>
    Public Sub CellAlignment_ReachesTheVisibleCellOfAVerticalMerge()
        Dim t = Tbl(Nothing, {"名称", "金额"}, {"现金", "100"}, {"", "200"})
        Dim firstCells = t.Elements(Of W.TableRow).Skip(1).Select(Function(r) r.Elements(Of W.TableCell).First()).ToArray()
        ' The first cell of row 2 starts a vertical merge and the one below continues it, so only
        ' the row 2 cell is visible.
        firstCells(0).TableCellProperties.AppendChild(New W.VerticalMerge With {.Val = W.MergedCellValues.Restart})
        firstCells(1).TableCellProperties.AppendChild(New W.VerticalMerge())
        MakeDocx("merge.docx", t)
        ' Setting 3 for the first column is checked against the visible cell of the merge.
        CSetTableCellFormat_Xml.SetOneTableCellAli_xml(t, New Dictionary(Of String, Byte) From {{"[Table]第一列左对齐", 3}, {"[Table]数值单元格水平居中", 3}})
        ' The visible cell gets one Justification, Right, not one per merged row.
        Assert.Equal({"Right"}, firstCells(0).Descendants(Of W.Justification).Select(Function(j) j.Val.Value.ToString()))
    End Sub

    <UiFact>
    Public Sub TitleOutline_AHeadingUnderATableKeepsItsHeadingAsParent()
        ' A table between the two headings must not break the parent link of the heading that
        ' follows it.
        Dim docx = MakeDocx("toc.docx", Par("第一章", 0), Tbl(Nothing, {"a", "b"}, {"1", "2"}), Par("第一节", 1))
        Using d = WordprocessingDocument.Open(docx, False)
            Dim tree = CTitleOutLinelevel.Xml_GetAllTitle(d.MainDocumentPart.Document.Body, True)
            ' The heading after the table still has 第一章, node 1, as its parent.
            Assert.Equal("1", tree.Single(Function(n) n.RngText = "第一节").ParentID)
        End Using
    End Sub
End Class
