Imports System.Text.RegularExpressions
Imports AddinExpress.MSO
Imports MSWord = Microsoft.Office.Interop.Word

' The members of the add-in module that no file of the first commit holds, written from their callers.
Partial Public Class Addin

    ''' <summary>The Word objects a worker of the module reads.</summary>
    Friend NotInheritable Class AddinContext
        Public WordData As WordContext
        ''' <summary>Full name of the active document, which the XML route opens.</summary>
        Public WordApplication As String
    End Class

#Region "Start-up"
    ''' <summary>
    ''' A new version of the add-in starts with empty user settings: on the first start of an
    ''' installation (no version counted in the registry yet) the values of the previous version come over.
    ''' </summary>
    Private Sub UpdateConfig()
        If CInt(Val(Pelrevan.Update.MWriteOrReadReg.ReadRegistry("Ver"))) = 0 Then
            My.Settings.Upgrade()
            My.Settings.Save()
        End If
    End Sub

    ''' <summary>
    ''' After a valid licence check: counts the start in the registry and looks for a new version on
    ''' every hundredth start (StartupContext.CheckVersion).
    ''' </summary>
    Private Sub aQqSUvoo65()
        Dim ctx As New StartupContext()
        ctx.CheckCount = CInt(Val(Pelrevan.Update.MWriteOrReadReg.ReadRegistry("CheckCount")))
        Pelrevan.Update.MWriteOrReadReg.WriteRegistry("CheckCount", CStr(ctx.CheckCount + 1))
        ctx.CheckVersion()
    End Sub

    ''' <summary>Enables or disables the ribbon's split buttons, drop-downs and check boxes.</summary>
    Private Sub l9VSw6GfXt(ByVal isEnabled As Boolean)
        For Each tab As ADXRibbonTab In New ADXRibbonTab() {PelrevanWordNotesTab, AuditTools}
            If tab Is Nothing Then Continue For
            For Each group As ADXRibbonCustomControl In tab.Controls
                RefreshRibbonControls(group.Controls, isEnabled)
            Next
        Next
    End Sub

    ''' <summary>Sets the enabled state of the ribbon's controls by their type (ApplyEnabledState).</summary>
    Private Sub SetEnabledState(ByVal isEnabled As Boolean)
        For Each tab As ADXRibbonTab In New ADXRibbonTab() {PelrevanWordNotesTab, AuditTools}
            If tab Is Nothing Then Continue For
            For Each group As ADXRibbonCustomControl In tab.Controls
                ApplyEnabledState(group.Controls, isEnabled)
            Next
        Next
    End Sub

    ''' <summary>
    ''' Database upgrade after a start with the stored version oldVer: version 0 (a first start) takes
    ''' the settings defaults of the update database into the local settings.
    ''' </summary>
    Private Sub DataBaseUpdate_1(ByVal oldVer As Integer)
        If oldVer < 1 Then
            ReplaceSettings()
        End If
    End Sub
#End Region

