Imports System.IO
Imports System.Linq.Expressions
Imports System.Reflection
Imports DocumentFormat.OpenXml.Packaging
Imports NPOI.XSSF.UserModel
Imports OfficeOpenXml
Imports Pelrevan.Word.CSystem_Table
Imports W = DocumentFormat.OpenXml.Wordprocessing
Imports Word = Microsoft.Office.Interop.Word

''' <summary>
''' 006 business modules that run without the ribbon (number conversion, table titles, pivot, formula
''' report validation, table update), called as the program calls them (the modules are Friend: by
''' reflection) on documents and workbooks made here, with the Word stand-in as the add-in's host.
''' Message boxes are answered Yes by a watcher thread and their texts kept.
''' </summary>
Public Class WordBusinessTests
    Inherits TempFolderTests

    <UiFact>
    Public Sub CommentOnTwoSelectedCharactersOfBodyTextKeepsThem()
        Dim word = StartWord(MakeDocx((1, "Cash at bank")))
        Dim doc = word.ActiveDocument
        ' Two characters of plain text outside any table get the comment and stay as written.
        Pelrevan.Word.CToolUtils.AddWordRngComment(doc.Range(0, 2), "check")
        Assert.StartsWith("Cash at bank", doc.Content.Text)
        Assert.Equal(("check", "Ca"), (doc.Content.Comments(1).Text, doc.Content.Comments(1).Scope.Text))
    End Sub

    <UiFact>
    Public Sub SelectionTotalKeepsTheLastRowTogetherAfterARowWithoutNumbers()
        ' The middle row holds dates only, so none of its cells is taken as a number.
        Dim word = StartWord(MakeDocx(("", {New String() {"10", "20"}, New String() {"2023/6/30", "2022/6/30"}, New String() {"5", "25"}})))
        Dim t = word.ActiveDocument.Tables(1)
        word.ActiveDocument.Range(t.Cell(1, 1).Range.Start, t.Cell(3, 2).Range.End).Select()
        Dim msg = Pelrevan.Word.CToolUtils.CalculateAllNumberFromSel(word.Selection, True)
        ' The last row is 5 and 25: 30 done, 30 above it.
        Dim n = Function(v As Double) FormatNumber(v, 2, TriState.UseDefault, TriState.UseDefault, TriState.True)
        Assert.Equal(String.Format("计算出差额是:{0},累计已完成产量={1},可填报产量是{2}", n(30), n(30), n(0)), msg)
    End Sub

