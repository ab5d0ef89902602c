' Re-points a Word table's stored Excel source (directory, workbook, sheet, range) and edits the
' settings that are saved in that table's Title. CompareWorkbookWithTable reads the current
' selection in an open workbook into the After boxes and loads that sheet into Report1. Each After
' box's custom button turns writing of its field on or off, and that flag is kept in the button
' image's Tag. LoadTableTitleInfo reads the first table in the Word selection and applies the
' flagged fields plus the sort, blank-column and header options, then writes the result back to
' tbl.Title. Closing the form re-enables a ribbon split button.
Partial Class FTableAndSingleValue_TableModifySetting
    Inherits DevComponents.DotNetBar.Office2007Form

    ''' <summary>
    ''' The workbook named by AfterDirBox and AfterBookBox must already be open, and its active
    ''' sheet and current selection become the new source. Screen updating and alerts are switched
    ''' off during the work and restored in Finally only when app was obtained.
    ''' </summary>
    Private Sub CompareWorkbookWithTable(ByVal sender As Object, ByVal e As System.EventArgs) Handles ExcelJdsButton.Click
        Dim app As Microsoft.Office.Interop.Excel.Application = Nothing
        Try
            ' For example, a directory of D:\data and a book of a.xlsx give D:\data\a.xlsx, which
            ' is split back into the two boxes below.
            Dim sBookPath As String = System.IO.Path.Combine(Me.AfterDirBox.Text, Me.AfterBookBox.Text)
            If Pelrevan.Common.CToolUtils.isOpened(sBookPath) Then
                Dim oSheet As Microsoft.Office.Interop.Excel.Worksheet
                ' GetObject with a file path attaches to the workbook that is already open, which
                ' is why isOpened is checked first.
                Dim oBook As Microsoft.Office.Interop.Excel.Workbook = CType(GetObject(sBookPath), Microsoft.Office.Interop.Excel.Workbook)
                CType(oBook, Microsoft.Office.Interop.Excel._Workbook).Activate()
                app = oBook.Application
                Dim sSheetName As String
                Dim oRange As Microsoft.Office.Interop.Excel.Range
                With app
                    CToolUtils.AppUpdateAndDisplayAlerts(False, app)
                    oSheet = CType(.ActiveSheet, Microsoft.Office.Interop.Excel.Worksheet)
                    sSheetName = oSheet.Name
                    oRange = .ActiveWindow.RangeSelection
                    With oRange
                        ' A selection of fewer than two cells is rejected, so one cell shows the
                        ' warning below.
                        If Not (.Cells.Count < 2) Then
                            Me.AfterJdsBox.Text = ADXWordTaskPane_TableArgumentSet.AddBackExcelName(oBook, oSheet)
                            Me.AfterDirBox.Text = System.IO.Path.GetDirectoryName(sBookPath)
                            Me.AfterBookBox.Text = System.IO.Path.GetFileName(sBookPath)
                            Me.AfterSheetBox.Text = sSheetName
                            ' Each After box is flagged for writing only when its text differs
                            ' from the matching Before box, so identical values get the not-write
                            ' image.
                            Me.SetTextBoxEnabled(Me.AfterDirBox, Not String.Equals(Me.BeforeDirBox.Text, Me.AfterDirBox.Text))
                            Me.SetTextBoxEnabled(Me.AfterBookBox, Not String.Equals(Me.BeforeBookBox.Text, Me.AfterBookBox.Text))
                            Me.SetTextBoxEnabled(Me.AfterSheetBox, Not String.Equals(Me.BeforeSheetBox.Text, Me.AfterSheetBox.Text))
                            Me.SetTextBoxEnabled(Me.AfterJdsBox, Not String.Equals(Me.BeforeJdsBox.Text, Me.AfterJdsBox.Text))
                            ' Each successful click adds another data source to Report1, and none
                            ' are removed here.
                            Me.Report1.DataSources.Add(New Reporting.CellDataSource("ExcelData", Me.ReadExcelSheetToTable(sBookPath, sSheetName, Me.AfterJdsBox.Text), Nothing, "Data", "Data"))
                            ' CByte throws OverflowException above 255, which the Catch shows as a
                            ' message box.
                            Dim targetColumnCount As Byte = CByte(WordAddin.AppGlobals.WordApp.Selection.Tables(1).Columns.Count)
                            ' Only visible columns of the selection are counted, so hidden columns
                            ' do not affect the comparison with the Word table.
                            Dim sourceColumnCount As Byte = CByte(ADXWordTaskPane_TableArgumentSet.GetVisibleColumnCount(oRange))
                            ' The prompt appears only when the counts differ. Only a Yes answer
                            ' checks ToCustomStyleCheck; No leaves it as it was.
                            If targetColumnCount <> sourceColumnCount AndAlso MessageBox.Show(Me, String.Format("报告模板表格有{0}{1}，而报告文档中单元格到表尾的行数是{2}{3}，是否拷贝？", sourceColumnCount, "行", targetColumnCount, "行"), "提示", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = System.Windows.Forms.DialogResult.Yes Then Me.ToCustomStyleCheck.Checked = True
                        Else
                            MessageBox.Show(Me, "请选择至少两个单元格的区域！", "提示", MessageBoxButtons.OK, MessageBoxIcon.Hand)
                        End If
                    End With
                End With
            Else
                MessageBox.Show(Me, "指定的工作簿未打开！", "提示", MessageBoxButtons.OK, MessageBoxIcon.Hand)
            End If
        Catch ex As Exception
            MessageBox.Show(Me, ex.Message, "提示", MessageBoxButtons.OK, MessageBoxIcon.Hand)
        Finally
            ' Runs after an exception as well, so Excel does not stay with updating and alerts
            ' turned off.
            If app IsNot Nothing Then CToolUtils.AppUpdateAndDisplayAlerts(True, app)
        End Try
    End Sub

    ''' <summary>
    ''' The image's Tag is the only record of whether a field will be written.
    ''' SyncTextBoxEnabledState and LoadTableTitleInfo read that Tag back, so it must be set
    ''' together with the image.
    ''' </summary>
    Private Sub SetTextBoxEnabled(ByVal textBox As DevComponents.DotNetBar.Controls.TextBoxX, ByVal enabled As Boolean)
        If enabled Then
            textBox.ButtonCustom.Image = My.Resources.SharedSource
            textBox.ButtonCustom.Image.Tag = True
        Else
            textBox.ButtonCustom.Image = My.Resources.DataSource
            textBox.ButtonCustom.Image.Tag = False
        End If
    End Sub

    Private Sub SyncTextBoxEnabledState(ByVal sender As Object, ByVal e As System.EventArgs) Handles AfterDirBox.ButtonCustomClick, AfterBookBox.ButtonCustomClick, AfterSheetBox.ButtonCustomClick, AfterJdsBox.ButtonCustomClick
        ' Inverts the clicked box's current flag. Reading sender.ButtonCustom on an Object is
        ' late-bound, which needs Option Strict Off.
        Me.SetTextBoxEnabled(CType(sender, DevComponents.DotNetBar.Controls.TextBoxX), Not CBool(sender.ButtonCustom.Image.Tag))
    End Sub

    Private Sub AddReportRows(ByVal sender As Object, ByVal e As System.EventArgs) Handles AddRowButton.Click
        ' Appends 25 rows to Report1, passing -1 and Nothing to AddRows unchanged.
        CToolUtils.AddRows(Me.Report1, 25, -1, Nothing)
    End Sub

    ''' <summary>
    ''' Copies every Before value into its After box without touching the write flags, which keep
    ''' their previous images.
    ''' </summary>
    Private Sub LoadTextBoxValues(ByVal sender As Object, ByVal e As System.EventArgs) Handles WordTitleButton.Click
        Me.AfterDirBox.Text = Me.BeforeDirBox.Text
        Me.AfterBookBox.Text = Me.BeforeBookBox.Text
        Me.AfterSheetBox.Text = Me.BeforeSheetBox.Text
        Me.AfterJdsBox.Text = Me.BeforeJdsBox.Text
    End Sub

    ''' <summary>
    ''' Uses only the first table in the Word selection and stops when the selection has none.
    ''' </summary>
    Private Sub LoadTableTitleInfo(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim tbl As Microsoft.Office.Interop.Word.Table = Nothing
        If WordAddin.AppGlobals.WordApp.Selection.Tables.Count > 0 Then
            tbl = WordAddin.AppGlobals.WordApp.Selection.Tables(1)
        End If

        If tbl Is Nothing Then
            MessageBox.Show(Me, "未能选定报告表格位置，请重新选择！", "提示", MessageBoxButtons.OK, MessageBoxIcon.Hand)
            Return
        End If

        Dim sTableTitleInfo As String = tbl.Title
        ' A title counts as valid only if it is non-empty and matches TableTitleReg. Otherwise the
        ' settings start from a new, unfilled object.
        Dim bInvalidTitle As Boolean = Len(tbl.Title) = 0 OrElse Not Pelrevan.Common.CWordTableTitleInfo.TableTitleReg.IsMatch(sTableTitleInfo)

        Dim oTableTitleInfo As Pelrevan.Common.CWordTableTitleInfo
        oTableTitleInfo = New Pelrevan.Common.CWordTableTitleInfo()

        Dim bIncludeTitleInfo As Boolean = Not bInvalidTitle
        If bIncludeTitleInfo Then
            oTableTitleInfo.TitleInfo = sTableTitleInfo
        Else
            ' Without a valid title, all four fields are forced to write and at least one must
            ' hold text. The checks below then still reject any flagged field that is empty.
            Me.SetTextBoxEnabled(Me.AfterDirBox, True)
            Me.SetTextBoxEnabled(Me.AfterBookBox, True)
            Me.SetTextBoxEnabled(Me.AfterSheetBox, True)
            Me.SetTextBoxEnabled(Me.AfterJdsBox, True)
            If Me.AfterDirBox.Text.Length = 0 AndAlso Me.AfterBookBox.Text.Length = 0 AndAlso Me.AfterSheetBox.Text.Length = 0 AndAlso Me.AfterJdsBox.Text.Length = 0 Then
                MessageBox.Show(Me, "请至少填写一项更新后的位置信息！", "提示", MessageBoxButtons.OK, MessageBoxIcon.Hand)
                Return
            End If
        End If

        Dim oCopiedTableTitleInfo As Pelrevan.Common.CWordTableTitleInfo
        oCopiedTableTitleInfo = oTableTitleInfo

        ' A field whose flag is False keeps the value parsed from the existing title, and nothing
        ' is assigned to it.
        If Me.AfterDirBox.ButtonCustom.Image.Tag = True Then
            If Len(Me.AfterDirBox.Text) > 0 Then
                oCopiedTableTitleInfo.Dir = Me.AfterDirBox.Text
            Else
                MessageBox.Show(Me, "更新后的目录不能为空！", "提示", MessageBoxButtons.OK, MessageBoxIcon.Hand)
                Return
            End If
        End If

        If Me.AfterBookBox.ButtonCustom.Image.Tag = True Then
            If Len(Me.AfterBookBox.Text) > 0 Then
                oCopiedTableTitleInfo.BookName = Me.AfterBookBox.Text
            Else
                MessageBox.Show(Me, "更新后的工作簿不能为空！", "提示", MessageBoxButtons.OK, MessageBoxIcon.Hand)
                Return
            End If
        End If

        If Me.AfterSheetBox.ButtonCustom.Image.Tag = True Then
            If Len(Me.AfterSheetBox.Text) > 0 Then
                oCopiedTableTitleInfo.SheetName = Me.AfterSheetBox.Text
            Else
                MessageBox.Show(Me, "更新后的工作表不能为空！", "提示", MessageBoxButtons.OK, MessageBoxIcon.Hand)
                Return
            End If
        End If

        If Me.AfterJdsBox.ButtonCustom.Image.Tag = True Then
            If Len(Me.AfterJdsBox.Text) > 0 Then
                oCopiedTableTitleInfo.AreaName = Me.AfterJdsBox.Text
            Else
                MessageBox.Show(Me, "更新后的区域不能为空！", "提示", MessageBoxButtons.OK, MessageBoxIcon.Hand)
                Return
            End If
        End If

        If Me.ToCustomStyleCheck.Checked Then
            ' The column mapping taken from the report headers is stored only when custom style is
            ' checked, and is cleared otherwise.
            oCopiedTableTitleInfo.LieRelationship = Me.CollectReportHeaders()
        Else
            oCopiedTableTitleInfo.LieRelationship = ""
        End If

        ' The blank-column list is written only when that box's flag is on. An empty string is
        ' stored otherwise.
        oCopiedTableTitleInfo.BlankCols = If(Me.BlankColIndexBox.ButtonCustom.Image.Tag = True, Me.BlankColIndexBox.Text, "")
        oCopiedTableTitleInfo.ReptTableTitle = CByte(If(Me.ReptTableTitleCheck.Checked, 1, 0))
        oCopiedTableTitleInfo.UpdateHeader = CByte(If(Me.UpdateHeaderCheck.Checked, 1, 0))

        If Me.SortColCheck.Checked Then
            ' A sort column of 0 means no sort column, so an unchecked SortColCheck stores 0.
            oCopiedTableTitleInfo.SortCol = CByte(Me.SortColIndex.Value)
        Else
            oCopiedTableTitleInfo.SortCol = 0
        End If

        ' Any text other than the ascending option, including an empty one, stores "Desc".
        oCopiedTableTitleInfo.SortStyle = If(Me.SortStyle.Text = "升序", "Asc", "Desc")
        ' TitleInfo turns the whole object back into the title string. The form is then reloaded
        ' from the updated table so it shows what was saved.
        tbl.Title = oCopiedTableTitleInfo.TitleInfo
        Me.LoadTableTitleInfo(tbl)
        CToolUtils.NotisFyShow(Nothing, "表格设置已更新！", ToolTipIcon.Info, 200)
        oCopiedTableTitleInfo = Nothing
    End Sub

    Private Sub HandleReportCellEvent(ByVal sender As Object, ByVal e As Reporting.CellEventArgs) Handles Report1.CellClick
        ' A click in column 2 of a Detail-band row deletes that row. Clicks in other columns or
        ' bands do nothing.
        If e.Cell.ColumnIndex = 2 AndAlso e.Cell.OwningRow.Band = Reporting.Band.Detail Then
            ADXWordTaskPane_TableArgumentSet.DeleteReportRow(Me.Report1, e.Cell.RowIndex)
        End If
    End Sub

    Private Sub OnFormClosing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.FormClosing
        ' Re-enables the ribbon split button for the current add-in whenever the form closes, even
        ' if nothing was saved.
        SetRibbonSplitButtonEnabled(InvokeAddinOperation(GetCurrentAddin()), True)
    End Sub

End Class
