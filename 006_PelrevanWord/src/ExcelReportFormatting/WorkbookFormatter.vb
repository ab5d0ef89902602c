' Asks the user to pick a report workbook, opens it with CExcelOpenUtils, and turns off zero
' display. For each worksheet it finds a bordered table from the cell borders, hides the blank
' rows inside it, and adds a workbook name built from the table's corner addresses. Progress goes
' to the add-in caption. Afterwards, Excel is closed or quit only when isSumClose is true. On any
' other outcome Excel is left open.
Imports Pelrevan.Word
Imports Microsoft.Office.Interop

Namespace Global.ExcelReportFormatting
    Module WorkbookFormatter
        Public Sub FormatWorkbook()
            Dim excelFilePath As String = CToolUtils.OpenFileDialoge("打开报表数据文件", "", Nothing)
            Dim isOpen As Boolean = excelFilePath IsNot Nothing
            If Not isOpen Then
                Exit Sub
            End If
            WordAddin.AppGlobals.SelectedItem.Caption = "已取消操作......"
            WordAddin.AppGlobals.SelectedItem.Caption = "用户取消操作......"
            Dim tuple = CExcelOpenUtils.GetExcelWorkBook(excelFilePath, False, False)
            Dim app As Excel.Workbook = tuple.Item1
            ' isSumClose is true when the second tuple item is False. Both the success path and
            ' the error path check it before closing the workbook or quitting Excel.
            Dim isSumClose As Boolean = Not tuple.Item2
            Dim index As Integer = 0
            Try
                With app
                    '获取第一个工作表
                    Dim sheet As Excel.Worksheet = .ActiveSheet
                    ' Selecting every worksheet groups them before DisplayZeros is cleared on the
                    ' active window. sheet.Select then leaves only the originally active sheet
                    ' selected.
                    .Worksheets.Select()
                    .Application.ActiveWindow.DisplayZeros = False '取消0显示

                    sheet.Select()
                    Dim sheetCount As Integer = .Worksheets.Count
                    '遍历所有工作表
                    For Each sheet In .Worksheets
                        index = index + 1
                        WordAddin.AppGlobals.SelectedItem.Caption = $"提示:正在对表{sheet.Name}进行处理，当前第{index}/{sheetCount}表"
                        ' Lets the caption repaint while the loop keeps the UI thread busy.
                        System.Windows.Forms.Application.DoEvents()

                        With sheet
                            Dim usedRange As Excel.Range = .UsedRange
                            ' These are counts of the used range, but the loops below treat them
                            ' as absolute row and column numbers.
                            Dim result As Integer = usedRange.Rows.Count 'Excel行数
                            Dim resultIndex As Integer = usedRange.Columns.Count '#列数
                            Dim startCell As Excel.Range
                            Dim endCell As Excel.Range

                            Dim rowIndex As Integer
                            ' When no row has a top border, the loop runs out and rowIndex ends at
                            ' result + 2.
                            For rowIndex = 1 To result + 1
                                If .Range("" & rowIndex).Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle <> Excel.XlLineStyle.xlLineStyleNone Then
                                    startCell = .Range("" & rowIndex)
                                    Exit For
                                End If
                            Next
                            ' Example: with result = 10 and no bordered row, rowIndex is 12, so
                            ' the sheet is skipped. A first border found at row 10 also skips the
                            ' sheet.
                            If rowIndex >= result Then
                                Continue For
                            End If

                            Dim topRow As Integer = rowIndex
                            Dim lastRow As Integer = 0
                            ' Scans upward for the first row with a top border but no bottom
                            ' border, taken as the row just below the table. If none matches,
                            ' lastRow stays 0 and the sheet is skipped.
                            For bottomRow As Integer = result + 1 To topRow + 1 Step -1
                                If .Range("" & bottomRow).Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = Excel.XlLineStyle.xlLineStyleNone AndAlso .Range("" & bottomRow).Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle <> Excel.XlLineStyle.xlLineStyleNone Then
                                    lastRow = bottomRow - 1
                                    Exit For
                                End If
                            Next
                            If lastRow = 0 Then
                                Continue For
                            End If

                            Dim colIndex As Integer
                            ' Walks along the row just above the bottom row and stops at the first
                            ' cell that has neither a top nor a bottom border. Example: if columns
                            ' 1 to 5 are bordered and column 6 is not, endCell is column 5.
                            For colIndex = 1 To resultIndex + 1
                                If .Cells(lastRow, colIndex).Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = Excel.XlLineStyle.xlLineStyleNone AndAlso .Cells(lastRow, colIndex).Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = Excel.XlLineStyle.xlLineStyleNone Then
                                    endCell = .Cells(lastRow, colIndex - 1)
                                    Exit For
                                End If
                            Next
                            ' This is the same column as endCell when the scan stopped on a match.
                            Dim lastCol As Integer = colIndex - 1

                            ' Starts below topRow, so the bordered first row is never hidden.
                            For rowNo As Integer = topRow + 1 To lastRow
                                Dim rowRange As Excel.Range = .Range(.Cells(rowNo, 1), .Cells(rowNo, lastCol))
                                ' The row is hidden when either test is true. CountA = 0 means no
                                ' cell from column 1 to lastCol holds a value.
                                Dim isBlank As Boolean = rowRange.Cells(1).Text Like "" OrElse app.Application.WorksheetFunction.CountA(rowRange) = 0
                                If isBlank Then
                                    rowRange.EntireRow.Hidden = True
                                End If
                            Next

                            ' The name refers to absolute A1 addresses of startCell and endCell.
                            ' The third argument, False, is the Visible flag.
                            .Names.Add("", String.Format("", .Name, startCell.Address(1, 1, Excel.XlReferenceStyle.xlA1), endCell.Address(1, 1, Excel.XlReferenceStyle.xlA1)), False)
                        End With
                    Next
                End With
                ' Reached only when no sheet threw an error. The error path never makes this call.
                CToolUtils.AppUpdateAndDisplayAlerts(True, app.Application)
                If isSumClose Then
                    ' Yes only makes Excel visible and leaves the workbook open. No saves the
                    ' workbook and quits Excel.
                    If MsgBoxResult.Yes = MsgBox("合并域生成成功，是否更新工程？", vbQuestion + vbYesNo) Then
                        app.Application.Visible = True
                    Else
                        app.Close(True)
                        app.Application.Quit()
                    End If
                Else
                    CToolUtils.ShowTipDialoge("合并域生成成功,请查看工程。", 2)
                End If
            Catch ex As Exception
                ' Only then is the workbook closed. Otherwise Excel stays open. The error is shown
                ' either way.
                If isSumClose Then
                    ' Closes without saving, so the hidden rows and added names are discarded.
                    app.Close(False)
                    app.Application.Quit()
                End If
                MsgBox(ex.ToString(), MsgBoxStyle.Information, "")
            End Try
        End Sub
    End Module
End Namespace
