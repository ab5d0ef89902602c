' When a listed workbook path is double-clicked and that workbook is open, it binds to the
' workbook, loads its notes asynchronously and fills report rows 1 to 8. For each row it writes
' the first note body containing the row's column-0 text into both columns 1 and 4. A Nothing note
' list, or a workbook that is not open, shows an information notification instead.
Imports Reporting

Imports Pelrevan.Common

Imports AddinExpress.MSO
Imports AddinExpress.WD
Imports DevComponents.DotNetBar
Imports System.Windows.Forms
Imports Microsoft.Office.Interop
Partial Public Class ADXWordTaskPane_AddNotesZhuShihao
    Inherits ADXWordTaskPane

#Region "添加问题备注处理 "
    Private Async Sub ExportNotes(sender As Object, e As MouseEventArgs) Handles ListBoxAdv1.ItemDoubleClick
        If ListBoxAdv1.SelectedItem Is Nothing Then
            Return
        End If

        ' The path is stored even when the workbook turns out not to be open.
        Me.WorkbookPath = ListBoxAdv1.SelectedItem.ToString
        If Pelrevan.Common.CToolUtils.isOpened(ListBoxAdv1.SelectedItem.ToString) Then
            ' The open check has passed, so GetObject binds to the running workbook at this path.
            Me.CurrentWorkbook = CType(GetObject(Me.WorkbookPath), Excel.Workbook)

            Dim notes As List(Of NoteEntry) = Await Me.LoadNotesAsync(Me.CurrentWorkbook)

            If notes Is Nothing Then
                CToolUtils.NotisFyShow(Nothing, "", ToolTipIcon.Info, 200)
            Else
                Dim currentReport As Report = Me.Report1
                Dim searchText As String
                For rowIndex As Byte = 1 To 8
                    ' Clearing first leaves a row's columns 1 and 4 empty when no note matches.
                    currentReport(rowIndex, 1).Value = ""
                    currentReport(rowIndex, 4).Value = ""

                    ' String.Format turns a Nothing cell value into an empty string. An empty
                    ' search text would be contained in every body, so such a row matches no note.
                    searchText = String.Format("{0}", currentReport(rowIndex, 0).Value)
                    ' The query is deferred, so each FirstOrDefault call below runs the search
                    ' over the notes again.
                    Dim matches As IEnumerable(Of NoteEntry) = notes.Where(Function(item) searchText.Length > 0 AndAlso Not String.IsNullOrEmpty(item.Body) AndAlso item.Body.Contains(searchText)).Select(Function(item) item)
                    If matches.FirstOrDefault() IsNot Nothing Then
                        currentReport(rowIndex, 1).Value = matches.FirstOrDefault().Body
                    End If

                    searchText = String.Format("{0}", currentReport(rowIndex, 0).Value)
                    If matches.FirstOrDefault() IsNot Nothing Then
                        currentReport(rowIndex, 4).Value = matches.FirstOrDefault().Body
                    End If
                Next
                currentReport = Nothing
            End If
        Else
            CToolUtils.NotisFyShow(Nothing, String.Format("对应Excel文档未打开,无法自动定位，请先打开", Me.WorkbookPath), ToolTipIcon.Info, 200)
        End If

    End Sub
#End Region
End Class
