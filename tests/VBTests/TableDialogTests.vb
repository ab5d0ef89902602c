Imports System.IO
Imports DocumentFormat.OpenXml.Packaging
Imports Pelrevan.Common
Imports W = DocumentFormat.OpenXml.Wordprocessing

''' <summary>
''' 006 table, template, PDF and chapter dialogs, each shown (not ShowDialog), its
''' fields set and its main button pressed, against files made here; message boxes are answered
''' Yes by the one watcher of TestSupport.
''' </summary>
Public Class TableDialogTests
    Inherits TempFolderTests

    ''' <summary>A .docx with a heading and one table whose caption links it to old\b.xlsx, sheet S1.</summary>
    Private Function MakeDocx() As String
        Dim docx = Path.Combine(Dir, "report.docx")
        ' The caption string comes from CWordTableTitleInfo's TitleInfo, holding folder Dir\old,
        ' book b.xlsx, sheet S1 and area A1. The tests parse it back with the same class from the
        ' table's Title, so folder, book and sheet can be checked one by one.
        Dim caption = New CWordTableTitleInfo With {.Dir = Path.Combine(Dir, "old"), .BookName = "b.xlsx", .SheetName = "S1", .AreaName = "A1"}.TitleInfo
        Using d = WordprocessingDocument.Create(docx, DocumentFormat.OpenXml.WordprocessingDocumentType.Document)
            ' The caption goes into the table's properties as TableCaption, which Word exposes as
            ' Table.Title. The grid gives two 2000-twip columns to match the two cells of the row.
            Dim t As New W.Table(New W.TableProperties(New W.TableCaption With {.Val = caption}), New W.TableGrid(New W.GridColumn With {.Width = "2000"}, New W.GridColumn With {.Width = "2000"}))
            t.AppendChild(New W.TableRow(New W.TableCell(New W.Paragraph(New W.Run(New W.Text("1")))), New W.TableCell(New W.Paragraph(New W.Run(New W.Text("2"))))))
            ' Outline level 0 is Word's top level, so this paragraph counts as a heading with the
            ' table under it.
            Dim heading As New W.Paragraph(New W.ParagraphProperties(New W.OutlineLevel With {.Val = 0}), New W.Run(New W.Text("Chapter one")))
            ' The empty paragraph after the table gives the body a final paragraph outside the
            ' table. TableNav_NextTable_SelectsTheSecondTable inserts its second table there, at
            ' Content.End - 1.
            d.AddMainDocumentPart().Document = New W.Document(New W.Body(heading, t, New W.Paragraph()))
        End Using
        Return docx
    End Function

    ''' <summary>
    ''' Each page string becomes one A4 page holding it as a paragraph, so the page count equals the
    ''' number of strings, e.g. "A1", "A2" gives 2.
    ''' </summary>
    Private Function MakePdf(name As String, ParamArray pages As String()) As String
        Dim p = Path.Combine(Dir, name)
        Dim doc As New iTextSharp.text.Document(iTextSharp.text.PageSize.A4)
        iTextSharp.text.pdf.PdfWriter.GetInstance(doc, New FileStream(p, FileMode.Create))
        doc.Open()
        For Each page In pages
            ' NewPage on a page that has nothing on it yet adds no page in iTextSharp, so the
            ' first string does not leave a blank page in front.
            doc.NewPage() : doc.Add(New iTextSharp.text.Paragraph(page))
        Next
        ' Closing the document also ends the writer's FileStream, so the file is complete before
        ' its path is returned.
        doc.Close()
        Return p
    End Function

    ''' <summary>Shows the path-change dialog set to move the document's tables to another folder.</summary>
    Private Sub ShowFolderChange(f As Pelrevan.Word.FTableAndSingleValue_AdvanceChangePath, newDir As String)
        f.Show()
        ' SetTable aims the change at tables, ChangeDir picks the folder change, and NewPath
        ' receives the folder the captions are moved to.
        DirectCast(Member(f, "SetTable"), RadioButton).Checked = True
        DirectCast(Member(f, "ChangeDir"), RadioButton).Checked = True
        DirectCast(Member(f, "NewPath"), ComboBox).Text = newDir
    End Sub

    <UiFact>
    Public Sub AdvancePathChange_RepointsTheTablesToTheNewFolder()
        Dim word = StartWord(MakeDocx())
        ' FullName gives the absolute path, which is the form the parsed caption's Dir is compared
        ' with.
        Dim newDir = Directory.CreateDirectory(Path.Combine(Dir, "new")).FullName
        Dim f As New Pelrevan.Word.FTableAndSingleValue_AdvanceChangePath()
        Try
            ShowFolderChange(f, newDir)
            ' The form's controls belong to the UI thread: with the cross-thread check on for half a
            ' second, a change run on another thread fails at its first use of the form (the UI
            ' thread, asleep, runs nothing meanwhile).
            Control.CheckForIllegalCrossThreadCalls = True
            DirectCast(Member(f, "StartDo"), DevComponents.DotNetBar.ButtonX).PerformClick()
            Threading.Thread.Sleep(500)
            Control.CheckForIllegalCrossThreadCalls = False
            ' Rebuilt on each call, so every WaitFor check parses the table's current Title rather
            ' than a copy taken before the change.
            Dim title = Function() New CWordTableTitleInfo With {.TitleInfo = word.ActiveDocument.Tables(1).Title}
            ' Joining Boxes into the failure message shows any message box the change raised
            ' instead of moving the tables.
            Assert.True(WaitFor(Function() title().Dir = newDir, 20), String.Join("|", Boxes))
            ' Only the folder may change: book and sheet must come through as they were in
            ' MakeDocx.
            Assert.Equal("b.xlsx", title().BookName)
            Assert.Equal("S1", title().SheetName)
        Finally
            ' Closing in Finally keeps a failed assertion from leaving the form open on the UI
            ' thread that later tests share.
            f.Close()
        End Try
    End Sub

    <UiFact>
    Public Sub AdvancePathChange_WithNoDocumentOpen_ShowsTheError()
        ' With no document passed, Word has no active document for the dialog to work on.
        StartWord(Nothing)
        Dim f As New Pelrevan.Word.FTableAndSingleValue_AdvanceChangePath()
        Try
            ShowFolderChange(f, Dir)
            WaitFor(Function() False, 1) ' the form's load reports the missing document too, under an empty title
            ' Empties Boxes, so the assertion below sees only boxes raised by the click.
            While Boxes.TryDequeue(Nothing) : End While
            DirectCast(Member(f, "StartDo"), DevComponents.DotNetBar.ButtonX).PerformClick()
            ' The watcher records each box as its caption, ": " and its text, so this checks the
            ' caption as well as the message.
            Assert.True(WaitFor(Function() Boxes.Any(Function(b) b.StartsWith("提示: ") AndAlso b.Contains("no document is open")), 10), String.Join("|", Boxes))
        Finally
            f.Close()
        End Try
    End Sub

    <UiFact>
    Public Sub AdvancePathChange_WithNoTargetTicked_SaysSoAndChangesNothing()
        Dim word = StartWord(MakeDocx())
        ' The caption is taken before the form opens, so an unchanged Title proves the click
        ' changed nothing.
        Dim before = word.ActiveDocument.Tables(1).Title
        Dim f As New Pelrevan.Word.FTableAndSingleValue_AdvanceChangePath()
        Try
            f.Show()
            ' ChangeMore is chosen but no target button is set, which is the case the message
            ' below reports.
            DirectCast(Member(f, "ChangeMore"), RadioButton).Checked = True
            While Boxes.TryDequeue(Nothing) : End While
            DirectCast(Member(f, "StartDo"), DevComponents.DotNetBar.ButtonX).PerformClick()
            Assert.True(WaitFor(Function() Boxes.Any(Function(b) b.Contains("没有指定修改目标路径")), 10), String.Join("|", Boxes))
            Assert.Equal(before, word.ActiveDocument.Tables(1).Title)
        Finally
            f.Close()
        End Try
    End Sub

    <UiFact>
    Public Sub TableNav_NextTable_SelectsTheSecondTable()
        Dim word = StartWord(MakeDocx())
        Dim doc = word.ActiveDocument
        ' A 1×1 table in the trailing empty paragraph makes it Tables(2), after the caption-linked
        ' table.
        doc.Tables.Add(doc.Range(doc.Content.End - 1, doc.Content.End - 1), 1, 1)
        ' The selection starts inside the first table, so "next" has exactly one table to move to.
        doc.Tables(1).Cell(1, 2).Select()
        Dim f As New Pelrevan.Word.FTableAndSingleValue_TableNav()
        Try
            f.Show()
            DirectCast(Member(Member(f, "UC_Navigation2"), "NextButton"), DevComponents.DotNetBar.ButtonX).PerformClick()
            Assert.Equal(doc.Tables(2), word.Selection.Tables(1))
        Finally
            f.Dispose() ' its FormClosed handler releases the add-in's ribbon button, which this test has not made
        End Try
    End Sub

    <UiFact>
    Public Sub TableNav_SavedLeftOfTheScreen_OpensOnTheScreen()
        StartWord(MakeDocx())
        Dim s = Settings()
        ' My.Settings is shared by the whole run, so the old position is kept and written back in
        ' Finally.
        Dim oldX = s("TableNavFormX"), oldY = s("TableNavFormY")
        s("TableNavFormX") = -1500 ' where a since removed left-hand monitor had it
        s("TableNavFormY") = 200
        Dim f As New Pelrevan.Word.FTableAndSingleValue_TableNav()
        Try
            f.Show()
            ' The left edge is passed as the message, so a failure shows where the form opened.
            Assert.True(f.Left >= Screen.PrimaryScreen.WorkingArea.Left, CStr(f.Left))
        Finally
            f.Dispose()
            s("TableNavFormX") = oldX : s("TableNavFormY") = oldY
        End Try
    End Sub

    <UiFact>
    Public Sub TemplateSettings_AreSavedWhenTheDialogCloses()
        StartWord(Nothing)
        Dim f As New Pelrevan.Word.FMakeTemplate_Set()
        Try
            ' The dialog's Load fills its controls from the saved values on pool threads. Waiting
            ' keeps that filling from overwriting the values the test sets next.
            ShowAndWaitForLoad(f)
            DirectCast(Member(f, "SetTitle"), CheckBox).Checked = False
            DirectCast(Member(f, "AddSumFormula"), CheckBox).Checked = True
            DirectCast(Member(f, "ZeroShowValue"), ComboBox).Text = "-"
            ' After ButtonX1 the form must only be hidden, with My.Settings already written, while
            ' the database row is written later, hence the WaitFor below.
            DirectCast(Member(f, "ButtonX1"), DevComponents.DotNetBar.ButtonX).PerformClick()
            Assert.False(f.Visible)
            Assert.Equal(False, Settings()("MakeTP_SetTitle"))
            Assert.Equal("-", Settings()("MakeTP_ZeroShowText"))
            ' The saved database row is read under the dialog's own key, and the flag is stored as
            ' the text "False".
            Assert.True(WaitFor(Function() CStr(Pelrevan.Tools.CDoSql.SearchSetDbToDic("Word.生成模板设置窗体_设置")("SetTitle")) = "False", 5))
        Finally
            f.Dispose()
        End Try
    End Sub

    <UiFact>
    Public Sub ChapterNumberSettings_AreSavedAndPreviewed()
        StartWord(MakeDocx())
        Dim f As New Pelrevan.Word.Fzhangjiehao_Set()
        Try
            ShowAndWaitForLoad(f)
            ' The index is saved as a Byte, hence CByte(1) in the assertion.
            DirectCast(Member(f, "ShowStyle"), ComboBox).SelectedIndex = 1
            DirectCast(Member(f, "TitleAddyinhao"), CheckBox).Checked = False
            DirectCast(Member(f, "YinyongStyle"), CheckBox).Checked = False
            DirectCast(Member(f, "JoinCharIndex"), ComboBox).Text = "至"
            DirectCast(Member(f, "ButtonX2"), DevComponents.DotNetBar.ButtonX).PerformClick()
            ' Unlike the template dialog, which hides, this button disposes the form. Dispose in
            ' Finally then does nothing more.
            Assert.True(f.IsDisposed)
            Assert.Equal(CByte(1), Settings()("Zhangjieyinyong_ShowStyle"))
            Assert.Equal("至", Settings()("Zhangjieyinyong_JoinCharIndex"))
            Assert.Equal(False, Settings()("Zhangjieyinyong_TitleAddyinhao"))
            Assert.True(WaitFor(Function() CStr(Pelrevan.Tools.CDoSql.SearchSetDbToDic("Fzhangjiehao_Set")("YinyongStyle")) = "False", 5))
        Finally
            f.Dispose()
        End Try
    End Sub

    <UiFact>
    Public Sub PdfMerge_JoinsTheListedFilesIntoOne()
        StartWord(Nothing)
        Dim a = MakePdf("a.pdf", "A1", "A2"), b = MakePdf("b.pdf", "B1")
        ' The add-in's folder name keeps an unstripped "file:" (an emptied literal): its work folders are made where that path leads.
        Dim processed = CStr(WordAsm.GetType("WordAddin.AppGlobals").GetField("ProcessedPath").GetValue(Nothing))
        ' The merge writes into PdfFile001 under the add-in's ProcessedPath, and PdfConvert must
        ' exist there too, so both are made first.
        Dim outDir = Path.Combine(processed, "PdfFile001")
        Directory.CreateDirectory(Path.Combine(processed, "PdfConvert"))
        Directory.CreateDirectory(outDir)
        ' Files already in the folder are listed, so the merged file is the one that is new
        ' afterwards.
        Dim before = Directory.GetFiles(outDir)
        Dim f As New Pelrevan.Word.FAduitTools_PdfMergeAndSplit()
        Try
            f.Show()
            ' The files as the file dialog of SelectFiles hands them on.
            f.GetType().GetMethod("PopulateReport", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f, {New String() {a, b}})
            DirectCast(Member(f, "PdfMerge"), DevComponents.DotNetBar.ButtonItem).PerformClick()
            ' The job is treated as done once a new file exists and the Tip label is empty again.
            Assert.True(WaitFor(Function() Directory.GetFiles(outDir).Except(before).Any() AndAlso CStr(DirectCast(Member(f, "Tip"), Control).Text) = "", 30))
            ' Single fails if the merge left more than one new file.
            Dim merged = Directory.GetFiles(outDir).Except(before).Single()
            Dim reader As New iTextSharp.text.pdf.PdfReader(merged)
            ' Two pages from a.pdf plus one from b.pdf give three.
            Assert.Equal(3, reader.NumberOfPages)
            reader.Close()
            ' outDir lies outside Dir, which Dispose removes, so the merged file is deleted here.
            File.Delete(merged)
        Finally
            f.Close()
        End Try
    End Sub

    <UiFact>
    Public Sub PdfTools_LinksTheWebAddressesOfTheFirstColumn()
        StartWord(Nothing)
        ' The recognised list is written with EPPlus, as the dialog's DataTableToExcel writes it.
        Dim xlsx = Path.Combine(Dir, "links.xlsx")
        Using p As New OfficeOpenXml.ExcelPackage(New FileInfo(xlsx))
            ' LoadFromText splits on CRLF, so A1 holds the header "Link" and A2:A4 hold two web
            ' addresses and one plain text.
            p.Workbook.Worksheets.Add("S1").Cells("A1").LoadFromText("Link" & vbCrLf & "https://www.chinatax.gov.cn/index.html" & vbCrLf & "http://www.gsxt.gov.cn/index.html" & vbCrLf & "no link")
            p.Save()
        End Using
        Using f As New Pelrevan.Word.FAduitTools_PdfMergeAndSplit()
            ' Column 1 of sheet S1 holds the addresses to be turned into hyperlinks.
            f.CreateHyperlinks(xlsx, "S1", 1)
        End Using
        Using p As New OfficeOpenXml.ExcelPackage(New FileInfo(xlsx))
            Dim sheet = p.Workbook.Worksheets("S1")
            ' Rows 2 and 3 (the addresses) must have gained a hyperlink and row 4 (plain text)
            ' must not. The header row is not checked.
            Assert.Equal({True, True, False}, {2, 3, 4}.Select(Function(r) sheet.Cells(r, 1).Hyperlink IsNot Nothing))
        End Using
    End Sub
End Class
