' Shows the results of updating chapter-number references in the active Word document and lets the
' user jump between the references of one bookmark. The update and refresh actions get bookmark
' results from WordFieldHelpers, merge identical rows into one row with a count, and bind them to
' Report1 through a layout file under AppGlobals.ProcessedPath. Finding a row's bookmark fills
' mBookMark with position pairs and resets mNowSelectIndex and mBookMarkCount. The step button
' then reuses these, so a find has to run before stepping does anything.
Imports Pelrevan.Tools
Imports DevComponents.DotNetBar
Imports WordAddin
Imports WordFieldProcessing

Public Class FZhangjiehao_UpdateQuoteListResult

    ''' <summary>
    ''' Holds the positions from the last successful find, each stored as a "start,end" string; the
    ''' index and count below walk through this list.
    ''' </summary>
    Private mBookMark As List(Of String)
    Private mNowSelectIndex As Integer
    Private mBookMarkCount As Integer

    Public Sub New()
        InitializeComponent()
        AddHandler FindbookMark.Click, AddressOf FindbookMark_Click
    End Sub

    Private Async Sub FZhangjiehao_UpdateQuoteListResult_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
    End Sub

    Private Sub UpdateButton_Click(ByVal a As Object, ByVal b As EventArgs) Handles UpdateButton.Click
        Try
            ' Lets pending UI messages run before the update blocks the thread.
            Application.DoEvents()
            TipLabel.Text = "更新章节号中..."
            Dim resultList As List(Of BookmarkUpdate)
            Dim item = My.Settings
            ' The four saved settings set the display style, the join character index, title
            ' quoting and per-item addition for this update; the grouped results fill the report.
            resultList = WordFieldHelpers.ZhangJieHaoUpdate(item.Zhangjieyinyong_ShowStyle, item.Zhangjieyinyong_JoinCharIndex, item.Zhangjieyinyong_TitleAddyinhao, item.Zhangjieyinyong_AddInEach)
            item = Nothing
            If resultList.Count > 0 Then
                ' Results that match on every listed field merge into one row, and Nums counts
                ' them; three identical entries for one bookmark become a single row with Nums =
                ' 3.
                Dim bookMarks = From n In resultList
                                Group By n.BookmarkName, n.Before, n.After, n.Change, n.Fail, n.VarName, n.BookMarkExist
                                Into g = Group
                                Select VarName, BookmarkName, Before, BookMarkExist, After, Change, Fail, Nums = g.Count

                Dim datasource As Object = bookMarks.ToList()
                Dim report As Reporting.Report = Report1
                ' The layout opens before binding, so the grouped data fills that template.
                report.OpenGyrFile(IO.Path.Combine(AppGlobals.ProcessedPath, "章节号更新结果.gyr"))
                report.DataBind(datasource)
                report = Nothing

                If resultList.Count > 0 Then
                    MessageBox.Show(Me, "更新完毕！", "提示", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            End If
            TipLabel.Text = ""
            Me.Redraw()
        Catch ex As Exception
            MessageBox.Show(Me, ex.ToString(), "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' Clears the status text on every path, including after an error.
            TipLabel.Text = ""
        End Try
    End Sub

    Private Sub FindText_Click(ByVal a As Object, ByVal b As EventArgs) Handles FindText.Click
        Dim item As Reporting.Report = Report1
        ' Only data-band rows carry a bookmark; any other selection shows an error notification.
        If item.CurrentCell IsNot Nothing AndAlso item.CurrentCell.OwningRow.Band = Reporting.Band.DataBand Then
            ' The cell at column index 2 of the current row gives the bookmark name to search for.
            Dim bookMark As String = CStr(item.Rows(item.CurrentCell.RowIndex).Cells(2).Value)
            Application.DoEvents()
            TipLabel.Text = ""
            mBookMark = WordFieldHelpers.FuzhiGetBookmark(bookMark)
            If mBookMark IsNot Nothing Then
                mNowSelectIndex = 0
                mBookMarkCount = mBookMark.Count
                TipLabel.Text = "共找到" & CStr(mBookMarkCount) & "处引用"
                PrevButton.Enabled = True
                NextButton.Enabled = True
                Dim wordApp As Microsoft.Office.Interop.Word.Application = AppGlobals.WordApplication
                ' Each entry splits on the comma into start and end character positions, so
                ' "120,135" selects the range from 120 to 135 before the cursor moves and the
                ' selection is applied.
                wordApp.Selection.SetRange(CInt(Split(mBookMark(0), ",")(0)), CInt(Split(mBookMark(0), ",")(1)))
                wordApp.Selection.MoveLeft()
                wordApp.Selection.Select()
                wordApp = Nothing
            Else
                TipLabel.Text = ""
                ' No references: Next and Previous then step through nothing.
                mBookMarkCount = 0
            End If
        Else
            CToolUtils.NotisFyShow(Nothing, "", ToolTipIcon.Error, 200)
        End If
        item = Nothing
    End Sub

    Private Async Sub RefreshList_Click(ByVal a As Object, ByVal b As EventArgs) Handles RefreshList.Click
        TipLabel.Text = ""
        ' The label is cleared again after the refresh, inside Invoke, and the form is redrawn.
        Await RefreshBookmarksAsync()
        Me.Invoke(Sub()
                      TipLabel.Text = ""
                      Me.Redraw()
                  End Sub)
    End Sub

    Private Async Function RefreshBookmarksAsync() As Task(Of Boolean)
        ' Runs on the UI thread, which owns the report control and Word's objects.
        Await Task.Factory.StartNew(Sub()
                           Dim wordApp As Microsoft.Office.Interop.Word.Application = AppGlobals.WordApplication
                           Dim bookMarks As List(Of BookmarkUpdate) = WordFieldHelpers.GetZhangJieHaoBookmarks().Item2
                           If bookMarks.Count > 0 Then
                               ' The grouping leaves out After, Change and Fail, so rows merge on
                               ' name, before-text, variable and whether the bookmark exists.
                               Dim group = From n In bookMarks
                                           Group By n.BookmarkName, n.Before, n.VarName, n.BookMarkExist
                                           Into g = Group
                                           Select VarName, BookmarkName, Before, BookMarkExist, Nums = g.Count
                               Dim datasource As Object = group.ToList()
                               Dim report As Reporting.Report = Report1
                               report.OpenGyrFile(IO.Path.Combine(AppGlobals.ProcessedPath, ""))
                               report.DataBind(datasource)
                               report = Nothing
                           End If
                           wordApp = Nothing
                       End Sub, Threading.CancellationToken.None, TaskCreationOptions.None, TaskScheduler.FromCurrentSynchronizationContext())
        ' The result is True on every path, and the caller does not check it.
        Return True
    End Function

    Private Sub NextButton_Click(ByVal a As Object, ByVal b As EventArgs) Handles NextButton.Click
        ' Nothing moves until a find has set a nonzero count.
        Dim hasBookMarks As Boolean = mBookMarkCount > 0
        If hasBookMarks Then
            ' The index steps down and wraps from the first entry to the last: with 3 entries, 0
            ' goes to 2, then to 1, then back to 0.
            Dim isFirst As Boolean = mNowSelectIndex = 0
            If isFirst Then
                mNowSelectIndex = mBookMarkCount - 1
            Else
                mNowSelectIndex = mNowSelectIndex - 1
            End If
            Dim wordApp As Microsoft.Office.Interop.Word.Application = AppGlobals.WordApplication
            wordApp.Selection.SetRange(CInt(Split(mBookMark(mNowSelectIndex), ",")(0)), CInt(Split(mBookMark(mNowSelectIndex), ",")(1)))
            wordApp.Selection.MoveLeft()
            wordApp.Selection.Select()
            wordApp = Nothing
            ' Shows the 1-based position, so index 2 of 3 reads as the third reference.
            TipLabel.Text = String.Format("第{0}处引用，共{1}处", mNowSelectIndex + 1, mBookMarkCount)
        End If
    End Sub

    Private Sub FZhangjiehao_UpdateQuoteListResult_Closed(sender As Object, e As EventArgs) Handles Me.Closed

    End Sub

    Private Sub PaperGrid1_CellDoubleClick(ByVal sender As Object, ByVal e As Reporting.CellEventArgs) Handles Report1.CellDoubleClick
        If e.Cell.OwningRow.Band = Reporting.Band.DataBand Then
            ' Column 2 goes to FindText_Click, which ignores its null arguments; any other data
            ' column goes to FindbookMark_Click.
            If e.Cell.ColumnIndex = 2 Then
                FindText_Click(Nothing, Nothing)
            Else
                FindbookMark_Click(Nothing, Nothing)
            End If
        End If
    End Sub
End Class
