Imports System.IO
Imports System.Reflection
Imports AddinExpress.MSO
Imports AddinExpress.WD
Imports DocumentFormat.OpenXml.Packaging
Imports Microsoft.Win32
Imports Pelrevan.Common
Imports W = DocumentFormat.OpenXml.Wordprocessing

''' <summary>
''' 006 Pelrevan.Word started as the host does: the Word stand-in with a document the test makes,
''' New Addin(), module.Start(app); then the ribbon's controls are clicked. Message boxes are
''' answered Yes by a watcher thread (as in CommonTests).
''' </summary>
Public Class AddinTests
    Inherits TempFolderTests

    Public Overrides Sub Dispose()
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
            f.Close()
        Next
        MyBase.Dispose()
    End Sub

    ''' <summary>A .docx with one table whose caption names a workbook that does not exist (and the rows given after its first).</summary>
    Private Function MakeDocx(ParamArray moreRows As W.TableRow()) As String
        Dim docx = Path.Combine(Dir, "report.docx")
        Dim caption = New CWordTableTitleInfo With {.Dir = Dir, .BookName = "nobook.xlsx", .SheetName = "Sheet1", .AreaName = "Area1"}.TitleInfo
        Using d = WordprocessingDocument.Create(docx, DocumentFormat.OpenXml.WordprocessingDocumentType.Document)
            Dim t As New W.Table(New W.TableProperties(New W.TableCaption With {.Val = caption}), New W.TableGrid(New W.GridColumn With {.Width = "2000"}))
            t.AppendChild(New W.TableRow(New W.TableCell(New W.Paragraph(New W.Run(New W.Text("1"))))))
            t.Append(moreRows)
            d.AddMainDocumentPart().Document = New W.Document(New W.Body(New W.Paragraph(New W.Run(New W.Text("Report"))), t))
        End Using
        Return docx
    End Function

    ''' <summary>Starts the add-in as WordHost does, with the document open.</summary>
    Private Function StartAddin(Optional docx As String = Nothing) As Pelrevan.Word.Addin
        Application.DoEvents() ' what an earlier test left on this thread (see StartWord)
        Dim app As New Microsoft.Office.Interop.Word.Application()
        app.Documents.Open(If(docx, MakeDocx()))
        Dim addin As New Pelrevan.Word.Addin()
        ' AppGlobals takes Word from the first add-in of the process: point it at this one's, as it would be.
        WordAsm.GetType("WordAddin.AppGlobals").GetField("WordApp").SetValue(Nothing, app)
        addin.Start(app)
        Return addin
    End Function

    Private Shared Function Ctl(Of T)(addin As Object, name As String) As T
        ' A WithEvents field is reached through the property VB makes of it.
        Return CType(addin.GetType().GetProperty(name, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public).GetValue(addin), T)
    End Function


    ''' <summary>The add-in's registry key (Software\ + the product name 001 uses at start).</summary>
    Private Shared Sub ResetRegistry()
        For Each key In {"Software\编制软件", "Software\"}
            Using k = Registry.CurrentUser.CreateSubKey(key)
                For Each name In {"Ver", "VerInit", "CheckCount"}
                    k.DeleteValue(name, False)
                Next
            End Using
        Next
    End Sub

    <UiFact>
    Public Sub Startup_FreshProfile_BuildsTheRibbonAndEndsInItsOwnCatch()
        ResetRegistry()
        For Each name In {"VerInit", "Ver", "DataBaseUpdate"}
            Settings()(name) = True
        Next
        Dim before = Boxes.Count
        Dim addin = StartAddin()
        Assert.Equal({"PelrevanWordNotesTab", "AuditTools"}, addin.GetRibbonTabs().Select(Function(t) t.Id))
        Dim normalChange = Ctl(Of ADXRibbonCustomControl)(addin, "NormalChange")
        Assert.Contains(normalChange, addin.GetRibbonTabs()(0).Controls.SelectMany(Function(g) g.Controls))
        ' Nothing has written VerInit yet: CBool(Nothing) throws before the licence check, and the
        ' start-up's Catch clears its flags and says so; no version is counted.
        Assert.Contains(Boxes.Skip(before), Function(b) b.StartsWith("出错了.: System.InvalidCastException"))
        For Each name In {"VerInit", "Ver", "DataBaseUpdate"}
            Assert.False(CBool(Settings()(name)), name)
        Next
        Assert.Null(Pelrevan.Update.MWriteOrReadReg.ReadRegistry("Ver"))
    End Sub

    <UiFact>
    Public Sub DeleteTableBlankRows_Click_DeletesTheEmptyRowOfTheSelectedTable()
        ' No version in the registry: the start-up ends in its own Catch (one box) and starts nothing else.
        ResetRegistry()
        Dim addin = StartAddin(MakeDocx(New W.TableRow(New W.TableCell(New W.Paragraph()))))
        Dim table = addin.WordApp.ActiveDocument.Tables(1)
        Assert.Equal(2, table.Rows.Count)
        table.Cell(1, 1).Select()
        Ctl(Of ADXRibbonButton)(addin, "DeleteTableBlankRows").PerformClick()
        Assert.Equal(1, table.Rows.Count)
        Assert.Equal("1", table.Cell(1, 1).Range.Text.TrimEnd(ChrW(13), ChrW(7)))
    End Sub

    <UiFact>
    Public Sub TableNav_Click_ListsTheLinkedTablesOrTheDocVariableFields()
        ResetRegistry()
        Dim addin = StartAddin(MakeDocx(New W.TableRow(New W.TableCell(New W.Paragraph()))))
        Dim doc = addin.WordApp.ActiveDocument
        doc.Fields.Add(doc.Range(0, 0), Microsoft.Office.Interop.Word.WdFieldType.wdFieldDocVariable, "Cash")
        Dim nav = Ctl(Of ADXRibbonButton)(addin, "TableNav")
        nav.PerformClick()
        Dim form = DirectCast(WordAsm.GetType("WordAddin.AppGlobals").GetField("PendingState").GetValue(Nothing), Form)
        Dim tags = Function() DirectCast(Member(form, "TreeView1"), TreeView).Nodes.Cast(Of TreeNode)().Select(Function(n) n.Tag).ToList()
        Assert.True(WaitFor(Function() tags().Count = 1), "no table listed")
        Assert.Equal("nobook.xlsx", DirectCast(tags()(0), CWordTableTitleInfo).BookName)
        DirectCast(Member(form, "SearchDanzhi"), RadioButton).Checked = True
        Assert.True(WaitFor(Function() TypeOf tags().FirstOrDefault() Is CDocVariable), "no field listed")
        Assert.Contains("Cash", DirectCast(tags().Single(), CDocVariable).Field.Code.Text)
        nav.PerformClick()
        Assert.True(form.IsDisposed)
    End Sub

    <UiFact>
    Public Sub PageBackground_Click_TurnsThePageGreenThenWhiteAgain()
        ResetRegistry()
        Dim addin = StartAddin()
        Dim button = Ctl(Of ADXRibbonButton)(addin, "PageBackground")
        Dim color = addin.WordApp.ActiveDocument.Background.Fill.ForeColor
        button.PerformClick()
        Assert.Equal(RGB(204, 237, 199), color.RGB)
        button.PerformClick()
        Assert.Equal(RGB(255, 255, 255), color.RGB)
    End Sub

    <UiFact>
    Public Sub SaveTableSet_Click_SavesTheTableTitlesIntoTheShippedTempFolder()
        ResetRegistry()
        Dim addin = StartAddin()
        ' The test host is the program here and has no install step: the test gives it the Temp folder
        ' beside it, as the build gives the add-in's output (made when missing).
        Dim temp = Directory.CreateDirectory(Path.Combine(Application.StartupPath, "Temp")).FullName
        Dim before = Directory.GetFiles(temp)
        Ctl(Of ADXRibbonButton)(addin, "SaveTableSet").PerformClick()
        Dim saved = Function() Directory.GetFiles(temp, "report*.json").Except(before).ToList()
        Assert.True(WaitFor(Function() saved().Any()), "no table settings saved")
        Dim table = addin.WordApp.ActiveDocument.Tables(1)
        Dim title = table.Title
        table.Title = ""
        CSaveAndRecoveryTableSet.RecoveryTableSet(saved().Single(), addin.WordApp.ActiveDocument)
        File.Delete(saved().Single())
        Assert.Equal(title, table.Title)
    End Sub

    Private Shared Function Row(text As String) As W.TableRow
        Return New W.TableRow(New W.TableCell(New W.Paragraph(New W.Run(New W.Text(text)))))
    End Function

    <UiFact>
    Public Sub AddBaifenhao_Click_EndsEachSelectedNumberCellWithTheSign()
        ResetRegistry()
        Dim addin = StartAddin(MakeDocx(Row("2.5")))
        Dim table = addin.WordApp.ActiveDocument.Tables(1)
        table.Select()
        Ctl(Of ADXRibbonSplitButton)(addin, "AddBaifenhao").PerformClick()
        Assert.Equal({"1‰", "2.5‰"}, {table.Cell(1, 1), table.Cell(2, 1)}.Select(Function(c) c.Range.Text.TrimEnd(ChrW(13), ChrW(7))))
    End Sub

    <UiFact>
    Public Sub ClearBlankChrAndFangkuang_Click_WithTheCaretInTheBody_CleansTheWholeDocument()
        ResetRegistry()
        Dim addin = StartAddin()
        Dim doc = addin.WordApp.ActiveDocument
        ' The three texts it deletes are hidden strings: their tokens stand in the document.
        doc.Range(0, 0).Text = "#13402Re#13410port#13418"
        doc.Range(0, 0).Select()
        Ctl(Of ADXRibbonButton)(addin, "ClearBlankChrAndFangkuang").PerformClick()
        Assert.Equal("ReportReport", doc.Paragraphs(1).Range.Text.TrimEnd(ChrW(13)))
    End Sub

    <UiFact>
    Public Sub AutoSplitCell_Click_OnTheWholeTable_SplitsTheVerticallyMergedCell()
        ResetRegistry()
        Dim merged = Row("a"), covered = Row("")
        merged.GetFirstChild(Of W.TableCell)().PrependChild(New W.TableCellProperties(New W.VerticalMerge With {.Val = W.MergedCellValues.Restart}))
        covered.GetFirstChild(Of W.TableCell)().PrependChild(New W.TableCellProperties(New W.VerticalMerge()))
        Dim addin = StartAddin(MakeDocx(merged, covered))
        Dim table = addin.WordApp.ActiveDocument.Tables(1)
        table.Select()
        Dim seen = Boxes.Count
        Ctl(Of ADXRibbonButton)(addin, "AutoSplitCell").PerformClick()
        Assert.Empty(Boxes.Skip(seen))
        Assert.Equal(3, table.Range.Cells.Count)
        Assert.Equal({"a", ""}, {table.Cell(2, 1), table.Cell(3, 1)}.Select(Function(c) c.Range.Text.TrimEnd(ChrW(13), ChrW(7))))
    End Sub

    <UiFact>
    Public Sub OtherTemplate_Click_ShowsTheTilesWhoseExcelToWordTileListsTheSheetsOfAWorkbook()
        ResetRegistry()
        Dim addin = StartAddin()
        Ctl(Of ADXRibbonButton)(addin, "AdxRibbonButton16").PerformClick()
        Dim tiles = Application.OpenForms.OfType(Of Pelrevan.Word.FMakeTemplate_Other)().Single()
        Dim book = MakeXlsx(Path.Combine(Dir, "book.xlsx"), "Cash", {({"Item"})})
        Dim sheets As String() = Nothing
        ' The tile shows the Excel-to-Word dialog modally: a timer works it from inside its loop.
        Using timer As New Timer With {.Interval = 100}
            AddHandler timer.Tick,
                Sub()
                    Dim f = Application.OpenForms.OfType(Of Pelrevan.Word.FMakeTemplate_ExcelCreateWord)().FirstOrDefault()
                    If f Is Nothing Then Return
                    timer.Stop()
                    DirectCast(Member(f, "ExcelFileText"), Control).Text = book
                    Dim list = DirectCast(Member(f, "SheetnameText"), CheckedListBox)
                    WaitFor(Function() list.Items.Count > 0, 10)
                    sheets = list.Items.Cast(Of String)().ToArray()
                    f.Close()
                End Sub
            timer.Start()
            DirectCast(Member(tiles, "CreateWordFromExcel"), ToolStripItem).PerformClick()
        End Using
        Assert.Equal({"Cash"}, sheets)
    End Sub
End Class
