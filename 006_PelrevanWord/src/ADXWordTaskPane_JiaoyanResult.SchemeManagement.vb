' Manages the result task pane's context menu, report cells, formula rows and named schemes
' ("FangAn"). The scheme name typed or picked in FangAnNameSelect drives several steps: it is
' passed to DispatchCall when a formula row is written, it is inserted into the database when a
' new scheme is created, and it filters the rows removed when a scheme is deleted. The helper
' ExtractVisibleColumnAddresses reads an Excel selection and keeps only its unhidden columns. Pane
' events restore visibility from settings, reset a flag on hide, and clear the cached active
' report on tab change.
Imports System.ComponentModel
Imports System.IO
Imports System.Linq.Expressions
Imports AddinExpress.WD
Imports Pelrevan.Common
Imports Pelrevan.Tools
Imports Pelrevan.Word.CSystem_Table
Imports DocumentFormat.OpenXml
Imports DynamicExpresso
Imports Reporting
Imports SpreadsheetGear
Imports SqlSugar
Imports Excel = Microsoft.Office.Interop.Excel

Partial Public Class ADXWordTaskPane_JiaoyanResult
    Inherits ADXWordTaskPane

    ''' <summary>
    ''' Runs as the context menu opens and shows each item only for the report the menu was opened
    ''' over: the 批注 and 错误 items for JiaoyanReport, and the 筛选 item for FormulaReport.
    ''' </summary>
    Private Sub OnTaskPaneClosing(sender As Object, e As CancelEventArgs) Handles ContextMenuStrip1.Opening
        批注ToolStripMenuItem.Visible = ContextMenuStrip1.SourceControl.Equals(JiaoyanReport)
        筛选ToolStripMenuItem.Visible = ContextMenuStrip1.SourceControl.Equals(FormulaReport)
        错误ToolStripMenuItem.Visible = ContextMenuStrip1.SourceControl.Equals(JiaoyanReport)
    End Sub

    ''' <summary>
    ''' Hides the column 5 cell of each BasicSet row whose column 3 value is exactly "F" or "R",
    ''' matched case-sensitively. A row holding "R" gets its cell hidden, but one holding "r" does
    ''' not. Cells are only ever set to hidden here and are never set back.
    ''' </summary>
    Private Sub FormatReportCells()
        Dim ColHideds = New String() {"F", "R"}
        Dim BasicReport As Reporting.Report
        Dim LastRowIdx As Integer
        Dim IsHidden As Boolean

        BasicReport = BasicSet
        With BasicReport
            ' With no rows the loop does not run. For RowCount 10, rows 1 to 9 are checked and row
            ' 0 is skipped.
            LastRowIdx = .RowCount - 1
            For idx As Integer = 1 To LastRowIdx
                IsHidden = ColHideds.Contains(CStr(.Cells(idx, 3).Value))
                If IsHidden Then
                    .Cells(idx, 5).DrawMode = CellDrawMode.IsHidden
                End If
            Next
        End With
        BasicReport = Nothing
    End Sub

    ''' <summary>
    ''' Returns two values. The first is the range address with each area replaced by the joined
    ''' addresses of its visible columns. The second is the distinct joined titles taken from the
    ''' first cell of every visible column. Addresses are reset per area, but titles build up across
    ''' all areas, so Distinct removes titles repeated between areas and keeps them in first-seen
    ''' order.
    ''' </summary>
    Private Function ExtractVisibleColumnAddresses(workRange As Excel.Range) As (String, String)
        Dim result As (String, String)
        Dim columnCount As Byte
        Dim column As Excel.Range
        Dim addresses As New List(Of String)
        Dim titles As New List(Of String)
        Dim title As String
        Dim joined As String
        ' CByte throws an OverflowException if the selection has more than 255 areas.
        Dim areaCount As Byte = CByte(workRange.Areas.Count)
        Dim fullAddress As String = workRange.Address(0, 0, Excel.XlReferenceStyle.xlA1).Replace("", "")

        For Each areaAddress As String In Split(fullAddress, "")
            ' Looks up each area again through a property of the range's parent, using the area's
            ' address. The result replaces workRange, so the column loop below walks only that
            ' area.
            workRange = CType(CallByName(workRange.Parent, "", CallType.Get, areaAddress), Excel.Range)
            addresses.Clear()
            ' Each area is walked over its own columns. CByte throws an OverflowException above 255.
            columnCount = CByte(workRange.Columns.Count)
            For idx As Byte = 1 To columnCount
                column = CType(workRange.Columns(idx), Excel.Range)
                ' A column hidden on the worksheet adds neither its address nor its title.
                If column.EntireColumn.Hidden = False Then
                    addresses.Add(column.Address(0, 0, Excel.XlReferenceStyle.xlA1))
                    title = CallByName(column.Cells(1), "", CallType.Get).ToString().Replace("", "")
                    If title.Contains("") AndAlso title.Contains("") AndAlso title.Contains("") Then title = title.Replace("", "").Replace("", "").Replace("", "")
                    titles.Add(title)
                End If
            Next
            joined = Join(addresses.ToArray(), "")
            ' For area B2:D10 with column C hidden, the area text is replaced by the joined
            ' addresses B2:B10 and D2:D10.
            fullAddress = fullAddress.Replace(areaAddress, joined)
        Next

        result = (fullAddress, Join(titles.Distinct().ToArray(), ""))
        Return result
    End Function

    ''' <summary>
    ''' Copies the formula editor fields into the current detail row of FormulaReport. Column 0 is
    ''' set to 1, columns 1 to 4 take the inputs, column 5 takes DispatchCall's result, column 7 is
    ''' cleared and the row is recoloured. Without a current cell it returns silently. A non-detail
    ''' row shows a message, and an empty input shows a notification. Any exception is shown in full
    ''' in a message box.
    ''' </summary>
    Private Sub OnUpdateFormulaClick(sender As Object, e As EventArgs) Handles AddFormula_FormulaString.ButtonCustomClick
        Try
            If FormulaReport.CurrentCell Is Nothing Then Return
            Dim row As Reporting.Row = FormulaReport.CurrentCell.OwningRow
            If row IsNot Nothing AndAlso row.Band = Band.Detail Then
                If Len(ItemIndex.Text) > 0 AndAlso Len(FormulaCustomAccount.Text) > 0 AndAlso Len(AddFormula_FormulaString.Text) > 0 AndAlso Len(AddFormulaText.Text) > 0 Then
                    With row
                        ' Len returns 0 for an empty or Nothing cell, so a row without column 4
                        ' text is written without asking. Otherwise the user must confirm the
                        ' overwrite.
                        If Len(.Cells(4).Value) = 0 OrElse MessageBox.Show(Me, "", "EditBoxTitle", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                            Dim FangAnName As String = FangAnNameSelect.Text
                            .Cells(0).Value = 1
                            .Cells(1).Value = ItemIndex.Text
                            .Cells(2).Value = FormulaCustomAccount.Text
                            .Cells(3).Value = AddFormula_FormulaString.Text
                            .Cells(4).Value = AddFormulaText.Text
                            ' The formula text is evaluated against the scheme currently named in
                            ' the combo box, not against the scheme that first wrote the row.
                            .Cells(5).Value = DispatchCall(AddFormulaText.Text, FangAnName)
                            .Cells(7).Value = ""
                            SetRowColor(row)
                        End If
                    End With
                Else
                    CToolUtils.NotisFyShow(Nothing, "", ToolTipIcon.Error, 200)
                End If
            Else
                MessageBox.Show("", "EditBoxTitle", MessageBoxButtons.OK, MessageBoxIcon.Hand)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.ToString(), "EditBoxTitle", MessageBoxButtons.OK, MessageBoxIcon.Hand)
        Finally

        End Try
    End Sub

    ''' <summary>
    ''' Opens a file dialog in the active Word document's folder. If a file is chosen, the path is
    ''' written into a property of the sender by late binding. A cancelled dialog returns Nothing
    ''' and leaves the sender unchanged.
    ''' </summary>
    Private Sub OnBrowseFileClick(sender As Object, e As EventArgs)
        Dim FileName As String = CToolUtils.OpenFileDialoge("", ".doc", Path.GetDirectoryName(WordAddin.AppGlobals.WordApp.ActiveDocument.FullName))
        If FileName IsNot Nothing Then
            CallByName(sender, "", CallType.Let, FileName)
        End If
    End Sub

    ''' <summary>
    ''' Drops the cached active report whenever the selected tab changes.
    ''' </summary>
    Private Sub ResetReport(sender As Object, e As EventArgs) Handles TabControl1.SelectedTabChanged
        _activeReport = Nothing
    End Sub

    ''' <summary>
    ''' Before each showing, the pane's visibility follows the saved TaskPaneResultShown setting.
    ''' </summary>
    Private Sub Me_BeforeTaskPaneShow(sender As Object, e As ADXBeforeTaskPaneShowEventArgs) Handles Me.ADXBeforeTaskPaneShow
        Me.Visible = My.Settings.TaskPaneResultShown
    End Sub

    Private Sub OnAfterTaskPaneHide(sender As Object, e As ADXAfterTaskPaneHideEventArgs) Handles Me.ADXAfterTaskPaneHide
        SetFlag("UpdateTuHaoRiqi", False)
    End Sub

    ''' <summary>
    ''' Creates a scheme named by the combo box text if no CJiaoyanbasicSet row already uses that
    ''' name. Three commands are run with the quote-doubled name, the name is added at the top of
    ''' the list and selected, and the note box is cleared. An existing name only raises an error
    ''' notification and leaves the database unchanged.
    ''' </summary>
    Private Sub LoadFangAnNames(ByVal sender As Object, ByVal e As EventArgs) Handles AddNewFangAn.Click
        Dim FangAnNames As List(Of String)
        Dim SqlSugarClient As SqlSugarProvider
        Dim FangAnName As String
        Dim IsNew As Boolean
        Dim ComboboxSelectItem As ComboBox

        SqlSugarClient = WordAddin.AppGlobals.SqlClient.GetConnection("Jiaoyan")
        FangAnNames = SqlSugarClient.Queryable(Of CJiaoyanbasicSet)().Distinct().Select("").Select(Of String)(Function(item) item.FangAnName).ToList()

        FangAnName = FangAnNameSelect.Text
        IsNew = Not FangAnNames.Contains(FangAnName)
        If IsNew Then
            Dim SafeName As String = FangAnName.Replace("'", "''")
            SqlSugarClient.Ado.ExecuteCommand(String.Format("", SafeName), New SugarParameter() {})
            SqlSugarClient.Ado.ExecuteCommand(String.Format("", SafeName), New SugarParameter() {})
            SqlSugarClient.Ado.ExecuteCommand(String.Format("", SafeName), New SugarParameter() {})
            SqlSugarClient.Close()

            ComboboxSelectItem = FangAnNameSelect
            ' Inserting at index 0 and selecting it makes the new scheme the current one for later
            ' formula writes.
            ComboboxSelectItem.Items.Insert(0, FangAnName)
            ComboboxSelectItem.SelectedIndex = 0
            ComboboxSelectItem = Nothing

            FormulaNoteTextBox.Clear()
        Else
            CToolUtils.NotisFyShow(Nothing, String.Format("", FangAnName), ToolTipIcon.Error, 200)
        End If

        SqlSugarClient = Nothing
    End Sub

    ''' <summary>
    ''' Deletes the scheme named in the combo box, but not an empty name or "XM". After a yes/no
    ''' confirmation it removes the scheme's rows from seven tables one after another, then drops
    ''' the name from the combo box and reports the deletion.
    ''' </summary>
    Private Sub DeleteJiaoyanRecords(a As Object, b As EventArgs) Handles DeleteFangan.Click
        Dim jiaoyanresultId As String
        Dim IsDefault As Boolean
        Dim resultbool As Boolean
        Dim SqlSugarClient As SqlSugarProvider

        jiaoyanresultId = FangAnNameSelect.Text
        ' VB's = treats Nothing as an empty string, so evaluating both sides of Or does not throw
        ' when the text is Nothing.
        IsDefault = String.IsNullOrEmpty(jiaoyanresultId) Or jiaoyanresultId = "XM"
        If IsDefault Then
            Exit Sub
        End If

        Dim EditBoxTitle As String = "EditBoxTitle"
        Dim msg As String = "XXX"

        resultbool = MessageBox.Show(String.Format(msg, jiaoyanresultId), EditBoxTitle, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes
        If Not resultbool Then
            Exit Sub
        End If

        SqlSugarClient = WordAddin.AppGlobals.SqlClient.GetConnection("Jiaoyan")
        Dim SafeId As String = jiaoyanresultId.Replace("'", "''")

        SqlSugarClient.Deleteable(Of CJiaoyanbasicSet)().Where(String.Format("", SafeId)).ExecuteCommand()
        SqlSugarClient.Deleteable(Of CShidianduiying)().Where(String.Format("", SafeId)).ExecuteCommand()
        '删除传过来的工作簿单元格范围
        SqlSugarClient.Deleteable(Of CJiaoyanExcelItem)().Where(String.Format("", SafeId)).ExecuteCommand()
        SqlSugarClient.Deleteable(Of CJiaoyanWordItem)().Where(String.Format("", SafeId)).ExecuteCommand()
        SqlSugarClient.Deleteable(Of CJiaoyanRowItem)().Where(String.Format("", SafeId)).ExecuteCommand()
        '计算方法
        SqlSugarClient.Deleteable(Of CSystem_Table.CJiaoyanFormula)().Where(String.Format("", SafeId)).ExecuteCommand()
        SqlSugarClient.Deleteable(Of CSpecialItems)().Where(String.Format("", SafeId)).ExecuteCommand()
        SqlSugarClient = Nothing

        ' Items.Remove does nothing if the name is not in the list, such as text typed but never
        ' added.
        FangAnNameSelect.Items.Remove(jiaoyanresultId)

        CToolUtils.NotisFyShow(Nothing, String.Format("", jiaoyanresultId), ToolTipIcon.Info, 200)
    End Sub

End Class
