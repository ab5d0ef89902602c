' An async handler commits any pending grid edit and proceeds only if a row's fourth cell or one
' of three Report1 items is checked. It then collects the tables in the current Word selection,
' asks for confirmation when there is more than one, and applies borders on a background task. The
' selection bookmark removal and the alert/update restore sit in Finally, so they run after errors
' and early exits too.
Imports WordAddin
Imports DevComponents.DotNetBar
Imports Newtonsoft.Json
Imports Microsoft.Office.Interop.Word

Partial Public Class FFormat_TableBorderSet
    Inherits Office2007Form

    Private Async Sub ApplyTableBorders(sender As Object, e As EventArgs)

        ' Commits any in-progress cell edit, so the checkbox values read below are the ones the
        ' user just set.
        DataGridView1.BeginEdit(False)
        DataGridView1.EndEdit()
        DataGridView1.CancelEdit()

        Try

            Dim Tables As Microsoft.Office.Interop.Word.Tables = Nothing

            Dim isok = False
            For Each row As DataGridViewRow In DataGridView1.Rows
                If CBool(row.Cells(3).Value) Then
                    isok = True
                    Exit For
                End If
            Next
            ' Checking any one of these three items is enough to proceed, even when no grid row is
            ' ticked.
            For i As Byte = 1 To 3
                If CBool(Report1(i, 2).Value) Then
                    isok = True
                    Exit For
                End If
            Next


            Dim FApplication As Microsoft.Office.Interop.Word.Application = WordApplication

            If isok AndAlso FApplication.ActiveDocument.Tables.Count > 0 Then
                Tables = CBackOpenWordObjects.BackTables(FApplication.ActiveDocument, FApplication.Selection).Item2
                If Tables Is Nothing Then
                    CToolUtils.NotisFyShow(Nothing, "当前文档选择中无可设置的表格！请插入表格或将指针放在表格中再试（一次仅可处理一个表格）！", ToolTipIcon.Info, 200)
                    Exit Sub
                End If

                Dim cc = Tables.Count
                If cc <> 1 Then
                    If MessageBox.Show(Me, $"将设置多个表格，共{cc}个，建议逐一设置，但是如果要继续处理，耗时可能较长。要继续吗？", "提示", MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> Windows.Forms.DialogResult.Yes Then
                        Return
                    End If
                End If
                CBackOpenWordObjects.AddPelrevanOldSelectBM()
                Dim sw = Stopwatch.StartNew
                ' This initial value is kept unless CheckColor is ticked; SetTableBorder receives
                ' the value either way.
                Dim color As WdColor = -9999999
                If CheckColor.Checked Then
                    color = CToolUtils.GetWordColor(ColorLable.BackColor)
                End If
                ' Runs SetTableBorder on a thread-pool thread so the form stays responsive, and
                ' the handler resumes here when it finishes.
                Await Task.Run(Sub() SetTableBorder(FApplication, Tables, color))
                ' A single table gets no completion notice; for example, 75 seconds elapsed is
                ' shown as 1 分 15 秒.
                If cc > 1 Then
                    CToolUtils.NotisFyShow(Nothing, $"{cc}个表格设置完成，耗时 {sw.Elapsed.Minutes} 分 {sw.Elapsed.Seconds} 秒。", ToolTipIcon.Info, 200)
                End If
            Else
                CToolUtils.NotisFyShow(GetNotifyIcon(), "无可处理的表格，请插入表格或将指针放在表格中再试！", ToolTipIcon.Info, 200)
            End If

        Catch ex As Exception
            MessageBox.Show(Me, ex.ToString(), "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            TipLabel.Text = ""

            CBackOpenWordObjects.DeletePelrevanOldSelectBM()
            CToolUtils.AppUpdateAndDisplayAlerts(True, WordApplication)
        End Try

    End Sub

End Class
