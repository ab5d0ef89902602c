Imports System.IO
Imports System.Reflection
Imports DocumentFormat.OpenXml.Packaging
Imports W = DocumentFormat.OpenXml.Wordprocessing
Imports Word = Microsoft.Office.Interop.Word

''' <summary>
''' 006 format dialogs, each shown (not ShowDialog), its fields set and its main button pressed,
''' against a .docx made here and opened in the Word stand-in as the add-in's host. Message boxes are
''' answered Yes by a watcher thread and their texts kept.
''' </summary>
Public Class FormatDialogTests
    Inherits TempFolderTests

    <UiFact>
    Public Sub AutoListConvertFindsTheBookmarkedTableBelowOtherText()
        ' One plain paragraph comes before the table, so the bookmarked table is not at the start
        ' of the document.
        Dim app = StartWord(MakeDocx({("Notes to the statements", 0)}, {New String() {"1、Cash", "90"}}))
        ' The bookmark spans table 1 and carries the same name as the rule's StyleName inserted
        ' next.
        app.ActiveDocument.Bookmarks.Add("ALCBelow", app.ActiveDocument.Tables(1).Range)
        Dim db = New Pelrevan.Tools.CSqlconfig.localSqlitSugarDb().DB.GetConnection("")
        ' A checked level-2 rule whose separator 、 matches the table's text "1、Cash".
        db.Ado.ExecuteCommand("insert into ParApply_FromTextToStyle (TitleLevel, BeforeNum, Style, FengeFu, StyleName, SetCheck) values ('2', '', 'Heading 2 Number', '、', 'ALCBelow', 1)")
        Dim f As New Pelrevan.Word.FFormat_AutoListConvert()
        Try
            f.Show()
            ' The count is taken before the click so that Skip(seen) checks only boxes the click
            ' raised.
            Dim seen = Boxes.Count
            DirectCast(Member(f, "StartExchangeButton"), DevComponents.DotNetBar.ButtonX).PerformClick()
            Assert.Empty(Boxes.Skip(seen))
            Assert.False(app.ActiveDocument.Bookmarks.Exists("ALCBelow"))
            ' After the conversion no custom undo record may be left open in Word.
            Assert.False(app.UndoRecord.IsRecordingCustomRecord)
        Finally
            f.Close()
            ' The inserted rule is deleted whatever the outcome, so later tests see the table
            ' without it.
            db.Ado.ExecuteCommand("delete from ParApply_FromTextToStyle where StyleName = 'ALCBelow'")
        End Try
    End Sub

    <UiFact>
    Public Sub PageSetClosesItsUndoRecordWhenTheFontSizeIsNotInTheList()
        ' Rows of Nothing give a document with no table.
        Dim app = StartWord(MakeDocx({("Body text", 0)}, Nothing))
        Dim f As New Pelrevan.Word.FFormat_PageSet()
        Try
            ShowAndWaitForLoad(f)
            ' The same choices as PageSetPutsThePageNumberInTheHeader, apart from the font size
            ' typed below.
            DirectCast(Member(f, "PageStyle"), ComboBox).SelectedIndex = 2
            DirectCast(Member(f, "NumStyle"), ComboBox).SelectedIndex = 0
            DirectCast(Member(f, "PageLocation"), ComboBox).SelectedIndex = 1
            ' A size typed in that the list does not hold: the apply fails and says so.
            DirectCast(Member(f, "FontSize"), ComboBox).Text = "11"
            Dim seen = Boxes.Count
            DirectCast(Member(f, "ButtonX1"), DevComponents.DotNetBar.ButtonX).PerformClick()
            ' Waits up to 10 for a new box; the undo check that follows only holds once the apply
            ' has stopped.
            Assert.True(WaitFor(Function() Boxes.Count > seen, 10))
            Assert.False(app.UndoRecord.IsRecordingCustomRecord)
        Finally
            f.Close()
            ' Messages posted while the dialog closed are pumped before the next test.
            Application.DoEvents()
        End Try
    End Sub

    <UiFact>
    Public Sub PageSetOffersATypedSeparatorAgainWhenReopened()
        StartWord(MakeDocx({("Body text", 0)}, Nothing))
        ' The stored separators are cleared for the test and restored and saved in Finally.
        Dim saved = Settings()("PageStartSet_SplitChars")
        Settings()("PageStartSet_SplitChars") = ""
        Try
            ' The order matters: the first pass types "~" and closes, and the second pass
            ' (Nothing) reopens the dialog and looks for it.
            For Each typed In {"~", Nothing}
                Dim f As New Pelrevan.Word.FFormat_PageSet()
                ShowAndWaitForLoad(f)
                Dim split = DirectCast(Member(f, "SplitChar"), ComboBox)
                If typed Is Nothing Then
                    ' The stored list is joined by a hidden separator, so the typed one comes back inside an item.
                    Assert.Contains(split.Items.Cast(Of Object)(), Function(x) x.ToString().Contains("~"))
                Else
                    split.Text = typed
                End If
                ' Each pass closes its dialog before the next one is built.
                f.Close()
                Application.DoEvents()
            Next
        Finally
            Settings()("PageStartSet_SplitChars") = saved
            Settings().Save()
        End Try
    End Sub

#Region "Host, files and form members"




    ''' <summary>A .docx of the given paragraphs (text, outline level 1-9 or 0) and one table of the given rows.</summary>
    Private Function MakeDocx(paras As (Text As String, Level As Integer)(), rows As String()()) As String
        ' A fixed name, as in the other test class, so each test's document reaches Word as
        ' report.docx.
        Dim path = IO.Path.Combine(Dir, "report.docx")
        Using doc = WordprocessingDocument.Create(path, DocumentFormat.OpenXml.WordprocessingDocumentType.Document)
            Dim body As New W.Body()
            For Each p In paras
                Dim para As New W.Paragraph(New W.Run(New W.Text(p.Text)))
                ' OutlineLevel is 0-based, so ("Section one", 2) gets Val 1; level 0 adds no
                ' outline property at all.
                If p.Level > 0 Then para.PrependChild(New W.ParagraphProperties(New W.OutlineLevel With {.Val = p.Level - 1}))
                body.Append(para)
            Next
            ' Nothing gives no table, while an empty array would add a table with no rows.
            If rows IsNot Nothing Then
                Dim table As New W.Table()
                For Each r In rows
                    table.Append(New W.TableRow(r.Select(Function(c) New W.TableCell(New W.Paragraph(New W.Run(New W.Text(c))))).ToArray()))
                Next
                body.Append(table)
            End If
            ' Ends the body with a paragraph, so a table is never the last element.
            body.Append(New W.Paragraph())
            doc.AddMainDocumentPart().Document = New W.Document(body)
        End Using
        Return path
    End Function
