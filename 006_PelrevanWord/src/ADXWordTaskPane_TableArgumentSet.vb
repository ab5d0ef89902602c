' Word task pane where a table's link to an Excel range and its column, sort and header options
' are shown and edited, with the settings read from the selected Word table's Title. On load, and
' on refresh, the list of open files is filled; double-clicking a file fills the directory, book
' and sheet boxes from that workbook. LoadTableTitleInfo parses the title into the form and builds
' the column relationship table, and it pulls column data from Excel only when the linked workbook
' is both present and open. BuildRowSummary turns the report rows back into a comma-separated
' relationship string.
Imports System.IO
Imports Pelrevan.Common
Imports Pelrevan.Tools

Partial Public Class ADXWordTaskPane_TableArgumentSet
    Inherits AddinExpress.WD.ADXWordTaskPane

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub OnPaneInitialized(sender As Object, e As EventArgs) Handles Me.Load
        ' The second cell of the first detail row is edited through a button editor instead of
        ' plain text.
        Me.Report1.DetailRows(0).Cells(1).EditType = GetType(Reporting.ButtonEditor)
        CToolUtils.ListHaveOpenFiles(Me.ListBoxAdv1, "TableStandard", CToolProperties.Read("GetFromExcel"))
        ' Only the first table of the selection is read, because Word collections are 1-based and
        ' Tables(1) is the first one.
        Dim hasTable As Boolean = WordAddin.AppGlobals.WordApp.Selection.Tables.Count > 0
        If hasTable Then
            LoadTableTitleInfo(WordAddin.AppGlobals.WordApp.Selection.Tables(1))
        End If
    End Sub

    Private Sub OnOpenWorkbook(sender As Object, e As EventArgs) Handles ListBoxAdv1.ItemDoubleClick
        Dim filePath As String = Me.ListBoxAdv1.SelectedItem.ToString()
        Me.AfterDir.Text = Path.GetDirectoryName(filePath)
        Me.AfterBook.Text = Path.GetFileName(filePath)
        ' GetObject with a file path binds through COM to the workbook for that path, so the
        ' active sheet name comes from the live workbook.
        Dim workbook As Microsoft.Office.Interop.Excel.Workbook = GetObject(filePath)
        Me.AfterSheet.Text = CStr(workbook.ActiveSheet.Name)
        Me.ToolTip4.SetToolTip(Me.ListBoxAdv1, filePath)
    End Sub

    Private Sub OnRefreshOpenFiles(sender As Object, e As EventArgs) Handles RefreshTableSet.Click
        CToolUtils.ListHaveOpenFiles(Me.ListBoxAdv1, "TableStandard", CToolProperties.Read("GetFromExcel"))
    End Sub

    Private Sub LoadTableTitleInfo(tgtTable As Microsoft.Office.Interop.Word.Table)
        Dim titleText As String
        Dim titleListText As String
        Dim fileArgPath As String = Nothing
        Dim fileSheetName As String = Nothing
        Dim argRngName As String = Nothing
        Try
            titleText = tgtTable.Title
            titleListText = Nothing
            Dim dt As DataTable
            ' The title is parsed only when it matches the title pattern; any other title,
            ' including an empty one, falls to the default branch.
            If Len(titleText) > 0 AndAlso CWordTableTitleInfo.TableTitleReg.IsMatch(titleText) Then '匹配到标题文本
                Dim title As New CWordTableTitleInfo With {.TitleInfo = titleText}
                With title
                    fileSheetName = .SheetName
                    argRngName = .AreaName
                    fileArgPath = .ExcelPath

                    _blankColIndexText = Path.GetDirectoryName(fileArgPath)
                    _afterJdsText = Path.GetFileName(fileArgPath)
                    _afterSheetText = fileSheetName
                    _afterBookText = argRngName

                    Me.AfterDir.Text = Path.GetDirectoryName(fileArgPath)
                    Me.AfterBook.Text = Path.GetFileName(fileArgPath)
                    Me.AfterSheet.Text = fileSheetName
                    Me.AfterJds.Text = argRngName
                    ' The warning label appears when the linked workbook path no longer exists on
                    ' disk.
                    Me.ExcelExistPathtip.Visible = Not File.Exists(fileArgPath)
                    Me.ReptTableTitle.Checked = .ReptTableTitle <> 0
                    Me.UpdateHeaderSet.Checked = .UpdateHeader <> 0
                    Me.SortColIndex.Value = .SortCol
                    Me.SortStyle2.Text = If(String.Equals(.SortStyle.ToLower(), "sortStyleKey"), "SortStyleOn", "SortStyleOff")
                    ' A sort column of 0 means no sorting, so the checkbox is ticked only for
                    ' positive indexes.
                    Me.SortColSet.Checked = (Me.SortColIndex.Value > 0)
                    Me.BlankColIndex.Text = .BlankCols
                    ' The blank-column box stays enabled only when the title already carries
                    ' blank-column text.
                    SetControlEnabled(Me.BlankColIndex, (Len(Me.BlankColIndex.Text) > 0))

                    titleListText = .LieRelationship
                    ' An empty relationship is set to Nothing so that the check below treats it as
                    ' unset.
                    If Len(titleListText) > 0 Then
                        Me.TipLabel2.Text = "TipRelationSet"
                        Me.ToZidingyiStyle.Checked = True
                    Else
                        titleListText = Nothing
                        Me.TipLabel2.Text = "TipRelationNotSet"
                        Me.ToZidingyiStyle.Checked = False
                    End If
                End With
            Else
                ' Without a recognised title, every control goes back to its default, with title
                ' repetition on and every other option off.
                Me.AfterDir.Text = ""
                Me.AfterBook.Text = ""
                Me.AfterSheet.Text = ""
                Me.AfterJds.Text = ""
                Me.ExcelExistPathtip.Visible = False
                Me.SortColIndex.Value = 0
                Me.SortStyle2.Text = "SortStyleOff"
                Me.ReptTableTitle.Checked = True
                Me.UpdateHeaderSet.Checked = False
                Me.SortColSet.Checked = False
                Me.BlankColIndex.Text = ""
                Me.TipLabel2.Text = "TipNoTitle"
                Me.ToZidingyiStyle.Checked = False
            End If
            ' CByte caps the column count, so a table with more than 255 columns throws here and
            ' the error is shown by the Catch.
            dt = CWordTableTitleInfo.BackTableTitleLieRelationship(titleListText, CByte(tgtTable.Columns.Count))

            ' Excel is read only when a relationship exists, the file exists and it is open; for
            ' example, a set relationship whose workbook is closed still loads with Nothing as the
            ' Excel data.
            If Not (titleListText IsNot Nothing AndAlso File.Exists(fileArgPath)) OrElse Not Pelrevan.Common.CToolUtils.isOpened(fileArgPath) Then
                LoadTablesAsync(dt, Nothing)
            Else
                Dim excelDt As DataTable = ReadExcelTable(fileArgPath, fileSheetName, argRngName)
                If excelDt IsNot Nothing Then
                    LoadTablesAsync(dt, excelDt)
                Else
                    ' If reading Excel failed, the relationship table still loads without Excel
                    ' data.
                    LoadTablesAsync(dt, Nothing)
                End If
            End If

        Catch ex As Exception
            MessageBox.Show(Me, ex.ToString(), "Error", MessageBoxButtons.OK, MessageBoxIcon.Hand)
        End Try
    End Sub

    Private Function ReadExcelTable(ByVal filePath As String, sheetName As String, rangeName As String) As DataTable
        Try
            Dim dt As New DataTable
            ' The result is a single-column list with one row per column of the named range.
            dt.Columns.Add("ColumnNames")

            Dim workbook As Microsoft.Office.Interop.Excel.Workbook = GetObject(filePath)
            Dim tgtSheet As Object = workbook.Worksheets(sheetName)
            Dim tgtRng As Microsoft.Office.Interop.Excel.Range = tgtSheet.Range(rangeName)
            Dim colCount As Byte = CByte(tgtRng.Columns.Count)
            For i As Byte = 1 To colCount
                ' Each row is labelled with the prefix and a 1-based index, so a 3-column range
                ' gives 第1, 第2, 第3.
                dt.Rows.Add("第" & i)
            Next
            Return dt

        Catch ex As Exception
            MessageBox.Show(Me, ex.ToString(), "Error", MessageBoxButtons.OK, MessageBoxIcon.Hand)
            ' Callers treat Nothing as no Excel data and fall back to loading without it.
            Return Nothing
        End Try
    End Function

    Private Function BuildRowSummary() As String
        Dim list As New List(Of String)
        Dim info As Reporting.Report = Me.Report1
        Dim isSingleRow As Boolean = (info.RowCount = 1)
        If isSingleRow Then
            ' A report holding only one row yields an empty summary.
            Return ""
        End If

        ' The sort reorders the report itself, by the first column, before rows are read.
        info.Sort(0, SortOrder.Ascending)
        Dim lastRowIndex As Byte = CByte(info.RowCount - 1)
        ' Row 0 after the sort is left out; reading starts at index 1.
        For i As Byte = 1 To lastRowIndex
            ' The prefix is stripped from the label, so a row 第3 with value 5 becomes "3: 5".
            list.Add(String.Format("{0}: {1}", info.Rows(i).Cells(0).Value.ToString().Replace("第", ""), info.Rows(i).Cells(1).Value))
        Next
        info = Nothing

        Return String.Join(",", list.ToArray())
    End Function
End Class
