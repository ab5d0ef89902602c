Imports System.IO
Imports DocumentFormat.OpenXml.Packaging
Imports W = DocumentFormat.OpenXml.Wordprocessing

''' <summary>
''' 006 task panes (notes numbers, single-values list, unformatted tables, table title info, table
''' argument set), each driven through its own buttons and grids on a document made here, with the Word stand-in
''' as the add-in's host. Message boxes are answered by the watcher of TestSupport.
''' </summary>
Public Class ListPaneTests
    Inherits TempFolderTests

    Public Sub New()
        Do While Boxes.TryDequeue(Nothing) : Loop
    End Sub

    ''' <summary>A .docx with a paragraph (a DOCVARIABLE field in it when given) and a 2x2 table with that caption.</summary>
    Private Function MakeDocx(caption As String, Optional docVariable As String = Nothing) As String
        Dim p = Path.Combine(Dir, "report.docx")
        Using doc = WordprocessingDocument.Create(p, DocumentFormat.OpenXml.WordprocessingDocumentType.Document)
            Dim body As New W.Body()
            Dim para As New W.Paragraph(New W.Run(New W.Text("Notes ")))
            If docVariable IsNot Nothing Then para.Append(New W.SimpleField(New W.Run(New W.Text("100"))) With {.Instruction = "DOCVARIABLE " & docVariable})
            body.Append(para)
            Dim table As New W.Table(New W.TableProperties(New W.TableCaption With {.Val = caption}))
            For Each r In {New String() {"Item", "Amount"}, New String() {"Cash", "90"}}
                table.Append(New W.TableRow(r.Select(Function(c) New W.TableCell(New W.Paragraph(New W.Run(New W.Text(c))))).ToArray()))
            Next
            body.Append(table)
            body.Append(New W.Paragraph())
            doc.AddMainDocumentPart().Document = New W.Document(body)
        End Using
        Return p
    End Function

    ''' <summary>The pane, shown as its task-pane item shows it (its shown flag set).</summary>
    Private Function ShowPane(Of T As Form)(flag As String) As T
        Settings()(flag) = True
        Dim pane = Activator.CreateInstance(Of T)()
        pane.Show()
        Return pane
    End Function

    <UiFact>
    Public Sub NoSetTableFormatMarksTheSelectedTableAndDoubleClickSelectsIt()
        Dim word = StartWord(MakeDocx("x"))
        Dim pane = ShowPane(Of Pelrevan.Word.ADXWordTaskPane_NoSetTableFormat)("TaskPane_NoSetTableFormatShown")
        Try
            Dim report = DirectCast(Member(pane, "Report1"), Reporting.Report)
            Dim mark = DirectCast(Member(pane, "SetTableDescript"), ToolStripItem)
            ' Outside a table the pane says so and lists nothing.
            word.ActiveDocument.Paragraphs(1).Range.Select()
            mark.PerformClick()
            Assert.Equal(1, report.RowCount)
            Dim table = word.ActiveDocument.Tables(1)
            table.Cell(2, 2).Range.Select()
            mark.PerformClick()
            Assert.Equal(2, report.RowCount)
            Assert.Equal("无格式表格编辑", table.Descr)
            word.ActiveDocument.Paragraphs(1).Range.Select()
            Dim row = report.Rows(1)
            RaiseCellEvent(report, "CellDoubleClick", row.Cells(0))
            Assert.Equal(table.Range.Start, word.Selection.Start)
        Finally
            pane.Dispose()
        End Try
    End Sub

    <UiFact>
    Public Sub TableTitleInfoListsTablesByTheirTitle()
        Dim caption = String.Format("Table:""{0}!{1}:Sheet1"":Col:""Area1"",0,,,"""",0,0", Dir, "book.xlsx")
        StartWord(MakeDocx(caption))
        Dim pane = ShowPane(Of Pelrevan.Word.ADXWordTaskPane_TableTitleInfo)("TaskPane_TableTitleInfoShown")
        Try
            ' Shown, the pane lists the table under "field tables" (a title with an Excel path and no column relation).
            Dim ziduanbiao = DirectCast(Member(pane, "ziduanbiaonode"), TreeNode)
            Assert.True(WaitFor(Function() ziduanbiao.Nodes.Count = 1), String.Join(" | ", Boxes))
            Assert.Equal(Path.Combine(Dir, "book.xlsx"), DirectCast(ziduanbiao.Nodes(0), DevComponents.AdvTree.Node).Cells(1).Text)
            Assert.Equal(0, DirectCast(Member(pane, "nosetnode"), TreeNode).Nodes.Count)
        Finally
            pane.Dispose()
        End Try
    End Sub

    <UiFact>
    Public Sub TableArgumentSetShowsTheTableTitleAndTakesTheExcelSelection()
        Dim xlsx = MakeXlsx(Path.Combine(Dir, "book.xlsx"), "Sheet1", {New String() {"Item", "Amount"}, New String() {"Cash", "100"}}, "Area1=Sheet1!$A$1:$B$2")
        Dim caption = String.Format("Table:""{0}!{1}:Sheet1"":Col:""Old"",0,,,"""",0,0", Dir, "book.xlsx")
        Dim word = StartWord(MakeDocx(caption))
        word.ActiveDocument.Tables(1).Cell(1, 1).Range.Select()
        Dim pane = ShowPane(Of Pelrevan.Word.ADXWordTaskPane_TableArgumentSet)("TaskPane_TableArgumentSetShown")
        Dim excel As New Microsoft.Office.Interop.Excel.Application()
        Try
            Dim text = Function(n As String) DirectCast(Member(pane, n), Control).Text
            ' On load the pane shows the selected table's title: folder, book, sheet and area.
            Assert.Equal({Dir, "book.xlsx", "Sheet1", "Old"}, {text("AfterDir"), text("AfterBook"), text("AfterSheet"), text("AfterJds")})
            ' The workbook open in Excel (which holds the file) with a range selected: the pane takes that range.
            Dim book = excel.Workbooks.Open(xlsx)
            DirectCast(book.Worksheets("Sheet1"), Microsoft.Office.Interop.Excel.Worksheet).Range("A1:B2").Select()
            Using File.Open(xlsx, FileMode.Open, FileAccess.ReadWrite, FileShare.None)
                DirectCast(Member(pane, "ExcelJdsButton"), ToolStripItem).PerformClick()
            End Using
            Assert.Equal("Area1", text("AfterJds"))
        Finally
            excel.Quit()
            pane.Dispose()
        End Try
    End Sub

    <UiFact>
    Public Sub AddNotesSchemeIsListedAndDeleted()
        StartWord(MakeDocx("x"))
        Dim db As Object = WordAsm.GetType("WordAddin.AppGlobals").GetField("SqlClient").GetValue(Nothing).GetConnection("SystemConfig")
        db.Ado.ExecuteCommand("INSERT INTO AddNoteSpecialItemRelation (FangAn, ReportItem, NotesItem) VALUES ('T14', 'Cash', 'Cash note')")
        ' Not shown: its Load opens layout files whose names are emptied in the code, and stops there.
        Dim pane As New Pelrevan.Word.ADXWordTaskPane_AddNotesZhuShihao()
        Try
            Dim fangAn = DirectCast(Member(pane, "FangAn"), ComboBox)
            Dim report2 = DirectCast(Member(pane, "Report2"), Reporting.Report)
            fangAn.Items.Add("T14")
            fangAn.SelectedItem = "T14"
            ' Choosing the scheme lists its rows.
            Assert.Equal("Cash", DirectCast(report2.DataSource, DataTable).Rows(0)("ReportItem"))
            ' The delete button's handler, called as its click calls it (the pane can't be shown to click it).
            pane.GetType().GetMethod("OnDeleteRelationClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(pane, {pane, EventArgs.Empty})
            Assert.Equal(0, DirectCast(db.Ado.GetDataTable("SELECT * FROM AddNoteSpecialItemRelation WHERE FangAn = 'T14'"), DataTable).Rows.Count)
            Assert.False(fangAn.Items.Contains("T14"))
        Finally
            pane.Dispose()
        End Try
    End Sub

    <UiFact>
    Public Sub DanZhiListFindsTheSingleValueFields()
        Dim word = StartWord(MakeDocx("x", """D:\a"" ""b.xlsx"" ""Sheet1"" ""V1"""))
        Dim pane = ShowPane(Of Pelrevan.Word.ADXWordTaskPane_DanZhiList)("TaskPane_DanZhiListShown")
        Try
            DirectCast(Member(pane, "RefreshList"), ToolStripItem).PerformClick()
            Assert.True(WaitFor(Function() pane.Text = "固定项列表"))
            ' The field is found with its value. (Binding the list to the grid then stops at CDocVariable's
            ' emptied literals - TheSameJdsTextDefine replaces an empty string - and an error box says so.)
            Dim found = DirectCast(Member(pane, "docVariableList"), List(Of Pelrevan.Common.CDocVariable))
            Assert.Equal("100", found.Single().Value)
        Finally
            pane.Dispose()
        End Try
    End Sub
End Class