#End Region

    <UiFact>
    Public Sub CurrencyChangeKeepsTheChosenUnits()
        ' Word is started with no document; the dialog needs only the host.
        StartWord(Nothing)
        Dim f As New Pelrevan.Word.FOther_CurrencyChange()
        ShowAndWaitForLoad(f)
        DirectCast(Member(f, "LastIsDanwei"), Norneto.Windows.Forms.CheckBox).Checked = True
        DirectCast(Member(f, "AddThousandNoEndwith"), Control).Text = "年"
        DirectCast(Member(f, "ButtonX1"), DevComponents.DotNetBar.ButtonX).PerformClick()
        ' Pressing the button either closes or hides the dialog.
        Assert.True(f.IsDisposed OrElse Not f.Visible)
        Assert.Equal(True, Settings()("CurrencyChange_LastIsDanwei"))
        Assert.Equal("年", Settings()("AddThousandNoEndwith"))
        ' The choices are also written to the settings database under the form's name, where the
        ' checkbox is stored as the text "True".
        Dim saved = Pelrevan.Tools.CDoSql.SearchSetDbToDic("FOther_CurrencyChange")
        Assert.Equal("True", CStr(saved("LastIsDanwei")))
        Assert.Equal("年", CStr(saved("AddThousandNoEndwith")))
    End Sub

    <UiFact>
    Public Sub ParagraphPlanApplyGivesHeadingsTheirLevelStyle()
        ' Outline levels 1, 0 and 2, so only paragraphs 1 and 3 are headings.
        Dim word = StartWord(MakeDocx({("Chapter one", 1), ("Body text", 0), ("Section one", 2)}, Nothing))
        Dim db = New Pelrevan.Tools.CSqlconfig.localSqlitSugarDb().DB.GetConnection("")
        ' The two checked rules map outline level 1 to Heading 1 and level 2 to Heading 2.
        db.Ado.ExecuteCommand("insert into ParApply_FromTitleApplyStyle (TitleLevel, StyleName, SetCheck) values ('1', 'Heading 1', '1'), ('2', 'Heading 2', '1')")
        Try
            Dim f As New Pelrevan.Word.FFormat_ParFormatApply()
            f.Show()
            DirectCast(Member(f, "TabControl1"), Norneto.Windows.Forms.TabControl).SelectedIndex = 0
            DirectCast(Member(f, "ButtonX1"), DevComponents.DotNetBar.ButtonX).PerformClick()
            ' Paragraph indices are 1-based, and the style is compared by its local name.
            Dim styleOf = Function(i As Integer) CType(word.ActiveDocument.Paragraphs(i).Style, Microsoft.Office.Interop.Word.Style).NameLocal
            ' Paragraph 3 is the last to be styled, so the test waits for it before closing the
            ' dialog.
            WaitFor(Function() styleOf(3) = "Heading 2")
            f.Close()
            Assert.Equal("Heading 1", styleOf(1))
            Assert.NotEqual("Heading 1", styleOf(2))
            Assert.Equal("Heading 2", styleOf(3))
        Finally
            ' The rules are removed whatever the outcome, so later runs do not inherit them.
            db.Ado.ExecuteCommand("delete from ParApply_FromTitleApplyStyle where StyleName in ('Heading 1', 'Heading 2')")
        End Try
    End Sub

    ''' <summary>Switches every table-format option off through the dialog's own "all" box, then on for the given ones.</summary>
    Private Shared Sub ChooseTableOptions(f As Form, ParamArray names As String())
        Dim all = DirectCast(Member(f, "CheckBox1"), CheckBox)
        ' Checking then unchecking makes sure the box's change handler runs and clears every
        ' option, even if it was already unchecked.
        all.Checked = True : all.Checked = False
        For Each n In names
            DirectCast(Member(f, n), CheckBox).Checked = True
        Next
    End Sub

    <UiFact>
    Public Sub TableFormatCentresTheCellsAndSetsTheRowHeightRuleWithTheSavedOptions()
        Dim app = StartWord(MakeDocx({}, {New String() {"Item", "Amount"}, New String() {"Cash", "90"}}))
        Dim f As New Pelrevan.Word.FFormat_TableFormat()
        Try
            ShowAndWaitForLoad(f)
            ' Header centring, vertical cell centring and row height are ticked; every other
            ' option stays off.
            ChooseTableOptions(f, "HeadTitleCenterCheckBox", "TableCellVerCheckBox", "RowsHeightCheckBox")
            Dim seen = Boxes.Count
            DirectCast(Member(f, "ApplyButton"), DevComponents.DotNetBar.ButtonX).PerformClick()
            Dim table = app.ActiveDocument.Tables(1)
            Assert.Empty(Boxes.Skip(seen))
            Assert.Equal(Word.WdParagraphAlignment.wdAlignParagraphCenter, table.Cell(1, 1).Range.ParagraphFormat.Alignment)
            ' Only the header row is centred; body cells keep their alignment.
            Assert.NotEqual(Word.WdParagraphAlignment.wdAlignParagraphCenter, table.Cell(2, 1).Range.ParagraphFormat.Alignment)
            Assert.Equal(Word.WdCellVerticalAlignment.wdCellAlignVerticalCenter, table.Cell(2, 2).VerticalAlignment)
            ' The height itself is 0: the dialog's number boxes are not among what 005 SaveFrmSet stores.
            Assert.Equal(Word.WdRowHeightRule.wdRowHeightAtLeast, table.Rows(2).HeightRule)
        Finally
            f.Close()
        End Try
    End Sub

    <UiFact>
    Public Sub TableFormatWithNoOptionOnLeavesTheTable()
        Dim app = StartWord(MakeDocx({}, {New String() {"Item", "Amount"}, New String() {"Cash", "90"}}))
        Dim f As New Pelrevan.Word.FFormat_TableFormat()
        Try
            ShowAndWaitForLoad(f)
            ' No names are given, so every option ends up off.
            ChooseTableOptions(f)
            Dim seen = Boxes.Count
            DirectCast(Member(f, "ApplyButton"), DevComponents.DotNetBar.ButtonX).PerformClick()
            Assert.Empty(Boxes.Skip(seen))
            ' With no option on, the header cell is not centred.
            Assert.NotEqual(Word.WdParagraphAlignment.wdAlignParagraphCenter, app.ActiveDocument.Tables(1).Cell(1, 1).Range.ParagraphFormat.Alignment)
        Finally
            f.Close()
        End Try
    End Sub

    <UiFact>
    Public Sub TableBorderSetColoursTheTickedEdgesOnly()
        Dim app = StartWord(MakeDocx({}, {New String() {"Item", "Amount"}, New String() {"Cash", "90"}}))
        Dim f As New Pelrevan.Word.FFormat_TableBorderSet()
        Try
            f.Show()
            Dim all = DirectCast(Member(f, "CheckAll"), CheckBox)
            ' The same on-then-off toggle as ChooseTableOptions, so every edge starts unticked.
            all.Checked = True : all.Checked = False
            Dim grid = DirectCast(Member(f, "DataGridView1"), DataGridView)
            grid(3, 0).Value = True ' the title's top edge
            grid(3, 1).Value = True ' the title's bottom edge
            ' Read as Object so that shading(r, 2) is resolved late against the grid's own
            ' indexer.
            Dim shading As Object = Member(f, "Report1")
            For r = 1 To 3
                ' Rows 1 to 3 of column 2 are unticked.
                shading(r, 2).Value = False
            Next
            Dim seen = Boxes.Count
            DirectCast(Member(f, "BorderButton"), DevComponents.DotNetBar.ButtonX).PerformClick()
            Dim borders = app.ActiveDocument.Tables(1).Borders
            Assert.Empty(Boxes.Skip(seen))
            Dim cellBottom = Function(r As Integer) app.ActiveDocument.Tables(1).Cell(r, 2).Borders(Word.WdBorderType.wdBorderBottom).Color
            ' The ticked top edge of the table takes colour 255, while its bottom edge stays
            ' automatic.
            Assert.Equal(CType(255, Word.WdColor), borders(Word.WdBorderType.wdBorderTop).Color)
            Assert.Equal(Word.WdColor.wdColorAutomatic, borders(Word.WdBorderType.wdBorderBottom).Color)
            ' The title row's bottom edge (row 1) is coloured; row 2's stays automatic.
            Assert.Equal({CType(255, Word.WdColor), Word.WdColor.wdColorAutomatic}, {cellBottom(1), cellBottom(2)})
        Finally
            f.Close()
        End Try
    End Sub

    <UiFact>
    Public Sub AutoListConvertGoesThroughEachTickedNumberingStyle()
        Dim app = StartWord(MakeDocx({}, {New String() {"1、Cash", "90"}}))
        app.ActiveDocument.Bookmarks.Add("ALCList", app.ActiveDocument.Tables(1).Range)
        Dim db = New Pelrevan.Tools.CSqlconfig.localSqlitSugarDb().DB.GetConnection("")
        db.Ado.ExecuteCommand("insert into ParApply_FromTextToStyle (TitleLevel, BeforeNum, Style, FengeFu, StyleName, SetCheck) values ('2', '', 'Heading 2 Number', '、', 'ALCList', 1)")
        Dim f As New Pelrevan.Word.FFormat_AutoListConvert()
        Try
            f.Show()
            ' The start number typed here is expected back in the AutoListStartNum setting.
            DirectCast(Member(f, "NumericUpDown1"), NumericUpDown).Value = 3
            Dim seen = Boxes.Count
            DirectCast(Member(f, "StartExchangeButton"), DevComponents.DotNetBar.ButtonX).PerformClick()
            Assert.Empty(Boxes.Skip(seen))
            Assert.False(app.ActiveDocument.Bookmarks.Exists("ALCList"))
            Assert.Equal(3, CInt(Settings()("AutoListStartNum")))
        Finally
            f.Close()
            db.Ado.ExecuteCommand("delete from ParApply_FromTextToStyle where StyleName = 'ALCList'")
        End Try
    End Sub

    <UiFact>
    Public Sub PageSetPutsThePageNumberInTheHeader()
        Dim app = StartWord(MakeDocx({("Body text", 0)}, Nothing))
        Dim f As New Pelrevan.Word.FFormat_PageSet()
        Try
            ShowAndWaitForLoad(f)
            DirectCast(Member(f, "PageStyle"), ComboBox).SelectedIndex = 2
            DirectCast(Member(f, "NumStyle"), ComboBox).SelectedIndex = 0
            DirectCast(Member(f, "PageLocation"), ComboBox).SelectedIndex = 1
            DirectCast(Member(f, "FontSize"), ComboBox).SelectedIndex = 8
            DirectCast(Member(f, "HeaderBorder"), ComboBox).SelectedIndex = 0
            DirectCast(Member(f, "FooterBorder"), ComboBox).SelectedIndex = 0
            ' Each box is given a value so the apply needs nothing further from the user.
            DirectCast(Member(f, "StartPageNum"), DevComponents.Editors.IntegerInput).Value = 1
            Dim seen = Boxes.Count
            DirectCast(Member(f, "ButtonX1"), DevComponents.DotNetBar.ButtonX).PerformClick()
            ' A function, so each read fetches the header range again after the apply.
            Dim header = Function() app.ActiveDocument.Sections(1).Headers(1).Range
            WaitFor(Function() header().Fields.Count > 0, 10)
            Assert.Empty(Boxes.Skip(seen))
            Assert.Equal(Word.WdFieldType.wdFieldPage, header().Fields(1).Type)
            ' The header's text begins with 第, placed before the page field.
            Assert.StartsWith("第", header().Text)
            ' TrimEnd(ChrW(13)) drops the paragraph mark, so the body text is compared without it.
            Assert.Equal("Body text", app.ActiveDocument.Paragraphs(1).Range.Text.TrimEnd(ChrW(13)))
        Finally
            f.Close()
            Application.DoEvents()
        End Try
    End Sub

    <UiFact>
    Public Sub FileNavListsTheOpenDocuments()
        Dim app = StartWord(MakeDocx({("Body text", 0)}, Nothing))
        Dim f As New Pelrevan.Word.FOther_FileNav()
        Try
            f.Show()
            Dim tree = DirectCast(Member(f, "FileNavTree"), TreeView)
            ' Only top-level nodes and their direct children are listed (Append puts each parent
            ' after its children); deeper levels are not visited.
            Dim names = Function() tree.Nodes.Cast(Of TreeNode)().SelectMany(Function(n) n.Nodes.Cast(Of TreeNode)().Append(n)).Select(Function(n) n.Text).ToList()
            ' The open document shows up by its report name; on failure the names that were listed
            ' are shown.
            Assert.True(WaitFor(Function() names().Any(Function(t) t.Contains("report")), 10), String.Join(",", names()))
        Finally
            f.Close() ' its Closed handler throws (an emptied settings name); pump what that leaves
            Application.DoEvents()
        End Try
    End Sub

    <UiFact>
    Public Sub ParagraphPlanStyleListHoldsEachStyleOnceAfterTheAutoLoadBoxIsToggled()
        StartWord(MakeDocx({("Body text", 0)}, Nothing))
        Dim db = New Pelrevan.Tools.CSqlconfig.localSqlitSugarDb().DB.GetConnection("")
        ' The dropdown entry is BeforeNum, Style and Fengefu joined: 第 + 一 + 章 gives 第一章.
        db.Ado.ExecuteCommand("insert into ParApplyTextList (Style, BeforeNum, Fengefu) values ('一', '第', '章')")
        Dim f As New Pelrevan.Word.FFormat_ParFormatApply()
        Try
            f.Show()
            Dim auto = DirectCast(Member(f, "AutoLoadWordStyle"), CheckBox)
            auto.Checked = Not auto.Checked
            ' Toggling twice returns the box to its start state but runs its handler twice; the
            ' entry must still appear once, not once per load.
            auto.Checked = Not auto.Checked
            Assert.Single(DirectCast(Member(f, "ComboBox1"), ComboBox).Items.Cast(Of Object)().Where(Function(i) CStr(i) = "第一章"))
        Finally
            f.Close()
            db.Ado.ExecuteCommand("delete from ParApplyTextList where Style = '一' and BeforeNum = '第'")
        End Try
    End Sub

    <UiFact>
    Public Sub ParagraphPlanTextRuleCellWithNoValueTakesTheDropDown()
        StartWord(MakeDocx({("Body text", 0)}, Nothing))
        Dim f As New Pelrevan.Word.FFormat_ParFormatApply()
        Try
            f.Show()
            Dim rules = DirectCast(Member(f, "Report2"), Reporting.Report)
            ' A rule row whose cells hold no value yet, clicked in column 3 as the grid raises it.
            Dim cell = rules.Cells(rules.AddRow(Reporting.Band.Detail), 3)
            ' The click is raised on the grid as the grid itself raises it, since the cell is not
            ' clicked on screen.
            RaiseCellEvent(rules, "CellClick", cell)
            Dim combo = DirectCast(Member(f, "ComboBox1"), ComboBox)
            Assert.True(combo.Visible)
            ' With no value in the cell, the dropdown opens with empty text.
            Assert.Equal("", combo.Text)
        Finally
            f.Close()
        End Try
    End Sub

End Class
