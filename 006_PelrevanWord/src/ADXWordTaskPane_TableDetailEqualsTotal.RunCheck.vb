' Runs the table check when the check button is clicked. It saves the current report settings,
' exports the active document's table cells under the entered report name, and then syncs the
' detail data using the document's base file name. On success it selects that name as the project
' and shows a notification. The window title shows a status message while the work runs.
Imports AddinExpress.WD

Partial Public Class ADXWordTaskPane_TableDetailEqualsTotal
    Inherits ADXWordTaskPane

#Region "Project管理事件"
    Private Async Sub SaveReportClick(sender As Object, e As EventArgs) Handles DoCheck.Click
        Try
            Dim ReportName As String = FangAnName.Text
            ' With no tables or an empty name, it leaves before saving anything. The Finally block
            ' still resets the title.
            If WordAddin.AppGlobals.WordApp.ActiveDocument.Tables.Count <= 0 OrElse Len(ReportName) <= 0 Then Exit Sub
            CToolUtils.SaveSqlitToDatabase(Report2) '没有要求保存默认保存
            Me.Text = GetResString(RM_str.Str(134776))
            Dim Exists As Boolean = Await TableExport.DocumentTableHelper.ExportCellsAsync(WordAddin.AppGlobals.WordApp.ActiveDocument.FullName, ReportName)
            If Exists = True Then
                Dim BaseName As String = IO.Path.GetFileNameWithoutExtension(WordAddin.AppGlobals.WordApp.ActiveDocument.FullName)
                ' The sync runs only when the export returned True. It is keyed by the file name
                ' without extension.
                Dim Saved As Boolean = Await TableExport.DocumentTableHelper.SyncDetailAsync(ReportName, BaseName)
                If Saved = True Then
                    With ProjectSelect
                        If Not .Items.Contains(BaseName) Then
                            .Items.Add(BaseName)
                        End If
                        ' If the combo already shows this name, ApplyComboText is called directly.
                        ' Otherwise only the combo text is changed.
                        If .Text = BaseName Then
                            ApplyComboText(Nothing, Nothing)
                        Else
                            .Text = BaseName
                        End If
                    End With
                End If
                CToolUtils.NotisFyShow(Nothing, GetResString(RM_str.Str(134790)), ToolTipIcon.Info, 200)
            End If
        Catch ex As Exception
            ' Any failure shows the full exception text rather than just the message.
            MessageBox.Show(ex.ToString, GetResString(RM_str.Str(12134)), MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Me.Text = GetResString(RM_str.Str(14230))
        End Try
    End Sub
#End Region

End Class
