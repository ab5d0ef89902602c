' Handles the form's shared context menu by branching on the clicked item's caption. Depending on
' the item, it downloads or flags an announcement file, opens a file under the processed path,
' sets group 0 of a report, inserts report cell text at the document selection, or exports reports
' to Excel. The menu's SourceControl is treated as the right-clicked Report. The tab hosting that
' report (its parent's Text) decides which columns are read and which export path runs.
Imports System.IO
Imports Pelrevan.Common
Imports Reporting

Partial Public Class FPublicData_StocksCompany
   Inherits DevComponents.DotNetBar.Office2007Form

   ''' <summary>
   ''' Declared Async Sub because it is an event handler that awaits the text insertion.
   ''' </summary>
   Private Async Sub ExportSelectedReports(sender As Object, e As ToolStripItemClickedEventArgs) Handles ContextMenuStrip1.ItemClicked
      Dim reportInfo As Report = CType(Me.ContextMenuStrip1.SourceControl, Report)

      Select Case e.ClickedItem.Text
         Case "自动填写"
            Dim targetReport As Report = Me.announcementReport
            If targetReport.CurrentCell IsNot Nothing AndAlso targetReport.CurrentCell.OwningRow.Band = Band.Detail Then
               Dim rowIndex As Integer = targetReport.CurrentCell.RowIndex
               ' The path is built from ProcessedPath, the "空.txt" segment, and a name formatted
               ' from columns 3 and 2 of the current row, with the second value wrapped in curly
               ' quotes (U+201C, U+201D).
               Dim filePath As String = Path.Combine(WordAddin.AppGlobals.ProcessedPath, "空.txt", String.Format("{0}" & ChrW(&H201C) & "，{1}" & ChrW(&H201D), targetReport(rowIndex, 3).Value, Me.announcementReport(rowIndex, 2).Value))

               ' When the file is missing, column 4 supplies the download source and the column-0
               ' cell is handed over with it; when the file exists, column 0 is set to 1 directly.
               If Not File.Exists(filePath) Then
                  DownloadCellData(CStr(Me.announcementReport(rowIndex, 4).Value), filePath, targetReport(rowIndex, 0))
               Else
                  targetReport(rowIndex, 0).Value = 1
               End If

            End If
         Case "自动分析"
            ' TopMost is cleared first so the started process's window is not kept behind this
            ' form.
            Me.TopMost = False
            Process.Start(Path.Combine(WordAddin.AppGlobals.ProcessedPath, "空.txt"))
         Case "自动收起"
            ' Group 0 is set with True here and with False in the next case.
            reportInfo.ExpandedGroup(0, True)
         Case "自动展开"
            reportInfo.ExpandedGroup(0, False)
         Case "数据填写"
            Dim CellText As String = Nothing
            Dim activeReport As Report = reportInfo
            If activeReport.CurrentCell IsNot Nothing Then
               Dim reText As String = Me.ContextMenuStrip1.SourceControl.Parent.Text
               Select Case reText
                  Case "公司基本信息"
                     ' With IsLoadDetailRowsInitialize set, only column 5 of a row whose column 4
                     ' contains the given phrase qualifies, and the whole cell text is kept if
                     ' _searchPattern matches anywhere in it. Otherwise column 1 of the current
                     ' row is used unfiltered.
                     If Me.CompanyInfoReport.IsLoadDetailRowsInitialize Then
                        If activeReport.CurrentCell.ColumnIndex = 5 AndAlso activeReport(activeReport.CurrentCell.RowIndex, 4).Value.ToString().Contains("4、其他重大事项含义及其他情形") Then
                           CellText = CStr(activeReport.CurrentCell.Value)
                           If Not _searchPattern.IsMatch(CellText) Then
                              CellText = Nothing
                           End If
                        End If
                     Else
                        CellText = CStr(activeReport(activeReport.CurrentCell.RowIndex, 1).Value)
                     End If
                  Case "合并资产负债表", "非合并资产负债表", "合并三季度资产负债表", "非合并三季度资产负债表"
                     If activeReport.CurrentCell.OwningRow.Band = Band.Detail AndAlso _searchPattern.IsMatch(CStr(activeReport(activeReport.CurrentCell.RowIndex, 3).Value)) Then
                        ' Unlike the company tab, only the matched substring of column 3 is
                        ' inserted, not the whole cell.
                        CellText = _searchPattern.Match(CStr(activeReport(activeReport.CurrentCell.RowIndex, 3).Value)).Value
                     End If
               End Select
            End If
            ' When no rule produced text, nothing is inserted.
            If CellText IsNot Nothing Then
               Await Global.CompanyFinance.ReportLoader.InsertTextAtSelection(CellText)
            End If
         Case "完善所有工作簿"
            Try
               Dim reportText As String = reportInfo.Parent.Text
               Select Case reportText
                  Case "合并资产负债表", "非合并资产负债表", "合并三季度资产负债表", "非合并三季度资产负债表"
                     Dim result As DialogResult = MessageBox.Show(Me, "是否自动判断工作簿填写完善的情况？", "完善所有工作簿", MessageBoxButtons.YesNoCancel,
                                            MessageBoxIcon.Question)
                     ' Yes has an empty branch, so it falls through to the single-report export
                     ' below; No exports four reports; Cancel leaves the handler.
                     Select Case result
                        Case DialogResult.Yes
                        Case DialogResult.No
                           Dim exportpath1 As String = CToolUtils.SaveFileDialoge("保存所有工作簿数据", "完善所有工作簿", Nothing, "")
                           If exportpath1 IsNot Nothing Then
                              Dim reportList As New List(Of Report)() From {
                           Me.liabilityReport,
                           Me.ProfitReport,
                           Me.CashReport,
                           Me.financialindexReport
                           }
                              For Each report1 As Report In reportList
                                 report1.ExpandedGroup(0, True)
                                 ' Append mode writes each report into the same file as a sheet
                                 ' named after its tab.
                                 report1.SaveToExcel(exportpath1, report1.Parent.Text, ExportFileMode.Append)
                              Next
                              Process.Start(exportpath1)
                           End If
                           ' Exit Try skips the single-report export that follows the Select.
                           Exit Try
                        Case Else
                           Exit Sub
                     End Select
               End Select
               Dim exportpath2 As String = CToolUtils.SaveFileDialoge("保存所有工作簿数据", "完善所有工作簿", Nothing, "")
               If exportpath2 IsNot Nothing Then
                  reportInfo.ExpandedGroup(0, True)
                  ' Overlay mode with a fixed sheet name writes only the right-clicked report.
                  reportInfo.SaveToExcel(exportpath2, "公司基本信息", ExportFileMode.Overlay)
               End If
            Catch ex As Exception
               ' Any exception from the dialogs or exports is shown in full here, so it does not
               ' escape the async handler.
               MessageBox.Show(ex.ToString(), "完善所有工作簿", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
      End Select
   End Sub
End Class
