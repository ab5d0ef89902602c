' Applies saved text-to-style rules to a Word selection or the whole document, and lets the user
' edit those rules in a grid. ApplyParagraphFormat saves the grid and reloads the active rules. It
' then picks a target range and applies the styles, either by text alone or with automatic list
' numbering. A single custom undo record and disabled screen updating wrap the style changes.
' BuildNumberingRegexes turns rules into per-level patterns paired with style names. A combo box
' is overlaid on the grid's fourth column and writes its text back to the last clicked cell.
Imports System.Text.RegularExpressions
Imports DevComponents.DotNetBar

Partial Class FFormat_ParFormatApply
    Inherits DevComponents.DotNetBar.Office2007Form

    Private WithEvents TableLayoutPanel3 As TableLayoutPanel
    Private WithEvents Panel1 As Panel
    Private WithEvents ComboBox1 As ComboBox
    Private WithEvents ButtonX1 As ButtonX

    Private Sub ApplyParagraphFormat()
        Try
            ' The grid is saved first so the query below reads the user's latest edits rather than
            ' older stored rules.
            SaveReportToSqlite(Report2)
            Dim query As SqlSugar.ISugarQueryable(Of CSystem_Table.CParApply_FromTextToStyle) = WordAddin.AppGlobals.SqlClient.GetConnection("").Queryable(Of CSystem_Table.CParApply_FromTextToStyle)()
            Dim rules As List(Of CSystem_Table.CParApply_FromTextToStyle)
            ' Only rules whose SetCheck is above zero and whose TitleLevel is not empty are
            ' applied.
            rules = query.Where(Function(x) x.SetCheck > 0 AndAlso Not x.TitleLevel.Equals("")).ToList()
            If rules IsNot Nothing Then
                Dim watch As Stopwatch = Stopwatch.StartNew()
                With CType(WordAddin.AppGlobals.WordApp, Microsoft.Office.Interop.Word.Application)
                    ' All style changes are grouped under one custom undo record, which is closed
                    ' after styling, so a single Undo can revert the batch.
                    .UndoRecord.StartCustomRecord("")
                    Dim rng As Microsoft.Office.Interop.Word.Range
                    With .Selection
                        ' With only an insertion point, the whole document becomes the target if
                        ' the user confirms, and answering No leaves without styling anything.
                        ' Otherwise only the selected range is styled.
                        If .Type = Microsoft.Office.Interop.Word.WdSelectionType.wdSelectionIP Then
                            If MessageBox.Show(Me, "", "", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = DialogResult.Yes Then
                                rng = .Application.ActiveDocument.Content
                            Else
                                Exit Sub
                            End If
                        Else
                            rng = .Range
                        End If
                    End With
                    WordAddin.AppGlobals.WordApp.ScreenUpdating = False
                    ' The NumisAutoList checkbox chooses between styling by text alone and styling
                    ' with automatic list numbering.
                    If Not NumisAutoList.Checked Then
                        ApplyStylesByText(rules, rng)
                    Else
                        ApplyStylesWithAutoList(rules, rng)
                    End If
                    .UndoRecord.EndCustomRecord()
                End With
                CToolUtils.NotisFyShow(Nothing, String.Format("", watch.Elapsed), ToolTipIcon.Info, 200)
            Else
                CToolUtils.NotisFyShow(Nothing, "", ToolTipIcon.Warning, 200)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.ToString(), "", MessageBoxButtons.OK, MessageBoxIcon.Hand)
        Finally
            ' Runs after success, after an exception and after the early exit, so Word's screen
            ' updating is always turned back on.
            WordAddin.AppGlobals.WordApp.ScreenUpdating = True
        End Try
    End Sub

    Private Sub OnFormLoad(sender As Object, e As EventArgs) Handles Me.Load
        ApplyParagraphFormat(AutoLoadWordStyle.Checked)
    End Sub

    ''' <summary>
    ''' Each tab selection refreshes both tabs, not just the one shown.
    ''' </summary>
    Private Sub SwitchTabs(sender As Object, e As EventArgs) Handles TabControl1.Selected
        RefreshTab(0)
        RefreshTab(1)
    End Sub

    ''' <summary>
    ''' Keys are TitleLevel converted with CByte, so a level that is non-numeric or outside 0 to 255
    ''' throws, and Add throws when two rules share a level. A rule whose Style matches no case adds
    ''' no entry.
    ''' </summary>
    Private Function BuildNumberingRegexes(rules As List(Of CSystem_Table.CParApply_FromTextToStyle)) As Dictionary(Of Byte, (Regex, String))
        Dim result As New Dictionary(Of Byte, (Regex, String))
        Dim separatorEscape As New Regex("")
        For Each rule As CSystem_Table.CParApply_FromTextToStyle In rules
            With rule
                ' The replacement rewrites the rule objects themselves, so the caller's list also
                ' holds the changed FengeFu and BeforeNum values.
                If separatorEscape.IsMatch(.FengeFu) Then .FengeFu = separatorEscape.Replace(.FengeFu, "")
                If separatorEscape.IsMatch(.BeforeNum) Then .BeforeNum = separatorEscape.Replace(.BeforeNum, "")
                Select Case .Style
                    Case ""
                        result.Add(CByte(.TitleLevel), (New Regex(String.Format("", .BeforeNum, .FengeFu)), .StyleName))
                    Case ""
                        result.Add(CByte(.TitleLevel), (New Regex(String.Format("", .BeforeNum, .FengeFu)), .StyleName))
                    Case ""
                        result.Add(CByte(.TitleLevel), (New Regex(String.Format("", .BeforeNum, .FengeFu)), .StyleName))
                    Case ""
                        result.Add(CByte(.TitleLevel), (New Regex(String.Format("", .BeforeNum, .FengeFu)), .StyleName))
                    Case ""
                        result.Add(CByte(.TitleLevel), (New Regex(String.Format("", .BeforeNum, .FengeFu)), .StyleName))
                End Select
            End With
        Next
        Return result
    End Function

    Private Sub ApplyCellSettings(sender As Object, e As EventArgs) Handles ComboBox1.SelectedIndexChanged
        ' The combo's text goes into the cell saved by the last accepted click in
        ' PositionComboBox.
        _currentCell.Value = ComboBox1.Text
    End Sub

    Private Sub PositionComboBox(sender As Object, e As Reporting.CellEventArgs) Handles Report2.CellClick
        With ComboBox1
            ' Only clicks on column index 3 of detail rows show the editor, and any other click
            ' hides it.
            If e.Cell.ColumnIndex = 3 AndAlso e.Cell.OwningRow.Band = Reporting.Band.Detail Then
                _currentCell = e.Cell
                .Visible = True
                ' X is the grid's left edge plus the first three column widths, minus 6. For
                ' example, X = 10 with widths 100, 80 and 60 gives 244. Y is the row index times
                ' this row's height, which assumes rows of equal height.
                .Location = New Point(Report2.Location.X + Report2.Columns(0).Width + Report2.Columns(1).Width + Report2.Columns(2).Width - 6, Report2.Location.Y + _currentCell.RowIndex * _currentCell.OwningRow.Height - 6)
                .Size = New Size(_currentCell.OwningColumn.Width, _currentCell.OwningRow.Height)
                .Text = Convert.ToString(e.Cell.Value)
                ' Adding the combo to the grid's controls makes it overlay the cell, and
                ' BringToFront keeps it above the grid's own drawing.
                Report2.Controls.Add(ComboBox1)
                .BringToFront()
            Else
                ComboBox1.Visible = False
            End If
        End With
    End Sub
End Class