#Region "Host, files and module calls"



    ''' <summary>A .docx of headings (outline level 1-9 given) and tables (caption, rows), in the order given.</summary>
    Private Function MakeDocx(ParamArray parts As Object()) As String
        Dim p = Path.Combine(Dir, "report.docx")
        Using doc = WordprocessingDocument.Create(p, DocumentFormat.OpenXml.WordprocessingDocumentType.Document)
            Dim body As New W.Body()
            For Each part In parts
                If TypeOf part Is (Integer, String) Then
                    Dim h = DirectCast(part, (Level As Integer, Text As String))
                    body.Append(New W.Paragraph(New W.ParagraphProperties(New W.OutlineLevel With {.Val = h.Level - 1}), New W.Run(New W.Text(h.Text))))
                Else
                    Dim t = DirectCast(part, (Caption As String, Rows As String()()))
                    Dim table As New W.Table(New W.TableProperties(New W.TableCaption With {.Val = t.Caption}))
                    For Each r In t.Rows
                        table.Append(New W.TableRow(r.Select(Function(c) New W.TableCell(New W.Paragraph(New W.Run(New W.Text(c))))).ToArray()))
                    Next
                    body.Append(table, New W.Paragraph())
                End If
            Next
            doc.AddMainDocumentPart().Document = New W.Document(body)
        End Using
        Return p
    End Function
#End Region

    <UiFact>
    Public Sub NumberConversionScalesByUnitFactorsAndLeavesTheTableAlone()
        ' Units are hidden strings: the tokens of ids 112218..112250 carry the factors 100 .. 10^9.
        Dim factor = Function(id As Integer) CInt(Run("NumberConversion.WordNumberTools", "GetUnitMultiplier", "#" & id))
        Assert.Equal({100, 1000, 10000, 1000000, 100000000, 1000000000, 1}, {112218, 112224, 112230, 112236, 112244, 112250, 1}.Select(factor).ToArray())
        ' 2,500 in the 100-unit is 250 in the 1000-unit; grouping only when the source had separators.
        Dim value As Double = 2500 * factor(112218) / factor(112224)
        Assert.Equal("250", Run("NumberConversion.WordNumberTools", "FormatAmount", value, True, CByte(0)))
        Assert.Equal(1234567.ToString("N0"), Run("NumberConversion.WordNumberTools", "FormatAmount", 1234567.0, True, CByte(0)))
        Assert.Equal("1234567", Run("NumberConversion.WordNumberTools", "FormatAmount", 1234567.0, False, CByte(0)))
        ' The job on a selected table cell: its number pattern is a hidden string, so no number is
        ' found and the cell stays; the undo record is closed and screen updating restored.
        Dim word = StartWord(MakeDocx(("", {New String() {"2500"}})))
        word.ActiveDocument.Tables(1).Cell(1, 1).Select()
        Run("NumberConversion.WordNumberTools", "ProcessSelection", "#112218", "#112224", False, False)
        Assert.Equal("2500", word.ActiveDocument.Tables(1).Cell(1, 1).Range.Text.TrimEnd(ChrW(13), ChrW(7)))
        Assert.False(word.UndoRecord.IsRecordingCustomRecord)
        Assert.True(word.ScreenUpdating)
    End Sub

    <UiFact>
    Public Sub TableTitlesPutEachTableUnderItsNearestHeading()
        Dim word = StartWord(MakeDocx((1, "Chapter A"), ("T1", {New String() {"a"}}), (2, "Section A.1"), ("T2", {New String() {"b"}}),
                                      (1, "Chapter B"), ("T3", {New String() {"c"}})))
        Dim doc = word.ActiveDocument
        Dim map = DirectCast(Run("TableTitles.TableTitleBuilder", "BuildDocMap", doc, False), List(Of CDocMapTree))
        Assert.Equal({"1|0||Chapter A", "2|1|1|Section A.1", "3|0||Chapter B"},
                     map.Select(Function(n) $"{n.NodeID}|{n.Level - 1}|{n.ParentID}|{n.RngText}").ToArray())
        Dim tables = Enumerable.Range(1, doc.Tables.Count).Select(Function(i) New MT_TableLocation With {
            .TableIndex = i, .TableTitle = doc.Tables(i).Title, .StartLocation = doc.Tables(i).Range.Start}).ToList()
        Dim titles = DirectCast(Run("TableTitles.TableTitleBuilder", "BuildTableTitles", map, tables), List(Of BackWordTableTitleInfo))
        Assert.Equal({"1|T1|1|1", "2|T2|2|2", "3|T3|3|1"},
                     titles.Select(Function(t) $"{t.TableIndex}|{t.TableText}|{t.ParTitleid}|{t.ParLevel}").ToArray())
    End Sub

    Public Class Money
        Public Property Name As String
        Public Property Year As String
        Public Property Amount As Double
    End Class

    <UiFact>
    Public Sub PivotTurnsRecordsIntoOneRowPerNameAndOneColumnPerYear()
        Dim records As New List(Of Money) From {
            New Money With {.Name = "Cash", .Year = "2023", .Amount = 1}, New Money With {.Name = "Debt", .Year = "2023", .Amount = 3},
            New Money With {.Name = "Cash", .Year = "2024", .Amount = 2}, New Money With {.Name = "Cash", .Year = "2024", .Amount = 4}}
        Dim pivot = WordAsm.GetType("DataPivot.PivotHelper").GetMethod("ToPivotTable").MakeGenericMethod(GetType(Money), GetType(String), GetType(String), GetType(Double))
        Dim rowName As Expression(Of Func(Of Money, String)) = Function(m) m.Name
        Dim table = DirectCast(pivot.Invoke(Nothing, New Object() {records, New Func(Of Money, String)(Function(m) m.Year), rowName,
                                                                  New Func(Of IEnumerable(Of Money), Double)(Function(g) g.Sum(Function(m) m.Amount))}), DataTable)
        Assert.Equal({"Name", "2023", "2024"}, table.Columns.Cast(Of DataColumn).Select(Function(c) c.ColumnName).ToArray())
        Assert.Equal({"Cash|1|6", "Debt|3|0"}, table.Rows.Cast(Of DataRow).Select(Function(r) String.Join("|", r.ItemArray)).ToArray())
    End Sub

    <UiFact>
    Public Sub TableUpdateWritesTheExcelAreaIntoItsWordTable()
        Dim xlsx = MakeXlsx(Path.Combine(Dir, "book.xlsx"), "Sheet1", {New String() {"Item", "Amount"}, New String() {"Cash", "100"}, New String() {"Debt", "200"}}, "Area1=Sheet1!$A$1:$B$3")
        Dim caption = String.Format("Table:""{0}!{1}:Sheet1"":Col:""Area1"",0,,,"""",0,0", Dir, "book.xlsx")
        Dim word = StartWord(MakeDocx((caption, {New String() {"Item", "Amount"}, New String() {"Cash", "90"}}), ("untitled", {New String() {"x"}})))
        Dim task = DirectCast(Run("WordTableUpdate.TableUpdater", "UpdateAllTablesAsync", False, True), Threading.Tasks.Task(Of List(Of Pelrevan.Common.CUpdateErrorResult)))
        Dim errors = Pumped(task)
        Dim t = word.ActiveDocument.Tables(1)
        Dim cell = Function(r As Integer, c As Integer) t.Cell(r, c).Range.Text.TrimEnd(ChrW(13), ChrW(7))
        Assert.Equal(3, t.Rows.Count)
        Assert.Equal({"Item", "Amount", "Cash", "100", "Debt", "200"}, {cell(1, 1), cell(1, 2), cell(2, 1), cell(2, 2), cell(3, 1), cell(3, 2)})
        ' The table whose title names no Excel area is reported with code 3.
        Assert.Equal({3}, errors.Select(Function(e) CInt(e.ErrResultIndex)).ToArray())
    End Sub

    <UiFact>
    Public Sub FormulaValidationFailsAnEqualityWhoseAmountsDiffer()
        StartWord(MakeDocx(("", {New String() {"x"}})))
        Dim plan = "p" & Guid.NewGuid().ToString("N"), saved = "s" & plan
        Dim db = DirectCast(WordAsm.GetType("WordAddin.AppGlobals").GetField("SqlClient").GetValue(Nothing), SqlSugar.SqlSugarClient).GetConnection("Jiaoyan")
        db.Ado.ExecuteCommand("insert into JiaoyanExcelItems(FangAnName,ArgumentId,Amout,Account) values(@s,'[1]','1200',@p)", New SqlSugar.SugarParameter("@s", saved), New SqlSugar.SugarParameter("@p", plan))
        db.Ado.ExecuteCommand("insert into JiaoyanWordItems(FangAnName,ArgumentId,Amout,Account) values(@s,'[2]','1300',@p),(@s,'[3]','1200',@p)", New SqlSugar.SugarParameter("@s", saved), New SqlSugar.SugarParameter("@p", plan))
        db.Ado.ExecuteCommand("insert into JiaoyanFormula(FangAnName,Formula,SelectItem) values(@p,'[1]==[2]',1),(@p,'[1]==[3]',1)", New SqlSugar.SugarParameter("@p", plan))
        Dim results = DirectCast(Run("ReportValidation.FormulaReportService", "EvaluateFormulas", plan, saved), List(Of CJiaoyanResult))
        Assert.Equal({"1200==1300|0", "1200==1200|1"}, results.Select(Function(r) $"{r.FormulaValue}|{r.Result}").ToArray())
    End Sub

    <UiFact>
    Public Sub CopyOfAMissingFileIsReportedAndGivesNothing()
        Dim seen = Boxes.Count
        Assert.Null(Pumped(Pelrevan.Word.CToolUtils.CopyFile(Path.Combine(Dir, "gone.docx"), "")))
        Assert.True(WaitFor(Function() Boxes.Skip(seen).Any(Function(b) b.Contains("FileNotFound")), 10), String.Join("|", Boxes))
    End Sub

    ''' <summary>Exports the document's tables to out.xlsx with titles on, as the Excel export runs with no box shown; gives the area names.</summary>
    Private Function ExportWithTitles(docx As String) As List(Of String)
        Using d = WordprocessingDocument.Open(docx, True)
            d.MainDocumentPart.AddNewPart(Of StyleDefinitionsPart)().Styles = New W.Styles()
        End Using
        StartWord(docx)
        Dim book = MakeXlsx(Path.Combine(Dir, "book.xlsx"), "Sheet1", {New String() {"x"}})
        Dim setTitle = Settings()("MakeTP_SetTitle")
        Settings()("MakeTP_SetTitle") = True
        Try
            Dim seen = Boxes.Count
            Dim names = Pumped(Pelrevan.Word.CMakeTemplate.Epplus_ExportToExcel(docx, book, "Sheet1", False, False, Path.Combine(Dir, "out.xlsx")))
            Assert.Empty(Boxes.Skip(seen))
            Return names
        Finally
            Settings()("MakeTP_SetTitle") = setTitle
        End Try
    End Function

    <UiFact>
    Public Sub ExcelExportWithTitlesGivesEveryTableItsOwnLocation()
        ' Three tables, one of them right under a heading, and one heading: each table keeps its own place.
        Dim rows = {New String() {"Item", "Amount"}, New String() {"Cash", "1"}}
        Dim docx = MakeDocx((10, "Note"), ("c1", rows), ("c2", rows), (1, "Chapter A"), ("c3", rows))
        Assert.Equal({"基本数据及计算_1", "基本数据及计算_2", "基本数据及计算_3"}, ExportWithTitles(docx))
    End Sub

    <UiFact>
    Public Sub ExcelExportWithTitlesWritesEachHeadingAboveItsTable()
        ' A table under a level-2 heading under a level-1 heading: both headings go above it.
        ' Its own name: the export's working copy is named by the document and the second.
        File.Move(MakeDocx((1, "Chapter A"), (2, "Section B"), ("c1", {New String() {"Item", "Amount"}})), Path.Combine(Dir, "titles.docx"))
        ExportWithTitles(Path.Combine(Dir, "titles.docx"))
        Using pkg As New ExcelPackage(New FileInfo(Path.Combine(Dir, "out.xlsx")))
            ' Headings are written through a hidden format string, so they show as its token.
            Assert.Equal({"#128416", "#128416", "Item"}, {3, 4, 5}.Select(Function(r) CStr(pkg.Workbook.Worksheets("Sheet1").Cells(r, 2).Value)))
        End Using
    End Sub

    <UiFact>
    Public Sub ExcelExportWritesSmallDecimalsAsNumbersAndCaptionTitlesAsText()
        Using pkg As New ExcelPackage()
            Dim ws = pkg.Workbook.Worksheets.Add("Sheet1")
            Dim titles As New Stack(Of Pelrevan.Common.CTitleOutLinelevel.CXmlDocMapTree)
            titles.Push(New Pelrevan.Common.CTitleOutLinelevel.CXmlDocMapTree With {.OutlineLevel = 11, .RngText = "Cash flow"})
            Dim cells = {New Pelrevan.Common.CCell With {.RowIndex = 1, .ColIndex = 1, .CellText = "Rate"},
                         New Pelrevan.Common.CCell With {.RowIndex = 1, .ColIndex = 2, .CellText = "0.00001"}}
            Pelrevan.Word.CMakeTemplate.WriteCellValuesToExcel_EPPLUS(ws, titles, New System.Drawing.Point(1, 1), cells, 2, "")
            Assert.Equal("Cash flow", ws.Cells(1, 2).Value)
            Assert.Equal(0.00001, ws.Cells(2, 3).Value)
        End Using
    End Sub

    <UiFact>
    Public Sub ExcelSheetToDataTableKeepsEachValueUnderItsOwnHeader()
        Dim xlsx = Path.Combine(Dir, "styles.xlsx")
        Using pkg As New ExcelPackage(New FileInfo(xlsx))
            Dim ws = pkg.Workbook.Worksheets.Add("Sheet1")
            ws.Cells(1, 1).Value = "Item" : ws.Cells(1, 2).Value = "Amount" : ws.Cells(1, 3).Value = "Note"
            ws.Cells(2, 1).Value = "Cash" : ws.Cells(2, 3).Value = "kept"
            pkg.Save()
        End Using
        Dim table = Pelrevan.Word.CExcelToolUtils.EpplusExcelToDT(xlsx).DataTable
        Assert.Equal({"Cash", "", "kept"}, table.Rows(0).ItemArray.Select(Function(v) If(IsDBNull(v), "", CStr(v))).ToArray())
    End Sub

End Class
