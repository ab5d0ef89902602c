' Lists Word tables in the Report1 grid and ties each grid row to its table, so the user can jump
' to a table or mark it with a description. The refresh commands scan tables on a background task
' and keep those whose CWordTableDescr gives NoBorderAndShape plus NoTableFormat above zero. The
' kept tables are bound into the grid, and each Word table object is stored in the Tag of column
' 0. Rows are matched to tables by the ParaID of the first paragraph in cell (1,1), which is held
' in column 3. Clicking a row writes that table's Descr from columns 1 and 2.
Imports Microsoft.Office.Interop.Word
Imports System.Threading.Tasks
Imports Pelrevan.Common
Imports Reporting
Imports WordAddin

Imports System.IO

Public Class ADXWordTaskPane_NoSetTableFormat

    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Selects the row's Word table in the document through the object kept in column 0's Tag; rows
    ''' outside the data band and rows with no Tag are ignored.
    ''' </summary>
    Private Sub Report1_CellDoubleClick(sender As Object, e As CellEventArgs) Handles Report1.CellDoubleClick
        Dim Report As Report
        Report = Me.Report1
        If e.Cell.OwningRow.Band = Band.Data AndAlso Report.Item(e.Cell.RowIndex, 0).Tag IsNot Nothing Then
            Report.Item(e.Cell.RowIndex, 0).Tag.Select()
        End If
        Report = Nothing
    End Sub

    ''' <summary>
    ''' Stamps or clears the Descr of the clicked row's table based on the two flag columns, which
    ''' hold NoBorderAndShape and NoTableFormat.
    ''' </summary>
    Private Sub Report1_CellClick(sender As Object, e As CellEventArgs) Handles Report1.CellClick
        Dim Report As Report
        Report = Me.Report1
        Dim IsData As Boolean = e.Cell.OwningRow.Band = Band.Data
        If IsData Then
            Dim rowIndex As Integer
            rowIndex = e.Cell.RowIndex
            Dim table As Table
            table = CType(Report.Item(rowIndex, 0).Tag, Table)
            Dim HasTable As Boolean = table IsNot Nothing
            If HasTable Then
                Dim flag As Boolean
                ' True when either column holds 1. For example, values 1 and 0 give True and a
                ' Descr built from 1 and 0, while 0 and 0 clear the Descr.
                flag = CBool(Report.Item(rowIndex, 1).Value = 1 Or Report.Item(rowIndex, 2).Value = 1)
                If flag Then
                    table.Descr = String.Format("{0}第{1}页", Report.Item(rowIndex, 1).Value, Report.Item(rowIndex, 2).Value)
                Else
                    table.Descr = ""
                End If
            End If
        End If
        Report = Nothing
    End Sub

    ''' <summary>
    ''' Scans column 3 from the top and returns the first row whose value equals the given ParaID,
    ''' or Nothing when no row matches; the lookup cost grows with the number of grid rows.
    ''' </summary>
    Private Function GetReportUsedRow(Para As String) As Reporting.Row
        Dim Report As Report
        Report = Me.Report1
        Dim i As Integer
        Dim iCount As Integer = Report.RowCount - 1
        Dim Flag As Boolean
        For i = 0 To iCount
            Flag = Report.Item(i, 3).Value.Equals(Para)
            If Flag Then
                Return Report.Rows(i)
            End If
        Next
        Return Nothing

    End Function

    ''' <summary>
    ''' Handles the table under the cursor: if it has no grid row, the tables in the selection are
    ''' scanned and bound; if it is already listed, its row is focused and its values are recomputed
    ''' in place.
    ''' </summary>
    Private Async Sub RefreshSet_Click(sender As Object, e As EventArgs) Handles RefreshSet.Click

        Dim IsTable As Boolean = CBool(WordAddin.AppGlobals.WordApp.Selection.Information(WdInformation.wdWithInTable))
        If IsTable Then
            Dim CurrentTable As Table
            Dim s1 As String
            CurrentTable = WordAddin.AppGlobals.WordApp.Selection.Tables(1)
            s1 = CStr(CurrentTable.Cell(1, 1).Range.Paragraphs(1).ParaID)
            Dim Row As Reporting.Row
            Row = GetReportUsedRow(s1)
            If Row Is Nothing Then
                Dim DescrList = Await SearchTable(WordAddin.AppGlobals.WordApp.Selection.Tables)
                If DescrList.Count = 0 Then
                    CToolUtils.NotisFyShow(Nothing, "当前表没有异常", ToolTipIcon.Info, 200)
                Else
                    ' Tags are written from grid row 1 onward, one row per list item in list
                    ' order, so row 1 receives the first table found.
                    Dim intRowIndex As Integer = 1
                    Dim Report As Report
                    Report = Me.Report1
                    Report.DataBind(DescrList)
                    Dim l_Table As CWordTableDescr
                    For Each l_Table In DescrList
                        Report.Item(intRowIndex, 0).Tag = l_Table.Table
                        intRowIndex += 1
                    Next
                    Report = Nothing
                End If
            Else
                Me.Report1.SetCurrentCell(Row.Cells(0))
                ' The paragraph just before the table supplies the caption text, made of its list
                ' numbering plus its text with paragraph marks removed; s2 stays empty when there
                ' is no previous paragraph.
                Dim PrevRange As Range = CurrentTable.Range.Previous(WdUnits.wdParagraph, 1)
                Dim s2 As String = ""
                If PrevRange IsNot Nothing Then
                    s2 = PrevRange.ListFormat.ListString & PrevRange.Text.Replace(vbCr, "")
                End If
                Dim s3 As String
                s3 = String.Format("", s2)
                Dim TableDescr = New CWordTableDescr(CurrentTable, s3)
                With TableDescr
                    ' The column order is description, NoBorderAndShape, NoTableFormat, ParaID,
                    ' which is the layout that CellClick and GetReportUsedRow read back.
                    Row.SetValues(New Object() {s3, .NoBorderAndShape, .NoTableFormat, s1})
                End With
            End If
        Else
            CToolUtils.NotisFyShow(Nothing, "当前不在表格当中", ToolTipIcon.Error, 200)
        End If
    End Sub

    ''' <summary>
    ''' Adds a row by hand for the table under the cursor when it is not yet listed, or focuses its
    ''' existing row when it is.
    ''' </summary>
    Private Sub SetTableDescript_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SetTableDescript.Click
        Dim IsTable As Boolean = CBool(WordAddin.AppGlobals.WordApp.Selection.Information(WdInformation.wdWithInTable))
        If IsTable Then
            Dim Table0 As Table = WordAddin.AppGlobals.WordApp.Selection.Tables(1)
            Dim s1 As String = CStr(Table0.Cell(1, 1).Range.Paragraphs(1).ParaID)
            Dim RowTable As Reporting.Row = GetReportUsedRow(s1)
            Dim NotExistRow As Boolean = RowTable Is Nothing
            If NotExistRow Then
                RowTable = Me.Report1.Rows(Me.Report1.AddRow(Band.Data, 1))
                Dim PrevRange As Range = Table0.Range.Previous(WdUnits.wdParagraph, 1)
                Dim HasPrevRange As Boolean = PrevRange IsNot Nothing
                Dim CurrentTabDescr As String
                If HasPrevRange Then
                    CurrentTabDescr = PrevRange.ListFormat.ListString & PrevRange.Text.Replace(vbCr, "")
                Else
                    CurrentTabDescr = ""
                End If
                Table0.Descr = "无格式表格编辑"
                ' Both flag columns are set to 1, so a later click on this row takes the branch
                ' that writes a Descr.
                RowTable.SetValues(New Object() {String.Format("", CurrentTabDescr), 1, 1, s1})
                ' Keeping the table in the Tag lets the click and double-click handlers reach it
                ' later.
                RowTable.Cells(0).Tag = Table0
            Else
                Me.Report1.SetCurrentCell(RowTable.Cells(0))
            End If
        Else
            CToolUtils.NotisFyShow(Nothing, "当前不在表格当中", ToolTipIcon.Error, 200)
        End If
    End Sub

    ''' <summary>
    ''' Walks the given tables on a thread-pool task and shows progress in the pane title through
    ''' Me.Invoke. An exception stops the walk, is shown in a message box, and the tables collected
    ''' so far are still returned.
    ''' </summary>
    Private Async Function SearchTable(DocTables As Tables) As Task(Of List(Of CWordTableDescr))
        Dim DescrList As New List(Of CWordTableDescr)
        Await Task.Run(Sub()
                           Try
                               Dim TableCount As Integer = DocTables.Count
                               Dim TableIndex As Integer
                               Dim l_Table As Table
                               For Each l_Table In DocTables
                                   TableIndex += 1
                                   Me.Invoke(New Action(Sub() Me.Text = String.Format("", TableIndex, TableCount)))
                                   Dim ParaId As String = CStr(l_Table.Cell(1, 1).Range.Paragraphs(1).ParaID)
                                   Dim Descr As String
                                   ' A table that starts at document position 0 has no paragraph
                                   ' before it, so its running index is used instead of caption
                                   ' text.
                                   If l_Table.Range.Start <> 0 Then
                                       Dim PrevRange As Range = l_Table.Range.Previous(WdUnits.wdParagraph, 1)
                                       Descr = String.Format("", PrevRange.ListFormat.ListString & PrevRange.Text.Replace(vbCr, ""))
                                   Else
                                       Descr = String.Format("", TableIndex)
                                   End If
                                   Dim TableDescr As New CWordTableDescr(l_Table, Descr)
                                   ' Only tables for which at least one of the two checks is
                                   ' nonzero are kept, each carrying the ParaID used to match grid
                                   ' rows.
                                   If (TableDescr.NoBorderAndShape + TableDescr.NoTableFormat) > 0 Then
                                       TableDescr.FirstCellParid = ParaId
                                       DescrList.Add(TableDescr)
                                   End If
                               Next
                               Me.Invoke(New Action(Sub() Me.Text = "无格式表格编辑"))
                           Catch ex As Exception
                               MessageBox.Show(ex.ToString(), "", MessageBoxButtons.OK, MessageBoxIcon.Hand)
                           Finally
                           End Try
                       End Sub)
        Return DescrList
    End Function

    ''' <summary>
    ''' Rescans the tables that BackTables returns as Item2 and rebinds the grid; the title is
    ''' cleared during the scan and restored at the end.
    ''' </summary>
    Private Async Sub RefrehAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RefrehAll.Click
        Me.Text = ""
        Dim Tables As Tables = CBackOpenWordObjects.BackTables(WordAddin.AppGlobals.WordApp.ActiveDocument, WordAddin.AppGlobals.WordApp.Selection).Item2
        If Tables IsNot Nothing Then
            Dim DescrList = Await SearchTable(Tables)
            If DescrList.Count > 0 Then
                Dim intRowIndex As Integer = 1
                Dim Report As Report
                Report = Me.Report1
                Report.DataBind(DescrList)
                Dim l_Table As CWordTableDescr
                For Each l_Table In DescrList
                    Report.Item(intRowIndex, 0).Tag = l_Table.Table
                    intRowIndex += 1
                Next
                Report = Nothing
                CToolUtils.NotisFyShow(Nothing, $"搜索到{DescrList.Count}个表格", ToolTipIcon.Info, 200)
            Else
                ' When no table qualifies, the grid loads the layout file from TargetPath, which
                ' replaces whatever rows were shown before.
                Me.Report1.OpenGyrFile(Path.Combine(WordAddin.AppGlobals.TargetPath, "CN_3050_无格式表格编辑"))
                CToolUtils.NotisFyShow(Nothing, "未搜索到需要打印的表格", ToolTipIcon.Info, 200)
            End If
        End If
        Me.Text = "无格式表格编辑"

    End Sub

    Private Sub Me_ADXBeforeTaskPaneShow(ByVal sender As Object, ByVal e As AddinExpress.WD.ADXBeforeTaskPaneShowEventArgs) Handles Me.ADXBeforeTaskPaneShow
        ' Pane visibility follows the saved setting each time the pane is about to show.
        Me.Visible = My.Settings.TaskPane_NoSetTableFormatShown
    End Sub

    Private Sub Me_ADXAfterTaskPaneHide(ByVal sender As Object, ByVal e As AddinExpress.WD.ADXAfterTaskPaneHideEventArgs) Handles Me.ADXAfterTaskPaneHide
        ' Records the pane as hidden so the setting read in ADXBeforeTaskPaneShow keeps it hidden
        ' next time.
        ReportOptions.TaskPaneHelper.StoreTaskPaneVisibility("TaskPane_NoSetTableFormatShown", False)
    End Sub
End Class
