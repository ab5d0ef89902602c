Imports System.IO
Imports DocumentFormat.OpenXml.Packaging
Imports NPOI.XSSF.UserModel
Imports W = DocumentFormat.OpenXml.Wordprocessing
Imports Word = Microsoft.Office.Interop.Word

''' <summary>
''' 006 task panes (Excel-vs-Word difference, detail equals total, validation results), each driven
''' through its own buttons and grids on a document and workbook made here, with the Word stand-in as the add-in's
''' host. Message boxes are closed by a watcher thread and their texts kept.
''' </summary>
Public Class DiffAndCheckPaneTests
    Inherits TempFolderTests

    Public Sub New()
        ' Boxes may still hold texts from earlier work, so it is drained here: the loop body is
        ' empty and TryDequeue is called until it reports nothing left, which is what lets
        ' Assert.Empty(Boxes) mean that no box appeared during this test.
        Do While Boxes.TryDequeue(Nothing) : Loop
    End Sub

#Region "Host, files and pane members"

    ''' <summary>A .docx with a heading paragraph and one table per entry (caption, rows).</summary>
    Private Function MakeDocx(ParamArray tables As (Caption As String, Rows As String()())()) As String
        ' The file name is fixed, so every document made here reaches Word as report.docx in the
        ' test folder, and a test that needs another name has to rename the file itself.
        Dim path = IO.Path.Combine(Dir, "report.docx")
        Using doc = WordprocessingDocument.Create(path, DocumentFormat.OpenXml.WordprocessingDocumentType.Document)
            Dim body As New W.Body()
            ' Each table gets a "Notes" paragraph just before it; the detail-equals-total test
            ' stores "Notes" as the table's preceding text to match this.
            For Each t In tables
                body.Append(New W.Paragraph(New W.Run(New W.Text("Notes"))))
                ' The caption goes into the table's own caption property, which is where the
                ' Excel-vs-Word test puts its workbook link string.
                Dim table As New W.Table(New W.TableProperties(New W.TableCaption With {.Val = t.Caption}))
                For Each r In t.Rows
                    ' One cell is made per string, and rows are not padded, so rows of different
                    ' lengths give a ragged table.
                    table.Append(New W.TableRow(r.Select(Function(c) New W.TableCell(New W.Paragraph(New W.Run(New W.Text(c))))).ToArray()))
                Next
                body.Append(table)
            Next
            ' A last empty paragraph makes the body end with a paragraph rather than a table, as
            ' Word documents expect.
            body.Append(New W.Paragraph())
            ' The document is attached inside the Using block, so it is written out when the
            ' package is disposed at End Using.
            doc.AddMainDocumentPart().Document = New W.Document(body)
        End Using
        Return path
    End Function
