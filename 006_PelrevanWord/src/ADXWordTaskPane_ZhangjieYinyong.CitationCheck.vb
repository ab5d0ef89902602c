' Checks the active Word document's references and shows the results, grouped, in the YGReport1
' grid, then lets the user step through the document positions of one selected entry.
' OnGenerateReport fetches BookmarkUpdate items using the saved user settings, merges identical
' entries into one row with a count, and binds the rows to the report. Choosing a detail row loads
' that entry's positions into mxb and selects the first one. The Prev and Next buttons then wrap
' around that list. mxb, CurrentIndex and ItemCount are shared, so ProcessSelectedRow must fill
' them before stepping works.
Imports System.IO
Imports AddinExpress.WD
Imports Pelrevan.Common
Imports Pelrevan.Tools
Imports Reporting
Imports WordFieldProcessing
Imports WordAddin
Imports WordInterop = Microsoft.Office.Interop.Word

Partial Public Class ADXWordTaskPane_ZhangjieYinyong
    Inherits ADXWordTaskPane

    ''' <summary>
    ''' Each distinct combination of the seven keys becomes one grid row, and GroupCount records how
    ''' many items shared it; for example, three items that match on all seven keys give one row
    ''' with GroupCount 3.
    ''' </summary>
    Private Sub OnGenerateReport(sender As Object, e As EventArgs) Handles UpdateButton.Click
        Try


            ' DoEvents lets the status label repaint before the check starts, since the check can
            ' take a while.
            Application.DoEvents()
            SecondTipLabel.Text = "开始检查"

            Dim User As My.MySettings = My.MySettings.Default
            Dim lsts As List(Of BookmarkUpdate) = WordFieldHelpers.GetList(
                            User.ShowStyle, User.JoinCharIndex, User.TitleAddyinhao, User.AddInEach)
            User = Nothing

            If lsts.Count > 0 Then
                ' The Select lists Key5 (title) before Key4 (reference text), so any column order
                ' that follows the Select puts the title before the reference text.
                Dim templists As IEnumerable(Of Object) = (From a In lsts Group By
              Key0 = a.RuleName, Key = a.Fname, Key2 = a.BandName, Key3 = a.Tiaojian, Key4 = a.Reftext,
              Key5 = a.Title, Key6 = a.IsSameName Into g = Group
                                 Select Key0, Key, Key2, Key3, Key5, Key4, Key6, GroupCount = g.Count()).ToList
                Dim rptA As Report = YGReport1
                ' The report file is opened before the DataSource is set, so the rows are bound to
                ' the opened layout.
                rptA.OpenFile(Path.Combine(WordAddin.AppGlobals.ProcessedPath, ""))
                rptA.DataSource = templists
                rptA = Nothing
                AfterUpdateTextBox.Visible = True
                If lsts.Count > 0 Then
                    CToolUtils.NotisFyShow(Nothing, "检查完成。", ToolTipIcon.Info, 200)
                End If
            End If
            SecondTipLabel.Text = ""
        Catch ex As Exception
            ' Any failure is shown as the full exception text instead of escaping the click
            ' handler, and Finally still clears the label.
            MessageBox.Show(Me, ex.ToString(), "检查异常", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            SecondTipLabel.Text = ""
        End Try


    End Sub

    Private Sub ProcessSelectedRow(sender As Object, e As EventArgs) Handles FindTextButton.Click
        Dim rpt As Report = YGReport1
        ' Only Detail-band rows hold entry data; a click on any other band, or with no current
        ' cell, only shows an error notification.
        Dim IsDetail As Boolean = rpt.CurrentCell IsNot Nothing AndAlso rpt.CurrentCell.Row.Band = Band.Detail
        If IsDetail Then
            Dim n As String = CStr(rpt.Rows(rpt.CurrentCell.RowIndex).Cells(2).Value)
            Application.DoEvents()
            SecondTipLabel.Text = ""
            ' Each string in mxb is split into two integers, a start and an end character
            ' position, which are passed to Selection.SetRange.
            mxb = WordFieldHelpers.GetDefinPos(n)
            Dim IsHaveRange As Boolean = mxb IsNot Nothing
            If IsHaveRange Then
                SetNavigationEnabled(True)
                ' Starting at 0 means Prev wraps straight to the last match and Next goes to the
                ' second one.
                CurrentIndex = 0
                ItemCount = mxb.Count
                SecondTipLabel.Text = String.Format("", ItemCount)
                Dim context As WordInterop.Application = WordAddin.AppGlobals.WordApp
                context.Selection.SetRange(CInt(Split(mxb(0), "")(0)), CInt(Split(mxb(0), "")(1)))
                ' MoveLeft collapses the selected range to its start, so the cursor lands at the
                ' beginning of the match.
                context.Selection.MoveLeft()
                context.Selection.Select()
                context = Nothing
            Else
                SetNavigationEnabled(False)
                ' No matches are loaded, so stepping has nothing to go through.
                ItemCount = 0
                SecondTipLabel.Text = ""
            End If
        Else
            CToolUtils.NotisFyShow(Nothing, "", ToolTipIcon.Error, 200)
        End If
        rpt = Nothing
    End Sub

    Private Sub OnCellValueChanged(sender As Object, e As CellEventArgs) Handles YGReport1.CellDoubleClick
        Dim IsDetail As Boolean = e.Cell.Row.Band = Band.Detail
        If IsDetail Then
            ' Only a double-click in column 2 loads positions; a double-click in any other detail
            ' column resets the panel and hides navigation.
            Dim IsSets As Boolean = e.Cell.ColumnIndex = 2
            If IsSets Then
                ProcessSelectedRow(Nothing, Nothing)
                SetNavigationEnabled(True)
            Else
                SecondTipLabel.Text = ""
                ResetPanel(Nothing, Nothing)
                SetNavigationEnabled(False)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Holds the position strings of the entry selected last; NavigateTo indexes it with
    ''' CurrentIndex, which stays between 0 and ItemCount - 1.
    ''' </summary>
    Private mxb As List(Of String)

    Private Sub StepBackward(ByVal sender As Object, ByVal e As EventArgs) Handles PrevButton.Click
        Dim IsHaveItems As Boolean = ItemCount > 0
        If IsHaveItems Then
            ' Wraps around: with ItemCount 4, Prev from index 0 goes to index 3.
            Dim IsFirst As Boolean = CurrentIndex = 0
            If IsFirst Then
                CurrentIndex = ItemCount - 1
            Else
                CurrentIndex -= 1
            End If
            NavigateTo(CurrentIndex)
        End If
    End Sub

    Private Sub StepForward(ByVal sender As Object, ByVal e As EventArgs) Handles NextButton.Click
        Dim IsHaveItems As Boolean = ItemCount > 0
        If IsHaveItems Then
            ' Wraps around: with ItemCount 4, Next from index 3 goes back to index 0.
            Dim IsLast As Boolean = CurrentIndex = ItemCount - 1
            If IsLast Then
                CurrentIndex = 0
            Else
                CurrentIndex += 1
            End If
            NavigateTo(CurrentIndex)
        End If
    End Sub

    Private Sub NavigateTo(ByVal index As Integer)
        Dim context As WordInterop.Application = WordAddin.AppGlobals.WordApp
        context.Selection.SetRange(CInt(Split(mxb(index), "")(0)), CInt(Split(mxb(index), "")(1)))
        context.Selection.MoveLeft()
        context.Selection.Select()
        context = Nothing
        ' The label shows a one-based position, so index 2 of 5 matches displays "3/5".
        SecondTipLabel.Text = String.Format("{0}/{1}", index + 1, ItemCount)
    End Sub

    Private Sub SetNavigationEnabled(ByVal istru As Boolean)
        NextButton.Visible = istru
        PrevButton.Visible = istru
        SecondLabelItem.Visible = istru
    End Sub

    Private Sub OnCellSelected(sender As Object, e As CellEventArgs) Handles YGReport1.CellClick
        ' The ColumnCount check keeps GetCell from reading a column 7 that does not exist, as in
        ' the five-column grid built by LoadCitations.
        Dim IsDetail As Boolean = YGReport1.ColumnCount > 7 AndAlso e.Cell.Row.Band = Band.Detail
        If IsDetail Then
            AfterUpdateTextBox.Text = CStr(YGReport1.GetCell(e.Cell.RowIndex, 7).Value)
        End If
    End Sub

    Private Sub RefreshPanel()
        LoadCitations()
    End Sub

    Private Sub LoadCitations()
        Dim lsts As List(Of BookmarkUpdate)
        Dim IsHaveItems As Boolean
        Dim templists As IEnumerable(Of Object)
        Dim rptA As Report
        Dim context As WordInterop.Application = WordAddin.AppGlobals.WordApp
        ' Only the second tuple element, the BookmarkUpdate list, is used.
        lsts = WordFieldHelpers.GetReferenceList().Item2
        IsHaveItems = lsts.Count > 0
        If IsHaveItems Then
            ' Groups on four keys only, so entries that differ in band, reference text or
            ' same-name flag still fall into one row.
            templists = (From a In lsts Group By
              Key0 = a.RuleName, Key = a.Fname, Key2 = a.Title, Key3 = a.Tiaojian Into g = Group
                                 Select Key0, Key, Key2, Key3, GroupCount = g.Count()).ToList
            rptA = YGReport1
            rptA.OpenFile(Path.Combine(WordAddin.AppGlobals.ProcessedPath, ""))
            rptA.DataSource = templists
            rptA = Nothing
        End If
        context = Nothing
    End Sub

End Class
