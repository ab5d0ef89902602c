' Builds a Word paragraph-format template from the checked title levels when the create button is
' clicked. The checked levels must match the report table's row count and include the 自动排序 entry.
' The level currently selected is saved first, then ReWriteparfmt writes the format set. On
' success the gallery and style list are refreshed, and the user may reopen Word with that style.
Imports Pelrevan.Common
Imports Pelrevan.Tools
Imports Pelrevan.Word.CheckData
Imports Pelrevan.Word.DBModel
Imports DevComponents.DotNetBar
Imports Microsoft.Office.Core
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Word
Imports Newtonsoft.Json
Imports OfficeOpenXml
Imports OfficeOpenXml.Style
Imports SqlSugar
Imports stdole
Imports System.Runtime.CompilerServices

Partial Public Class FFormat_ParFormatCustomSet
    Inherits Office2007Form

    Private Async Sub SaveButtonClick(sender As Object, e As EventArgs) Handles CreateDotmTempalte.Click
        Try
            Dim listTitle = TitleLevel.CheckedItems.Cast(Of Object).Select(Function(c) c.ToString).ToList()
            Dim levnum As Byte = listTitle.Select(Function(t) CommonUtils.StrIsNum(t, String.Empty)).Sum()
            ' Example: checked items summing to 3 pass only when ListNumReport has 4 rows.
            If levnum <> ListNumReport.RowCount - 1 Then
                MessageBox.Show(Me, String.Format("选中层级数量：{0},表无记录数{1}，不匹配！", levnum, ListNumReport.RowCount - 1), "提示信息", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return
            End If
            Dim newfmtnm As String = StyleName.Text
            ' With no level selected there is no shown level to save first.
            If TitleLevel.SelectedIndex >= 0 Then
                ' Stores the shown level's edits under the style name before the full rewrite
                ' reads them.
                Dim curfmtnm As String = TitleLevel.SelectedItem.ToString
                Dim num As Byte = TitleLevel.SelectedIndex
                SaveParFormat(newfmtnm, curfmtnm, num)
            End If
            ' Runs after the save step, so an empty list still gets its selected level saved
            ' first.
            If listTitle.Count = 0 Then
                CToolUtils.NotisFyShow(Nothing, "对象中暂无元素！", ToolTipIcon.Error, 200)
                Return
            End If
            If Not listTitle.Contains("自动排序") Then
                CToolUtils.NotisFyShow(Nothing, "对象中必须包含自动排序！", ToolTipIcon.Error, 200)
                Return
            End If
            Dim res = Await ReWriteparfmt(True, StyleName.Text, listTitle, False)
            If res Then
                HelperHost.GalleryModule.PopulateGalleryAsync(Addin.CurrentInstance.ParagraphFormatsGallery)
                ' Prevents the same style name from being listed twice.
                If Not StyleName.Items.Contains(StyleName.Text) Then
                    StyleName.Items.Add(StyleName.Text)
                End If
                If MessageBox.Show(Me, "是否同步写入范围格式？", "提示信息", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = DialogResult.Yes Then
                    ' The name is read here because the form is closed and disposed next.
                    Dim lastCurTextStyleName = StyleName.Text
                    Close()
                    Dispose()
                    OpenWordDocument(lastCurTextStyleName)
                    RefreshReportState()
                End If
            End If
        Catch ex As Exception
            ' Because the handler is Async Sub, errors raised after the await also land here.
            MessageBox.Show(ex.ToString, "提示信息", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
End Class
