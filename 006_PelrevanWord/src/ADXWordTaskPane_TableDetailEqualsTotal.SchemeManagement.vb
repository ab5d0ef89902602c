' A Word task pane that keeps named schemes, each a list of Word tables per project, in a SqlSugar
' database and edits them in the Report2 grid. On load, the scheme and project combo boxes are
' filled with the distinct names already stored. Adding a row writes the title of the table under
' the Word cursor into Report2. Changing or saving the scheme goes through ValidateCellValues,
' which saves the grid and then rebinds it to the chosen scheme and project. Double-clicking a
' Report3 row selects a document table by its index, and deleting a scheme purges its rows from
' three tables.
Imports AddinExpress.MSO
Imports AddinExpress.WD
Imports Pelrevan.Common
Imports Pelrevan.Tools
Imports Pelrevan.Word.CSystem_Table
Imports Microsoft.Office.Interop.Word
Imports Reporting
Imports SqlSugar

Partial Public Class ADXWordTaskPane_TableDetailEqualsTotal
    Inherits AddinExpress.WD.ADXWordTaskPane

    ''' <summary>
    ''' When True, the next ValidateCellValues call skips saving Report2 before rebinding;
    ''' ValidateCellValues always resets it to False afterwards.
    ''' </summary>
    Private SelectionIsTotal As Boolean

    Private Sub RefreshSpecialItemList(sender As Object, e As EventArgs) Handles Me.Load
        ' LoadProjectNames fills ProjectSelect only at the end of this handler, so this selection
        ' can only pick items that were already present.
        If Me.ProjectSelect.Items.Count > 0 Then Me.ProjectSelect.SelectedIndex = 0
        ' Collects each non-empty scheme name once from CTableCellsInfo_Specialitem.
        Dim list As List(Of String) = WordAddin.AppGlobals.SqlClient.GetConnection("").Queryable(Of CTableCellsInfo_Specialitem)().Select("").Where(Function(x As CTableCellsInfo_Specialitem) Not SqlFunc.IsNullOrEmpty(x.FangAnName)).Distinct().ToList(Function(x As CTableCellsInfo_Specialitem) x.FangAnName)
        If list.Count > 0 Then
            Me.FangAnName.Items.AddRange(list.ToArray())
            Me.FangAnName.SelectedIndex = 0
        End If
        LoadProjectNames()
    End Sub

    Private Sub HideTaskPane(sender As Object, e As EventArgs) Handles Me.AfterTaskPaneHide
        ' Persists grid edits whenever the pane is hidden.
        Me.Report2.SaveToSqlite()
    End Sub

    Private Sub FillReportCells(sender As Object, e As EventArgs) Handles AddRow.Click
        Dim fangAnName As String = Me.FangAnName.Text
        If String.IsNullOrEmpty(fangAnName) Then
            CToolUtils.NotisFyShow(Nothing, "", ToolTipIcon.Error, 200)
            Return
        End If
        Dim wordSelection As Selection = WordAddin.AppGlobals.WordApp.Selection
        ' Rows are added only while the cursor is inside a Word table; otherwise an error notice
        ' is shown.
        If CBool(wordSelection.Information(WdInformation.wdWithInTable)) Then
            ' A scheme name typed into the combo but not yet listed is added, and the grid is
            ' saved and rebound to it before the new row is written.
            If Not Me.FangAnName.Items.Contains(fangAnName) Then
                Me.FangAnName.Items.Add(fangAnName)
                ValidateCellValues(fangAnName, Me.ProjectSelect.Text)
            End If
            Dim tableTitle As String = wordSelection.Tables(1).Title
            Dim report As Report = Me.Report2
            Dim rowIndex As Integer
            ' Reuses the current row when its table-title column (4) is empty or Nothing, since
            ' Len(Nothing) is 0; otherwise a new detail row is appended.
            If report.CurrentCell IsNot Nothing AndAlso Len(report.Cells(report.CurrentCell.RowIndex, 4).Value) = 0 Then
                rowIndex = report.CurrentCell.RowIndex
            Else
                rowIndex = report.AddRow(Band.Detail)
            End If
            ' Columns are 0 formatted from the row index, 1 project, 2 scheme, 3 the constant 1,
            ' and 4 the table title.
            report.Cells(rowIndex, 0).Value = String.Format("", rowIndex)
            report.Cells(rowIndex, 1).Value = Me.ProjectSelect.Text
            report.Cells(rowIndex, 2).Value = Me.FangAnName.Text
            report.Cells(rowIndex, 3).Value = 1
            report.Cells(rowIndex, 4).Value = tableTitle
            report.EndEdit()
            report = Nothing
        Else
            CToolUtils.NotisFyShow(Nothing, "", ToolTipIcon.Error, 200)
        End If
        wordSelection = Nothing
    End Sub

    Private Sub ReloadPane(sender As Object, e As EventArgs) Handles DelRow.Click
        Me.Report2.DeleteRows()
    End Sub

    Private Sub OnReportCellChanged(sender As Object, e As Reporting.CellEventArgs) Handles Report3.CellDoubleClick
        Try
            Dim report As Report = Me.Report3
            Dim rowIndex As Integer = e.Cell.RowIndex
            ' The band check uses CurrentCell, but the table index is read from the double-clicked
            ' row; column 0 must hold a 1-based Word table index.
            If report.CurrentCell IsNot Nothing AndAlso report.CurrentCell.OwningRow.Band = Band.Detail AndAlso Not String.IsNullOrEmpty(CStr(report.Cells(rowIndex, 0).Value)) Then
                ' A non-numeric index or one beyond the document's table count throws, and the
                ' Catch below reports it in a message box.
                WordAddin.AppGlobals.WordApp.ActiveDocument.Tables(CInt(report.Cells(rowIndex, 0).Value)).Range.Select()
            Else
                CToolUtils.NotisFyShow(Nothing, "", ToolTipIcon.Error, 200)
            End If
            report = Nothing
        Catch ex As Exception
            MessageBox.Show(ex.ToString(), "", MessageBoxButtons.OK, MessageBoxIcon.Hand)
        End Try
    End Sub

    Private Sub DeleteSelectedDetails(sender As Object, e As EventArgs) Handles DelFangAn.Click
        Dim itemName As String = Me.FangAnName.Text
        ' Deletion requires a non-empty name and a Yes answer to the confirmation.
        If Len(itemName) > 0 AndAlso MessageBox.Show(Me, String.Format("", itemName), "", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
            Dim db As SqlSugarProvider = WordAddin.AppGlobals.SqlClient.GetConnection("")
            ' Removes every record carrying this scheme name from all three tables, one command
            ' per table.
            db.Deleteable(Of CTableCellsInfo_Specialitem)().Where(Function(x As CTableCellsInfo_Specialitem) x.FangAnName.Equals(itemName)).ExecuteCommand()
            db.Deleteable(Of CTableCellsInfo)().Where(Function(x As CTableCellsInfo) x.FangAnName.Equals(itemName)).ExecuteCommand()
            db.Deleteable(Of CDetailAndTotalDif)().Where(Function(x As CDetailAndTotalDif) x.FangAnName.Equals(itemName)).ExecuteCommand()
            db.Close()
            db = Nothing
            ' The combo then falls back to its first remaining scheme, if any.
            Me.FangAnName.Items.Remove(itemName)
            If Me.FangAnName.Items.Count > 0 Then
                Me.FangAnName.SelectedIndex = 0
            End If
        End If
    End Sub

    Private Sub SaveAndClose(sender As Object, e As EventArgs) Handles SaveReport.Click
        ' Saves the current grid unless SelectionIsTotal is set, then rebinds it before
        ' ApplyComboText runs.
        ValidateCellValues(Me.FangAnName.Text, Me.ProjectSelect.Text)
        ApplyComboText(Nothing, Nothing)
    End Sub

    Private Sub ValidateCellValues(fangAnName As String, TableName As String)
        ' Saving before BindObj ensures edits to the previous scheme are written before the grid
        ' is rebound.
        If Not Me.SelectionIsTotal Then
            Me.Report2.SaveToSqlite()
        End If
        Me.SelectionIsTotal = False
        Me.Report2.BindObj(Me._cachedText, String.Format("", fangAnName, TableName), "")
    End Sub

    Private Sub LoadProjectNames()
        ' Project names come from CDetailAndTotalDif, each listed once, and are appended without
        ' clearing existing items.
        Dim list As List(Of String) = WordAddin.AppGlobals.SqlClient.GetConnection("").Queryable(Of CDetailAndTotalDif)().Select("").Distinct().ToList(Function(x As CDetailAndTotalDif) x.ProjectName)
        If list.Count > 0 Then
            Me.ProjectSelect.Items.AddRange(list.ToArray())
        End If
    End Sub

    Private Sub OnValidateRequested(sender As Object, e As EventArgs) Handles FangAnName.SelectedIndexChanged
        ValidateCellValues(Me.FangAnName.Text, Me.ProjectSelect.Text)
    End Sub

    Private Sub HandleNoOp(sender As Object, e As EventArgs) Handles StyleSelect.SelectedIndexChanged

    End Sub

    Private Sub UpdateCellText(sender As Object, e As EventArgs) Handles AddFangAn.Click
        Dim ADXComboBox_Title_Text As String = Me.FangAnName.Text
        If Not String.IsNullOrEmpty(ADXComboBox_Title_Text) Then
            ' A new name is added and InitializeControls is called; an existing name is only
            ' selected.
            If Not Me.FangAnName.Items.Contains(ADXComboBox_Title_Text) Then
                Me.FangAnName.Items.Add(ADXComboBox_Title_Text)
                InitializeControls()
            Else
                Me.FangAnName.SelectedIndex = Me.FangAnName.Items.IndexOf(ADXComboBox_Title_Text)
            End If
        End If
    End Sub
End Class