#Region "Jobs"
    ''' <summary>
    ''' Adds (True) or removes (False) the thousands separators of the numbers in the selected cells,
    ''' or in the selection outside a table; e.g. "1234567.5" and "1,234,567.5".
    ''' </summary>
    Private Sub SetApplicationFlag(ByVal addSeparators As Boolean)
        Dim app As MSWord.Application = CType(WordApp, MSWord.Application)
        Dim convert As Func(Of String, String) =
            Function(text As String)
                If addSeparators Then
                    Return Regex.Replace(text, "(?<![\d,.])\d{4,}", Function(m) Regex.Replace(m.Value, "(?<=\d)(?=(\d{3})+$)", ","))
                End If
                Return Regex.Replace(text, "(?<=\d),(?=\d{3})", "")
            End Function
        SetAppUpdateAndDisplayAlerts(False, app)
        app.UndoRecord.StartCustomRecord("")
        Try
            If CBool(app.Selection.Information(MSWord.WdInformation.wdWithInTable)) Then
                For Each cel As MSWord.Cell In app.Selection.Cells
                    ' End - 1 leaves out the end-of-cell marker.
                    Dim rng As MSWord.Range = app.ActiveDocument.Range(cel.Range.Start, cel.Range.End - 1)
                    Dim newText As String = convert(rng.Text)
                    If newText <> rng.Text Then rng.Text = newText
                Next
            ElseIf app.Selection.Type = MSWord.WdSelectionType.wdSelectionNormal Then
                Dim rng As MSWord.Range = app.Selection.Range
                Dim newText As String = convert(rng.Text)
                If newText <> rng.Text Then rng.Text = newText
            End If
        Finally
            app.UndoRecord.EndCustomRecord()
            SetAppUpdateAndDisplayAlerts(True, app)
        End Try
    End Sub

    ''' <summary>
    ''' Splits the merged cells of the range over the rows and columns they span; with basicRow only
    ''' the rows are split back, and each keeps the merged width.
    ''' </summary>
    Private Sub SplitSelectedWordCell(ByVal range As Object, ByVal basicRow As Boolean)
        Dim rng As MSWord.Range = DirectCast(range, MSWord.Range)
        Dim sel As MSWord.Selection = WordApp.Selection
        For Each cel As MSWord.Cell In rng.Cells
            cel.Select()
            Dim endRow As Integer = CInt(sel.Information(MSWord.WdInformation.wdEndOfRangeRowNumber))
            Dim endCol As Integer = CInt(sel.Information(MSWord.WdInformation.wdEndOfRangeColumnNumber))
            If endRow <> cel.RowIndex OrElse endCol <> cel.ColumnIndex Then
                sel.Cells.Split(endRow - cel.RowIndex + 1, If(basicRow, 1, endCol - cel.ColumnIndex + 1))
            End If
        Next
    End Sub

    ''' <summary>
    ''' Deletes the rows whose cells are all empty, last row first, and returns how many went. A row
    ''' that can only be reached through a vertically merged cell goes only when mergeCellIsBlank.
    ''' </summary>
    Private Function DeleteBlankRowsInTables(ByVal tables As Object, ByVal mergeCellIsBlank As Boolean) As Integer
        Dim count As Integer
        For Each table As MSWord.Table In DirectCast(tables, MSWord.Tables)
            Dim rows = From cel As MSWord.Cell In table.Range.Cells Group By cel.RowIndex Into Cells = Group Order By RowIndex Descending
            For Each row In rows
                Dim blank As Boolean = row.Cells.All(Function(c) c.Range.Text.Replace(vbCr & Chr(7), "").Trim().Length = 0)
                If Not blank Then Continue For
                Try
                    table.Rows(row.RowIndex).Delete()
                    count += 1
                Catch ex As Exception
                    If mergeCellIsBlank Then
                        ' 2 is wdDeleteCellsEntireRow.
                        row.Cells.First().Delete(2)
                        count += 1
                    End If
                End Try
            Next
        Next
        Return count
    End Function

    ''' <summary>With the cell-format option on, the selected tables take the cell alignment of the table-format settings.</summary>
    Private Sub SetSharedOptionFlag(ByVal setCellFormat As Boolean)
        If Not setCellFormat Then Return
        Dim tables As MSWord.Tables = CBackOpenWordObjects.BackTables(WordApp.ActiveDocument, WordApp.Selection).Item2
        If tables Is Nothing Then Return
        Dim formatProperty As New CTableFormatProperty()
        CToolUtils.SetCTableFormatSetProperty(formatProperty)
        Dim tableFormat As New CSetTableFormat()
        tableFormat.MyCTableFormatProperty = formatProperty
        For Each table As MSWord.Table In tables
            tableFormat.WordTable = table
            tableFormat.SetTableCellAli_MainCOM()
        Next
    End Sub

    ''' <summary>Keeps the document navigation tree on the document that became active (arg1, by its caption).</summary>
    Private Sub AdxCEMenTest_Click(ByVal sender As Object, ByVal arg1 As Object, ByVal arg2 As Object)
        Dim node As TreeNode = CType(FindActiveDocNode(CStr(arg1.Text)), TreeNode)
        If node IsNot Nothing Then
            SetTreeViewSelectedNode(GetFileNavTree(WordAddin.AppGlobals.CurrentDocument), node)
        End If
    End Sub
#End Region

End Class
