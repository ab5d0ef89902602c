Imports System.IO
Imports DocumentFormat.OpenXml.Packaging
Imports W = DocumentFormat.OpenXml.Wordprocessing

''' <summary>
''' 006 task panes (update result, chapter references, favourites), each driven through its own
''' buttons on a document made here, with the Word stand-in as the add-in's host. The VBA macro list of the ShareVBA pane
''' reads and saves through hidden texts (its SQL, grid layout and file names), so it has no test here.
''' </summary>
Public Class ChapterAndVbaPaneTests
    Inherits TempFolderTests

    Public Sub New()
        Do While Boxes.TryDequeue(Nothing) : Loop
    End Sub

    ''' <summary>A .docx with paragraphs (outline level 1-9, 0 = body text) and, when a caption is given, a table with it.</summary>
    Private Function MakeDocx(paras As (Text As String, Level As Integer)(), Optional caption As String = Nothing) As String
        Dim path = IO.Path.Combine(Dir, "report.docx")
        Using doc = WordprocessingDocument.Create(path, DocumentFormat.OpenXml.WordprocessingDocumentType.Document)
            Dim body As New W.Body()
            For Each p In paras
                Dim para As New W.Paragraph(New W.Run(New W.Text(p.Text)))
                If p.Level > 0 Then para.PrependChild(New W.ParagraphProperties(New W.OutlineLevel With {.Val = p.Level - 1}))
                body.Append(para)
            Next
            If caption IsNot Nothing Then
                body.Append(New W.Table(New W.TableProperties(New W.TableCaption With {.Val = caption}), New W.TableRow(New W.TableCell(New W.Paragraph(New W.Run(New W.Text("x")))))))
                body.Append(New W.Paragraph())
            End If
            doc.AddMainDocumentPart().Document = New W.Document(body)
        End Using
        Return path
    End Function

    Private Shared Sub Click(pane As Object, name As String)
        DirectCast(Member(pane, name), ToolStripItem).PerformClick()
    End Sub

    <UiFact>
    Public Sub UpdateResultPaneListsTheTableTheUpdateCouldNotFill()
        StartWord(MakeDocx({("Notes", 0)}, "untitled"))
        Dim errors = Pumped(DirectCast(Run("WordTableUpdate.TableUpdater", "UpdateAllTablesAsync", False, True), Threading.Tasks.Task(Of List(Of Pelrevan.Common.CUpdateErrorResult))))
        Settings()("TaskPane_UpdateResult") = True
        Dim pane As New Pelrevan.Word.ADXWordTaskPane_UpdateResult()
        Try
            pane.Show()
            Pelrevan.Word.Addin.ShowShowUpdateResultFormMain(errors, pane)
            Dim tree = DirectCast(Member(pane, "TreeView1"), TreeView)
            ' The table whose title names no Excel area (code 3) goes under the fourth category.
            Assert.Equal({0, 0, 0, 1, 0}, tree.Nodes.Cast(Of TreeNode).Select(Function(n) n.Nodes.Count).ToArray())
            Assert.Equal(errors(0).UpdateString, tree.Nodes(3).Nodes(0).Text)
        Finally
            pane.Close()
        End Try
    End Sub

    <UiFact>
    Public Sub ChapterReferenceInsertsARefFieldToTheHeadingAboveTheCursor()
        Dim word = StartWord(MakeDocx({("Assets", 1), ("Cash", 2), ("See the chapter", 0)}))
        Dim doc = word.ActiveDocument
        Settings()("Zhangjieyinyong_YinyongStyle") = True
        Settings()("TaskPane_ZhangjieYinyongShown") = True
        Dim pane As New Pelrevan.Word.ADXWordTaskPane_ZhangjieYinyong()
        Try
            pane.Show()
            Dim body = doc.Paragraphs(3).Range.Start
            word.Selection.SetRange(body, body)
            Click(pane, "RefreshCurrentChapterButton")
            Dim levels = DirectCast(Member(pane, "CurrentChapterList"), CheckedListBox)
            Assert.Equal(2, levels.Items.Count)
            levels.SelectedIndex = 0
            Click(pane, "InsertChapterButton")
            Assert.Empty(Boxes)
            ' The nearest heading (Cash) gets the chapter bookmark; the cursor gets a REF field to it.
            Dim name = "ZJ" & doc.Paragraphs(2).Range.Start
            Assert.Equal(doc.Paragraphs(2).Range.Start, doc.Bookmarks(name).Range.Start)
            Assert.Equal("REF " & name & " \n \h", doc.Paragraphs(3).Range.Fields(1).Code.Text.Trim())
            Assert.False(doc.Bookmarks.Exists("zhangjieyinyong"))
        Finally
            pane.Close()
        End Try
    End Sub

    <UiFact>
    Public Sub ChapterReferenceWithNoLevelChosenInsertsNothing()
        Dim word = StartWord(MakeDocx({("Assets", 1), ("See the chapter", 0)}))
        Settings()("TaskPane_ZhangjieYinyongShown") = True
        Dim pane As New Pelrevan.Word.ADXWordTaskPane_ZhangjieYinyong()
        Try
            pane.Show()
            Click(pane, "InsertChapterButton")
            Assert.True(WaitFor(Function() Boxes.Count > 0, 5))
            Assert.Equal(0, word.ActiveDocument.Fields.Count)
            Assert.Equal(0, word.ActiveDocument.Bookmarks.Count)
        Finally
            pane.Close()
        End Try
    End Sub

    <UiFact>
    Public Sub FavouritesSearchListsTheStoredLinksWhoseTextMatches()
        StartWord(MakeDocx({("Notes", 0)}))
        Dim key = "k" & Guid.NewGuid().ToString("N").Substring(0, 8)
        Dim db = New Pelrevan.Tools.CSqlconfig.localSqlitSugarDb().DB.GetConnection("CONNECTION_CONFIG_ID")
        db.Insertable(New List(Of Pelrevan.Common.CWebCollectionAll) From {
            New Pelrevan.Common.CWebCollectionAll With {.nodeid = key & "1", .innText = key & " rules", .href = "http://127.0.0.1/rules"},
            New Pelrevan.Common.CWebCollectionAll With {.nodeid = key & "2", .innText = key & " folder"},
            New Pelrevan.Common.CWebCollectionAll With {.nodeid = key & "3", .innText = "other", .href = "http://127.0.0.1/other"}}).ExecuteCommand()
        Dim pane As New Pelrevan.Word.ADXWordTaskPane_Favorites()
        Try
            ' Not shown: its Load and its search box read the often-used sites with an emptied SQL text.
            Dim handle = pane.Handle
            pane.LoadFavorites(key)
            Dim tree = DirectCast(Member(pane, "WebCollectionAdvTree"), DevComponents.AdvTree.AdvTree)
            ' Only links are listed: the entry without an address is a folder.
            Assert.True(WaitFor(Function() tree.Nodes.Count > 0, 10), String.Join(" | ", Boxes))
            Assert.Equal({key & " rules"}, tree.Nodes.Cast(Of DevComponents.AdvTree.Node).Select(Function(n) n.Text).ToArray())
        Finally
            pane.Close()
        End Try
    End Sub

    <UiFact>
    Public Sub FavouritesTreePutsALinkStoredBeforeItsFolderUnderThatFolder()
        StartWord(MakeDocx({("Notes", 0)}))
        Dim key = "k" & Guid.NewGuid().ToString("N").Substring(0, 8)
        Dim db = New Pelrevan.Tools.CSqlconfig.localSqlitSugarDb().DB.GetConnection("CONNECTION_CONFIG_ID")
        ' The link's row comes before its folder's row.
        db.Insertable(New List(Of Pelrevan.Common.CWebCollectionAll) From {
            New Pelrevan.Common.CWebCollectionAll With {.nodeid = key & "2", .ParentID = key & "1", .innText = key & " rules", .href = "http://127.0.0.1/rules"},
            New Pelrevan.Common.CWebCollectionAll With {.nodeid = key & "1", .innText = key & " folder"}}).ExecuteCommand()
        Dim pane As New Pelrevan.Word.ADXWordTaskPane_Favorites()
        Try
            Dim handle = pane.Handle
            pane.LoadFavorites()
            Dim tree = DirectCast(Member(pane, "WebCollectionAdvTree"), DevComponents.AdvTree.AdvTree)
            Assert.True(WaitFor(Function() tree.FindNodeByName(key & "1") IsNot Nothing, 10), String.Join(" | ", Boxes))
            Assert.Equal({key & " rules"}, tree.FindNodeByName(key & "1").Nodes.Cast(Of DevComponents.AdvTree.Node).Select(Function(n) n.Text).ToArray())
        Finally
            pane.Close()
        End Try
    End Sub

End Class
