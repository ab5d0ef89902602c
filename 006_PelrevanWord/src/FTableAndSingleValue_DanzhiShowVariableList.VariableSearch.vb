' Searches the active Word document for DocVariable fields tied to the selected report row, and
' passes a row's location details on to an Excel lookup. Both routines act only when the report's
' current cell sits in a row whose band is 4, and otherwise show the same error message.
' SearchVariableFields resets the shared position and count fields, bookmarks each hit in document
' order, then sets the Next button and label from the count.
Imports System.Text.RegularExpressions
Imports Microsoft.Office.Interop.Word

Partial Class FTableAndSingleValue_DanzhiShowVariableList
    Inherits DevComponents.DotNetBar.Office2007Form

    Private Sub SearchVariableFields()
        Dim field As Field
        Dim code As String
        Try
            _currentPosition = 1
            _matchCount = 0
            ' Removes the resource-named bookmark before the loop, so marks left by an earlier
            ' search are cleared before new ones are added.
            DeleteWordBookmark(ResourceLookup.ResourceStrings.BoxInt(114730))
            Dim report As Reporting.Report = Me.Report1
            If report.CurrentCell IsNot Nothing AndAlso report.Rows(report.CurrentCell.RowIndex).Band = CType(4, Reporting.Band) Then
                Dim rowIndex As Integer = report.CurrentCell.RowIndex
                Dim variableName As String = CStr(report(rowIndex, 0).Value)
                Dim variableValue As String = CStr(report(rowIndex, 10).Value)
                Dim doc As Document = WordAddin.AppGlobals.WordApp.ActiveDocument
                doc.ActiveWindow.View.ShowBookmarks = False
                For Each field In doc.Fields
                    code = field.Code.Text
                    ' A field counts only if it is a DocVariable field and the first regex match
                    ' in its code text equals column 10 of the selected row.
                    If field.Type = WdFieldType.wdFieldDocVariable AndAlso _searchPattern.IsMatch(code) AndAlso _searchPattern.Match(code).Value = variableValue Then
                        _matchCount += 1
                        ' Each bookmark spans the field code and is named from a template filled
                        ' with the running count, so the first hit is numbered 1, the second 2.
                        doc.Bookmarks.Add(String.Format(CStr(ResourceLookup.ResourceStrings.BoxInt(114764)), _matchCount), doc.Range(field.Code.Start, field.Code.End))
                    End If
                Next
                doc = Nothing
                ' Jumps only when something was found, because with zero matches no bookmarks were
                ' added.
                If _matchCount > 0 Then
                    WordAddin.AppGlobals.WordApp.Selection.GoTo(WdGoToItem.wdGoToBookmark, , , ResourceLookup.ResourceStrings.BoxInt(114806))
                End If
                ' With exactly one match there is nowhere further to step, so Next is disabled.
                If _matchCount = 1 Then
                    NextButton.Enabled = False
                Else
                    NextButton.Enabled = True
                End If
                LabelItem1.Text = String.Format(CStr(ResourceLookup.ResourceStrings.BoxInt(114844)), _matchCount)
                Me.Refresh()
            Else
                MessageBox.Show(Me, CStr(ResourceLookup.ResourceStrings.BoxInt(114866)), CStr(ResourceLookup.ResourceStrings.BoxInt(12134)), MessageBoxButtons.OK, MessageBoxIcon.Hand)
            End If
            report = Nothing
        Catch ex As Exception
            MessageBox.Show(ex.Message, CStr(ResourceLookup.ResourceStrings.BoxInt(12134)), MessageBoxButtons.OK, MessageBoxIcon.Hand)
        End Try
    End Sub

    Private Sub FindInExcel()
        Dim report As Reporting.Report = Me.Report1
        If report.CurrentCell IsNot Nothing AndAlso report.Rows(report.CurrentCell.RowIndex).Band = CType(4, Reporting.Band) Then
            Dim position As String = CStr(report(report.CurrentCell.RowIndex, 2).Value)
            ' An empty column 2 skips the Excel lookup without showing any message.
            If Len(position) > 0 Then
                Dim tableName As String = CStr(report(report.CurrentCell.RowIndex, 0).Value)
                Dim variableName As String = CStr(report(report.CurrentCell.RowIndex, 1).Value)
                CToolUtils.FindTableInExcelPostion(tableName, variableName, position)
            End If
        Else
            MessageBox.Show(Me, CStr(ResourceLookup.ResourceStrings.BoxInt(114866)), CStr(ResourceLookup.ResourceStrings.BoxInt(12134)), MessageBoxButtons.OK, MessageBoxIcon.Hand)
        End If
        report = Nothing
    End Sub
End Class
