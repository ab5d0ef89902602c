' Steps through search matches in the Word document, one at a time, with wrap-around Previous and
' Next buttons. Both handlers share the 1-based _currentPosition and the _matchCount total, update
' the position label and move Word's selection to the bookmark for that match.
Imports DevComponents.DotNetBar
Imports Pelrevan.Common

Partial Public Class FTableAndSingleValue_DanzhiShowVariableList
    Inherits DevComponents.DotNetBar.Office2007Form

    '当前的检索值所在页
    '当前检索值所有的记录数


    Private Sub OnPrevClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles PrevButton.Click
        ' With no matches there is no bookmark to jump to, so an error is shown and the position
        ' stays as it is.
        If _matchCount <= 0 Then
            DevComponents.DotNetBar.MessageBoxEx.Show(Me, "当前没有检索值", LanguageHelper.getInfo(12134), MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return
        End If
        ' Wraps around: with 5 matches, position 1 becomes 5.
        If _currentPosition = 1 Then
            '第一个，跳到最后一个
            _currentPosition = _matchCount
        Else
            _currentPosition -= 1
        End If
        '更新当前位置
        CurrentIndexLabel.Text = LanguageHelper.getInfo(114634) & _currentPosition
        ' Repaints the form so the new label shows before Word moves the selection.
        Me.Refresh()
        ' The bookmark name is localized text 114652 followed by the position, so position 3 ends
        ' in "3".
        WordAddin.AppGlobals.WordApp.Selection.GoTo(What:=Microsoft.Office.Interop.Word.WdGoToItem.wdGoToBookmark, Name:=LanguageHelper.getInfo(114652) & _currentPosition)

    End Sub

    Private Sub OnNextClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles NextButton.Click
        If _matchCount <= 0 Then
            DevComponents.DotNetBar.MessageBoxEx.Show(Me, "当前没有检索值", LanguageHelper.getInfo(12134), MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return
        End If
        ' With 5 matches, position 5 wraps to 1.
        If _currentPosition = _matchCount Then
            '最后一个，跳到第一个
            _currentPosition = 1
        Else
            _currentPosition += 1
        End If
        '更新当前位置
        CurrentIndexLabel.Text = LanguageHelper.getInfo(114634) & _currentPosition
        Me.Refresh()
        WordAddin.AppGlobals.WordApp.Selection.GoTo(What:=Microsoft.Office.Interop.Word.WdGoToItem.wdGoToBookmark, Name:=LanguageHelper.getInfo(114652) & _currentPosition)

    End Sub

    Private Sub ShowResultText()
        LabelItem1.Text = LanguageHelper.getInfo(114714)
    End Sub


End Class
