' The form ties its grid of sections to the active Word document through the add-in's shared
' WordApp. Clicking a header-band row reads the section number from column 1 and shows that
' section's primary header and footer text in Report2. Clicking column 6 also lays ComboBox1 over
' the cell and remembers it in _activeCell, which later combo selections write into. Double-clicks
' and the page buttons move Word's selection and refresh the tip, and closing saves the separator
' list and two panel layouts.
Imports Reporting
Imports MsWord = Microsoft.Office.Interop.Word

Partial Public Class FFormat_PageSet
    Inherits DevComponents.DotNetBar.Office2007Form

    ''' <summary>
    ''' Passes a and b straight to Selection.GoTo with a count of 1, then reads back the section
    ''' holding the selection's active end. That section goes into StartSection and the tip.
    ''' </summary>
    Private Sub RefreshPageInfo(ByVal a As Integer, ByVal b As Integer)
        Dim nSection As Integer
        WordAddin.AppGlobals.WordApp.Selection.GoTo(a, b, 1, Reflection.Missing.Value)
        nSection = CInt(WordAddin.AppGlobals.WordApp.Selection.Information(MsWord.WdInformation.wdActiveEndSectionNumber))
        Me.StartSection.Value = nSection
        ' The tip format gets the document's total section count first and the current section
        ' second.
        Me.Tip.Text = String.Format(CStr(GetResourceString(93024)), WordAddin.AppGlobals.WordApp.ActiveDocument.Sections.Count, nSection)
    End Sub

    Private Sub SaveSettingsOnClose(ByVal a As Object, ByVal b As EventArgs) Handles Me.FormClosing
        ' PageStartSet_SplitChars, which the form's load reads, is rewritten only when the typed
        ' separator is new; the layout below is saved on every close.
        If Not Me.SplitChar.Items.Contains(Me.SplitChar.Text) Then
            ' The item is added before the join, so the new separator is included in the saved
            ' list.
            Me.SplitChar.Items.Add(Me.SplitChar.Text)
            With My.Settings
                .PageStartSet_SplitChars = String.Join(CStr(GetResourceString(93052)), Me.SplitChar.Items.Cast(Of Object)().Select(Function(x) x.ToString()).Select(Function(x) x).ToArray())
                .Save()
            End With
        End If
        ' Both layouts are saved by resource-string keys; only the first panel passes a list, the
        ' second passes Nothing.
        Pelrevan.Tools.CToolUtils.SaveFrmSet(CStr(GetResourceString(93058)), Me.TableLayoutPanel1, New List(Of String) From {CStr(GetResourceString(91800)), CStr(GetResourceString(91834))})
        Pelrevan.Tools.CToolUtils.SaveFrmSet(CStr(GetResourceString(93086)), Me.TableLayoutPanel2, Nothing)
    End Sub

    Private Sub UpdateControlsEnabled(ByVal a As Object, ByVal b As EventArgs) Handles PageStyle.SelectedIndexChanged
        ' SplitChar is editable only for styles 1, 3 and 4; for example, index 2 disables it.
        If Me.PageStyle.SelectedIndex = 1 Or Me.PageStyle.SelectedIndex = 3 Or Me.PageStyle.SelectedIndex = 4 Then
            Me.SplitChar.Enabled = True
        Else
            Me.SplitChar.Enabled = False
        End If
    End Sub

    Private Sub HandleCellNavigation(ByVal a As Object, ByVal b As CellEventArgs) Handles Report1.CellDoubleClick
        Dim nRowIndex As Integer
        Dim nSectionIndex As Integer
        ' Only header-band rows navigate; rows in other bands are ignored.
        If b.Cell.OwningRow.Band = Band.fkTH Then
            nRowIndex = b.Cell.RowIndex
            ' Column 1 holds the section number; CInt throws if that cell's value cannot be
            ' converted.
            nSectionIndex = CInt(Me.Report1.Cells(nRowIndex, 1).Value)
            WordAddin.AppGlobals.WordApp.Selection.GoTo(MsWord.WdGoToItem.wdGoToSection, MsWord.WdGoToDirection.wdGoToAbsolute, nSectionIndex, Reflection.Missing.Value)
            ' Unlike RefreshPageInfo, the tip shows the requested index rather than reading the
            ' section back from Word.
            Me.Tip.Text = String.Format(CStr(GetResourceString(93024)), WordAddin.AppGlobals.WordApp.ActiveDocument.Sections.Count, nSectionIndex)
        End If
    End Sub

    Private Sub UpdateCellFromSelection(ByVal a As Object, ByVal b As EventArgs) Handles ComboBox1.SelectedIndexChanged
        ' Needs a prior header-row click in PositionComboBox to have set _activeCell.
        _activeCell.Value = Me.ComboBox1.Text
    End Sub

    Private Sub PositionComboBox(ByVal sender As Object, ByVal e As CellEventArgs) Handles Report1.CellClick
        Dim nRowIndex As Integer
        Dim nSectionIndex As Integer
        Dim tempSection As MsWord.Section
        Dim HeaderFooter As MsWord.HeaderFooter
        Dim tmpLeft As Integer
        Dim nColumnIndex As Integer

        With Me.ComboBox1
            If e.Cell.OwningRow.Band = Band.fkTH Then
                ' Stored for every header-row click, so a later combo selection writes to the last
                ' clicked header cell.
                _activeCell = e.Cell
                nRowIndex = e.Cell.RowIndex
                nSectionIndex = CInt(Me.Report1.Cells(nRowIndex, 1).Value)
                ' The cell value is used directly as Word's section index.
                tempSection = WordAddin.AppGlobals.WordApp.ActiveDocument.Sections(nSectionIndex)
                With Me.Report2
                    HeaderFooter = tempSection.Headers(MsWord.WdHeaderFooterIndex.wdHeaderFooterPrimary)
                    ' Row 0 holds the header and row 1 the footer; column 0 is the label and
                    ' column 1 the text.
                    .Cells(0, 0).Value = String.Format(CStr(GetResourceString(93110)), nSectionIndex)
                    .Cells(0, 1).Value = HeaderFooter.Range.Text
                    HeaderFooter = tempSection.Footers(MsWord.WdHeaderFooterIndex.wdHeaderFooterPrimary)
                    .Cells(1, 0).Value = String.Format(CStr(GetResourceString(93126)), nSectionIndex)
                    .Cells(1, 1).Value = HeaderFooter.Range.Text
                End With
                ' Other columns of a header row hide the combo, while clicks outside the header
                ' band leave it as it was.
                If e.Cell.ColumnIndex = 6 Then
                    ' Left edge, relative to the grid, is minus 3 plus the widths of columns 0 to 5. For
                    ' example, with six columns of 50, the left edge is 297.
                    tmpLeft = -3
                    For nColumnIndex = 0 To 5
                        tmpLeft += Me.Report1.Columns(nColumnIndex).Width
                    Next
                    ' Top is row index times row height minus 3, so rows must share one height;
                    ' for example, row 2 at height 20 gives 37.
                    .Location = New Point(tmpLeft, nRowIndex * _activeCell.OwningRow.Height - 3)
                    .Size = New Size(_activeCell.OwningColumn.Width, _activeCell.OwningRow.Height + 3)
                    .Text = CStr(e.Cell.Value)
                    ' Adding the combo to Report1 makes its location relative to the grid.
                    Me.Report1.Controls.Add(Me.ComboBox1)
                    .Visible = True
                    .BringToFront()
                Else
                    Me.ComboBox1.Visible = False
                End If
            End If
        End With
    End Sub

    Private Sub OnFirstPageClick(ByVal Mysender As Object, ByVal Mye As EventArgs)
        ' Each page button passes its own fixed second argument with 0 as the first.
        RefreshPageInfo(0, 1)
    End Sub

    Private Sub OnLastPageClick(ByVal Mysender As Object, ByVal Mye As EventArgs)
        RefreshPageInfo(0, 3)
    End Sub

    Private Sub OnCurrentPageClick(ByVal Mysender As Object, ByVal Mye As EventArgs)
        RefreshPageInfo(0, 2)
    End Sub

    Private Sub OnNoPageClick(ByVal Mysender As Object, ByVal Mye As EventArgs)
        RefreshPageInfo(0, -1)
    End Sub

    Private Function IsSameName(ByVal x As String) As Boolean
        ' The comparison is case-sensitive and exact against the FontSize text.
        Return x = Me.FontSize.Text
    End Function

    ''' <summary>
    ''' Returns Object, so callers convert the result with CStr.
    ''' </summary>
    Friend Shared Function GetResourceString(ByVal a As Integer) As Object
        Return ResourceLookup.ResourceStrings.BoxInt(a)
    End Function

End Class
