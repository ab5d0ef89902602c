' A settings form for a table in the Word document. On load it lists the open files and reads the
' title of the first table in the current Word selection. When the title parses, its workbook
' path, sheet, area and options fill the "Before" controls. Double-clicking a listed file fills
' the "After" controls from that workbook's active sheet. The Refresh button refills the list.
' ReadExcelSheetToTable and CollectReportHeaders turn a sheet area and the Report1 grid into row
' lists and joined text.
Imports Excel = Microsoft.Office.Interop.Excel
Imports Pelrevan.Word.VBUtilities

Partial Public Class FTableAndSingleValue_TableModifySetting
    Inherits DevComponents.DotNetBar.Office2007Form

    Private Sub HandleTableAction(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The editor type for the second column of the first detail row is set before the table
        ' title is loaded.
        Report1.DetailRows(0).Cells(1).EditType = GetType(ComboBox)
        CToolUtils.ListHaveOpenFiles(ListBox1, "", ADXWordTaskPane_TableArgumentSet.CToolProperties.Read(""))
        LoadTableTitleInfo(WordAddin.AppGlobals.WordApp.Selection.Tables(1))
    End Sub

    Private Sub ExportWorkbookToSheet(sender As Object, e As EventArgs) Handles ListBox1.DoubleClick
        Dim nFileName As String
        Dim excelWorkbook As Excel.Workbook

        nFileName = ListBox1.SelectedItem.ToString()
        AfterDirBox.Text = IO.Path.GetDirectoryName(nFileName)
        AfterBookBox.Text = IO.Path.GetFileName(nFileName)
        ' GetObject with a path binds to the workbook through COM, so the active sheet name comes
        ' from the workbook's current state.
        excelWorkbook = GetObject(nFileName)
        AfterSheetBox.Text = excelWorkbook.ActiveSheet.Name
        ' The area is copied from the "Before" side only when the "After" area is empty, so a
        ' value the user typed is kept.
        If AfterJdsBox.Text.Length = 0 Then
            AfterJdsBox.Text = BeforeJdsBox.Text
        End If
        ToolTip1.SetToolTip(ListBox1, nFileName)
    End Sub

    Private Sub ShowOpenFilesWarning(sender As Object, e As EventArgs) Handles RefreshTableButton.Click
        CToolUtils.ListHaveOpenFiles(ListBox1, "", ADXWordTaskPane_TableArgumentSet.CToolProperties.Read(""))
    End Sub

    Private Sub LoadTableTitleInfo(ByVal tb As Microsoft.Office.Interop.Word.Table)
        Dim cContentTmp As String
        Dim sLieRelationship As String
        Dim sExcelPath, sSheetName, sAreaName As String
        Dim oTable As DataTable

        Try
            cContentTmp = tb.Title

            sLieRelationship = Nothing
            ' The title is parsed only when it is non-empty and matches TableTitleReg. Any other
            ' title resets every control to the defaults below.
            If cContentTmp.Length > 0 AndAlso Pelrevan.Common.CWordTableTitleInfo.TableTitleReg.IsMatch(cContentTmp) Then
                Dim tb1 As New Pelrevan.Common.CWordTableTitleInfo

                tb1.TitleInfo = cContentTmp
                With tb1
                    sSheetName = .SheetName
                    sAreaName = .AreaName
                    sExcelPath = .ExcelPath

                    BeforeDirBox.Text = IO.Path.GetDirectoryName(sExcelPath)
                    BeforeBookBox.Text = IO.Path.GetFileName(sExcelPath)
                    BeforeSheetBox.Text = sSheetName
                    BeforeJdsBox.Text = sAreaName
                    ' The warning label is shown only when the recorded workbook path does not
                    ' exist on disk.
                    ExcelExistPathLabel.Visible = Not IO.File.Exists(sExcelPath)
                    ReptTableTitleCheck.Checked = .ReptTableTitle <> 0
                    UpdateHeaderCheck.Checked = .UpdateHeader <> 0
                    SortColIndex.Value = .SortCol
                    SortStyle.Text = If(.SortStyle.ToLower().Equals(""), "合并多页", "不合并多页")
                    ' A sort column of 0 means no sorting. For example, SortCol 3 ticks the box
                    ' and SortCol 0 clears it.
                    SortColCheck.Checked = (SortColIndex.Value > 0)
                    BlankColIndexBox.Text = .BlankCols
                    ' The blank-column box stays editable only when the title supplied blank
                    ' columns.
                    SetTextBoxEnabled(BlankColIndexBox, (BlankColIndexBox.Text.Length > 0))

                    sLieRelationship = .LieRelationship
                    If sLieRelationship.Length > 0 Then
                        TipLabel.Text = ""
                        ToCustomStyleCheck.Checked = True
                    Else
                        ' An empty relationship is turned back into Nothing, because the check
                        ' below uses Nothing as its flag.
                        sLieRelationship = Nothing
                        TipLabel.Text = ""
                        ToCustomStyleCheck.Checked = False
                    End If
                End With
            Else
                BeforeDirBox.Text = ""
                BeforeBookBox.Text = ""
                BeforeSheetBox.Text = ""
                BeforeJdsBox.Text = ""
                ExcelExistPathLabel.Visible = False
                SortColIndex.Value = 0
                SortStyle.Text = "不合并多页"
                ReptTableTitleCheck.Checked = True
                UpdateHeaderCheck.Checked = False
                SortColCheck.Checked = False
                BlankColIndexBox.Text = ""
                TipLabel.Text = ""
                ToCustomStyleCheck.Checked = False
            End If

            ' CByte throws on a Word table wider than 255 columns, and the Catch below reports it.
            oTable = Pelrevan.Common.CWordTableTitleInfo.BackTableTitleLieRelationship(sLieRelationship, CByte(tb.Columns.Count))
            ' The source is read only when a relationship exists, the workbook file exists and
            ' isOpened accepts it. In every other case, and when the read fails, Nothing is passed
            ' on.
            If sLieRelationship IsNot Nothing AndAlso IO.File.Exists(sExcelPath) AndAlso Pelrevan.Common.CToolUtils.isOpened(sExcelPath) Then
                Dim sourceTable As DataTable = ReadExcelSheetToTable(sExcelPath, sSheetName, sAreaName)
                If sourceTable IsNot Nothing Then
                    ModifyTablesAsync(oTable, sourceTable)
                Else
                    ModifyTablesAsync(oTable, Nothing)
                End If
            Else
                ModifyTablesAsync(oTable, Nothing)
            End If
        Catch ex As Exception
            ' Any failure in parsing or reading ends in an error box, and the form stays open.
            MessageBox.Show(Me, ex.ToString, "错误", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally

        End Try


    End Sub


    ''' <summary>
    ''' Builds a one-column table with one row per column of the area. For example, an area B2:D10
    ''' has 3 columns and gives rows Cell1, Cell2 and Cell3. It returns Nothing after showing the
    ''' error.
    ''' </summary>
    Private Function ReadExcelSheetToTable(ByVal excelPath As String, ByVal sheetName As String, ByVal areaName As String) As DataTable
        Dim oDatatable As DataTable

        Try
            oDatatable = New DataTable

            oDatatable.Columns.Add("行号")

            '获得Excel文件
            Dim oBook As Excel.Workbook = GetObject(excelPath)
            'Sheet
            Dim oSheet = oBook.Worksheets(sheetName)
            ' Evaluate resolves the area text on that sheet, so the text can be an address or a
            ' name.
            Dim CellRange As Excel.Range = oSheet.Evaluate(areaName)
            ' A Byte holds at most 255, so a wider area throws here and is caught.
            Dim ncols As Byte = CellRange.Columns.Count

            For i As Byte = 1 To ncols
                oDatatable.Rows.Add("Cell" + i.ToString())
            Next

            Return oDatatable
        Catch ex As Exception
            MessageBox.Show(Me, ex.ToString, "错误", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        Finally

        End Try
    End Function

    ''' <summary>
    ''' Returns "" when Report1 holds only one row. Otherwise it sorts the grid in place by its
    ''' first column and formats each row after row 0. The "Cell" prefix is stripped, so Cell3
    ''' becomes 3.
    ''' </summary>
    Private Function CollectReportHeaders() As String
        Dim tmpStrings As New List(Of String)

        With Report1
            If .RowCount = 1 Then
                Return ""
            End If
            .Sort(0, SortOrder.Ascending)
            For i As Byte = 1 To .RowCount - 1
                tmpStrings.Add(String.Format("", .Rows(i).Cells(0).Value.ToString().Replace("Cell", ""), .Rows(i).Cells(1).Value))
            Next
        End With

        Return Join(tmpStrings.ToArray(), "")
    End Function

End Class
