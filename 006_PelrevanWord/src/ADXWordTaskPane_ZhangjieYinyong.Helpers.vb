Imports System.Windows.Forms
Imports Microsoft.Office.Interop.Word

' Helpers the ZhangjieYinyong pane calls unqualified, in the style of ADXWordTaskPane_EWdiff.TableComparison.vb.
' Those that name a control reach the one InitializeComponent creates.
Partial Public Class ADXWordTaskPane_ZhangjieYinyong

    Friend Shared Function GetSettings() As Object
        Return My.Settings
    End Function

    Friend Shared Function GetTaskPaneShown(ByVal settings As Object) As Boolean
        Return DirectCast(settings, My.MySettings).TaskPane_ZhangjieYinyongShown
    End Function

    Friend Shared Function GetYinyongStyle(ByVal settings As Object) As Boolean
        Return DirectCast(settings, My.MySettings).Zhangjieyinyong_YinyongStyle
    End Function

    Friend Shared Sub SetPaneVisible(ByVal name As Object, ByVal visible As Boolean)
        ReportOptions.TaskPaneHelper.StoreTaskPaneVisibility(name, visible)
    End Sub

    Friend Shared Function GetCurrentZhangjieList(ByVal pane As Object) As Object
        Return DirectCast(pane, ADXWordTaskPane_ZhangjieYinyong).CurrentChapterList
    End Function

    Friend Shared Function GetAdvTree(ByVal pane As Object) As Object
        Return DirectCast(pane, ADXWordTaskPane_ZhangjieYinyong).ChapterTreeView
    End Function

    Friend Shared Function GetTipLabel(ByVal pane As Object) As Object
        Return DirectCast(pane, ADXWordTaskPane_ZhangjieYinyong).TipLabel
    End Function

    Friend Shared Function GetGotoButton(ByVal pane As Object) As Object
        Return DirectCast(pane, ADXWordTaskPane_ZhangjieYinyong).GotoButton
    End Function

    Friend Shared Function GetBackSelectionButton(ByVal pane As Object) As Object
        Return DirectCast(pane, ADXWordTaskPane_ZhangjieYinyong).BackSelectionButton
    End Function

    Friend Shared Sub SetListItemChecked(ByVal list As Object, ByVal index As Integer, ByVal value As Boolean)
        DirectCast(list, CheckedListBox).SetItemChecked(index, value)
    End Sub

    Friend Shared Function GetSelectedIndex(ByVal list As Object) As Integer
        Return DirectCast(list, ListBox).SelectedIndex
    End Function

    Friend Shared Function GetSelectedItem(ByVal list As Object) As Object
        Return DirectCast(list, ListBox).SelectedItem
    End Function

    Friend Shared Function GetListItems(ByVal list As Object) As Object
        Return DirectCast(list, ListBox).Items
    End Function

    Friend Shared Function GetItemCount(ByVal items As Object) As Integer
        Return DirectCast(items, ICollection).Count
    End Function

    ''' <summary>
    ''' The name of the chapter bookmark for the heading at range: chapter bookmarks are named
    ''' ZJ and a number, as BookmarkUpdate reads them back.
    ''' </summary>
    Friend Shared Function GetItemAt(ByVal range As Object, ByVal index As Integer) As Object
        Return String.Format("ZJ{0}", index)
    End Function

    ''' <summary>
    ''' Inserts at range a REF field to the chapter bookmark: the bare number of that heading when
    ''' single is set, else its number in full context.
    ''' </summary>
    Friend Shared Sub InvokeWordAction(ByVal range As Object, ByVal name As Object, ByVal level As Byte, ByVal isSingle As Boolean, ByVal text As Object)
        Dim target As Range = DirectCast(range, Range)
        target.Fields.Add(target, WdFieldType.wdFieldEmpty, "REF " & CStr(name) & If(isSingle, " \n", " \w") & " \h", False)
    End Sub

    ''' <summary>Forgets the matches of the last chosen entry and clears the position text.</summary>
    Private Sub ResetPanel(ByVal sender As Object, ByVal e As EventArgs)
        mxb = Nothing
        CurrentIndex = 0
        ItemCount = 0
        SecondTipLabel.Text = ""
    End Sub

    ''' <summary>
    ''' Lists the heading paths above the cursor, deepest first, for the reference to pick, and keeps
    ''' the nearest heading's range with its start, which numbers the chapter bookmark.
    ''' </summary>
    Private Sub RefreshCurrentChapter(ByVal sender As Object, ByVal e As EventArgs) Handles RefreshCurrentChapterButton.Click
        Dim sel As Selection = WordAddin.AppGlobals.WordApp.Selection
        Dim p As Paragraph = sel.Range.Paragraphs(1)
        While p IsNot Nothing AndAlso p.OutlineLevel = WdOutlineLevel.wdOutlineLevelBodyText
            p = p.Previous()
        End While
        CurrentChapterList.Items.Clear()
        _currentIndex = -1
        If p Is Nothing Then Return
        _bookmarkRange = (p.Range, p.Range.Start)
        CurrentChapterList.Items.AddRange(WordFieldProcessing.WordFieldHelpers.GetOutlineTitles(sel, 1, 2, My.Settings.JoinCharIndex, True, True, True).ToArray())
    End Sub

End Class