#End Region

    <UiFact>
    Public Sub ExcelWordDifferenceListsTheDifferingCellAndDoubleClickSelectsIt()
        ' A 2x2 sheet with the defined name Area1 covering both rows; the Word table below differs
        ' from it only in B2 (100 in Excel, 90 in Word).
        Dim xlsx = MakeXlsx(Path.Combine(Dir, "book.xlsx"), "Sheet1", {New String() {"Item", "Amount"}, New String() {"Cash", "100"}}, "Area1=Sheet1!$A$1:$B$2")
        ' With the folder and book name filled in, the caption reads
        ' Table:"<Dir>!book.xlsx:Sheet1":Col:"Area1",0,,,"",0,0, linking the table to Area1 of
        ' Sheet1; the trailing fields are passed as given.
        Dim caption = String.Format("Table:""{0}!{1}:Sheet1"":Col:""Area1"",0,,,"""",0,0", Dir, "book.xlsx")
        Dim word = StartWord(MakeDocx((caption, {New String() {"Item", "Amount"}, New String() {"Cash", "90"}})))
        Dim pane As New Pelrevan.Word.ADXWordTaskPane_EWdiff()
        pane.Show()
        ' The grid is fetched before the click so its DataSource can be polled while the check
        ' runs.
        Dim report = DirectCast(Member(pane, "Report1"), Reporting.Report)
        DirectCast(Member(pane, "CheckDiff"), ToolStripItem).PerformClick()
        ' The result may arrive after PerformClick returns, so the test polls; if it never does,
        ' the next assertion reports the box texts and the pane's title.
        WaitFor(Function() TypeOf report.DataSource Is DataTable)
        Assert.True(TypeOf report.DataSource Is DataTable, String.Join(" | ", Boxes) & " / " & pane.Text)
        Dim rows = DirectCast(report.DataSource, DataTable).Rows.Cast(Of DataRow)().ToList()
        ' The differing cell (row 2, column 2) once from each side: Excel's 100 and Word's 90.
        Assert.Equal({"100|2", "90|1"}, rows.Select(Function(r) $"{r("CellText")}|{r("Source")}").OrderBy(Function(s) s).ToArray())
        ' Indices are 1-based, the same as Word's Cell(2, 2) used further down.
        Assert.True(rows.All(Function(r) CInt(r("RowIndex")) = 2 AndAlso CInt(r("ColIndex")) = 2 AndAlso CInt(r("TableIndex")) = 1))
        ' The index of the Word-side row (Source "1") in the DataTable is used to pick the
        ' matching detail-band grid row, which holds only while the grid lists its detail rows in
        ' DataSource order.
        Dim wordRow = report.Rows.Cast(Of Reporting.Row)().Where(Function(r) r.Band = Reporting.Band.Detail).ElementAt(rows.FindIndex(Function(r) CStr(r("Source")) = "1"))
        ' Double-clicking that row's second cell should move Word's selection to the differing
        ' cell; only the range start is compared.
        RaiseCellEvent(report, "CellDoubleClick", wordRow.Cells(1))
        Assert.Equal(word.ActiveDocument.Tables(1).Cell(2, 2).Range.Start, word.Selection.Start)
        pane.Close()
    End Sub

    <UiFact>
    Public Sub DetailEqualsTotalReportsTheTableWhoseDetailsDoNotAddUp()
        StartWord(MakeDocx(("", {New String() {"Item", "Amount"}, New String() {"A", "10"}, New String() {"B", "20"}, New String() {"Total", "40"}})))
        ' The differences the pane's check stores for the document (its SQL is a hidden text): table 1 sums 30, shows 40.
        Dim project = "report" & Guid.NewGuid().ToString("N").Substring(0, 6)
        Dim db = New Pelrevan.Tools.CSqlconfig.localSqlitSugarDb().DB.GetConnection("")
        ' The stored difference is DetailSum minus TotalText, 30 - 40 = -10; IgnoreColumns("ID")
        ' leaves the id for the database to assign.
        db.Insertable(New List(Of Pelrevan.Word.CSystem_Table.CDetailAndTotalDif) From {
            New Pelrevan.Word.CSystem_Table.CDetailAndTotalDif With {.TableIndex = "1", .TablePreText = "Notes", .DetailSum = "30", .TotalText = "40", .dif = "-10", .FangAnName = "S1", .ProjectName = project}}).IgnoreColumns("ID").ExecuteCommand()
        ' The shown flag is set before the pane is built.
        Settings()("TaskPane_TableDetailEqualsTotalShown") = True
        Dim pane As New Pelrevan.Word.ADXWordTaskPane_TableDetailEqualsTotal()
        pane.Show()
        Dim projects = DirectCast(Member(pane, "ProjectSelect"), ComboBox)
        Assert.True(projects.Items.Contains(project), String.Join(" | ", Boxes))
        ' The scheme text is set before the project is chosen, and the rows are read straight
        ' after the choice with no wait.
        DirectCast(Member(pane, "FangAnName"), ComboBox).Text = "S1"
        projects.SelectedItem = project
        Dim rows = DirectCast(DirectCast(Member(pane, "Report1"), Reporting.Report).DataSource, IEnumerable(Of Pelrevan.Word.CSystem_Table.CDetailAndTotalDif)).ToList()
        Assert.Equal({"1|30|40|-10"}, rows.Select(Function(r) $"{r.TableIndex}|{r.DetailSum}|{r.TotalText}|{r.dif}").ToArray())
        pane.Close()
    End Sub

    <UiFact>
    Public Sub DetailEqualsTotalCommentsTheGroupWhoseDetailsEndTheList()
        ' Table 1 is a header row plus a Total row, so Cell(2, 2) holds 40.
        Dim word = StartWord(MakeDocx(("", {New String() {"Item", "Amount"}, New String() {"Total", "40"}})))
        Settings()("TaskPane_TableDetailEqualsTotalShown") = True
        Dim pane As New Pelrevan.Word.ADXWordTaskPane_TableDetailEqualsTotal()
        Try
            pane.Show()
            Dim report = DirectCast(Member(pane, "Report1"), Reporting.Report)
            ' Only the columns missing up to nine are added, giving the detail row room for
            ' columns 0 to 8.
            report.AddColumns(9 - report.ColumnCount)
            Dim group = report.AddRow(Reporting.Band.GroupHeader)
            Dim detail = report.AddRow(Reporting.Band.Detail)
            ' Columns 6, 7 and 8 carry the same sum, total and difference as the previous test
            ' (30, 40, -10); the expected comment joins exactly these three with a full-width bar.
            For Each c In {(0, "1"), (2, "2"), (3, "合价"), (5, "2"), (6, "30"), (7, "40"), (8, "-10")}
                report(detail, c.Item1).Value = c.Item2
            Next
            ' The group header is made current and its only detail row is the last row of the
            ' grid, the case the test name describes.
            report.CurrentCell = report(group, 0)
            DirectCast(Member(pane, "批注ToolStripMenuItem"), ToolStripItem).PerformClick()
            ' The comment lands on table 1, row 2, column 2: the Total amount cell.
            Assert.Equal("30｜40｜-10", word.ActiveDocument.Tables(1).Cell(2, 2).Range.Comments(1).Text)
        Finally
            ' The pane is closed in Finally so a failed assertion does not leave it open for the
            ' next test.
            pane.Close()
        End Try
    End Sub

    <UiFact>
    Public Sub ValidationPaneListsTheSchemesOfTheCheckDatabaseAndRunsNoneUnchosen()
        StartWord(MakeDocx(("", {New String() {"x"}})))
        Dim scheme = "s" & Guid.NewGuid().ToString("N").Substring(0, 8)
        ' The "Jiaoyan" connection is a different database from the one opened with "" in the
        ' detail-equals-total test.
        Dim db = New Pelrevan.Tools.CSqlconfig.localSqlitSugarDb().DB.GetConnection("Jiaoyan")
        db.Insertable(New List(Of Pelrevan.Word.CSystem_Table.CJiaoyanbasicSet) From {
            New Pelrevan.Word.CSystem_Table.CJiaoyanbasicSet With {.FangAnName = scheme, .ClassName = "一", .Item = "DataArea", .Value = "B2"}}).IgnoreColumns("ID").ExecuteCommand()
        Settings()("TaskPaneResultShown") = True
        Dim pane As New Pelrevan.Word.ADXWordTaskPane_JiaoyanResult()
        Try
            pane.Show()
            Assert.Contains(scheme, DirectCast(Member(pane, "FangAnNameSelect"), ComboBox).Items.Cast(Of Object).Select(Function(o) CStr(o)))
            ' No scheme and no workbook chosen: the run is refused before anything is read or stored.
            DirectCast(Member(pane, "StartJiaoYan"), ToolStripItem).PerformClick()
            ' A condition that never holds makes WaitFor use its whole limit of 1, giving any work
            ' started by the click time to act before the checks.
            WaitFor(Function() False, 1)
            Assert.Null(DirectCast(Member(pane, "JiaoyanReport"), Reporting.Report).DataSource)
            Assert.Equal(0, DirectCast(Member(pane, "SaveDataName"), ComboBox).Text.Length)
            ' Assert.Empty holds only because the constructor drained Boxes, so this shows the
            ' refusal raised no box either.
            Assert.Empty(Boxes)
        Finally
            pane.Close()
        End Try
    End Sub

    <UiFact>
    Public Sub ValidationRunStoresTheWorkbookItemsAndStopsAtTheHiddenWordItemColumns()
        ' A unique file name is needed because the stored items are keyed by the document's file
        ' name without extension.
        Dim doc = Path.Combine(Dir, "v" & Guid.NewGuid().ToString("N").Substring(0, 8) & ".docx")
        ' MakeDocx always writes report.docx, so the file is renamed before Word opens it.
        File.Move(MakeDocx(("", {New String() {"x"}})), doc)
        StartWord(doc)
        ' The scheme id is "s" plus that file name, e.g. "sv1a2b3c4d" for v1a2b3c4d.docx.
        Dim scheme = "s" & Path.GetFileNameWithoutExtension(doc)
        ' The header row has the date text in B1; the amounts sit in B2:B3 with a note beside
        ' each.
        Dim xlsx = MakeXlsx(Path.Combine(Dir, "check.xlsx"), "Sheet1", {New String() {"Item", "2024-12-31", "Note"}, New String() {"Cash", "100", "n1"}, New String() {"Debt", "200", "n2"}})
        ' Class 一 of the scheme: items A1:A3 (a header row first) on Sheet1, notes C1:C3, amounts under the date cell B1.
        ' The run reads the scheme by its id; the listed name differs, so typing the id loads no settings (their SQL is emptied).
        Dim db = New Pelrevan.Tools.CSqlconfig.localSqlitSugarDb().DB.GetConnection("Jiaoyan")
        ' All four rows share JiaoYanID @s and the listed name @n (the id plus " plan"), bound as
        ' SqlSugar parameters.
        db.Ado.ExecuteCommand("insert into JiaoyanbasicSet(JiaoYanID,FangAnName,ClassName,Item,Value) values(@s,@n,'一','ItemArea','Sheet1'),(@s,@n,'一','ItemAreaSheetName','C1:C3'),(@s,@n,'一','DataArea','A1:A3'),(@s,@n,'一','DataAreaSheetName','B1')", {New SqlSugar.SugarParameter("@s", scheme), New SqlSugar.SugarParameter("@n", scheme & " plan")})
        Settings()("TaskPaneResultShown") = True
        Dim pane As New Pelrevan.Word.ADXWordTaskPane_JiaoyanResult()
        Try
            pane.Show()
            DirectCast(Member(pane, "FangAnNameSelect"), ComboBox).Text = scheme
            Dim books = DirectCast(Member(pane, "ExcelListBox"), DevComponents.DotNetBar.ListBoxAdv)
            ' Items.Add returns the new item's index, so the workbook is added and selected in one
            ' step.
            books.SelectedIndex = books.Items.Add(New DevComponents.DotNetBar.ListBoxItem With {.Text = xlsx})
            DirectCast(Member(pane, "StartJiaoYan"), ToolStripItem).PerformClick()
            ' The Word side selects columns whose names are hidden texts: the run ends in its error box.
            Assert.True(WaitFor(Function() Boxes.Any(Function(b) b.StartsWith("运行错误") AndAlso b.Contains("#69692")), 60), String.Join(" | ", Boxes))
            ' Items are stored under the document's file name, not the scheme id, in the columns
            ' Item, Amout and _Date.
            Dim items = db.Ado.GetDataTable("select Item, Amout, _Date from JiaoyanExcelItems_Data where FangAnName=@n", {New SqlSugar.SugarParameter("@n", Path.GetFileNameWithoutExtension(doc))})
            ' The header row "Item" is not stored, and each amount is paired with the date text
            ' from B1; ItemArray follows the select's column order.
            Assert.Equal({"Cash|100|2024-12-31", "Debt|200|2024-12-31"}, items.Rows.Cast(Of DataRow).Select(Function(r) String.Join("|", r.ItemArray)).ToArray())
        Finally
            pane.Close()
        End Try
    End Sub

End Class
