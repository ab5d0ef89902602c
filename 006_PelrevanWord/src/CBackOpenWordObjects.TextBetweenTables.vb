' Marks the body text around the active document's tables as editable by everyone: the text before
' the first table, each gap between consecutive tables, and the text after the last table.
' Existing editable ranges are cleared first, so only these ranges remain. Then it awaits
' ToggleEditableRangesAsync and shows a notification. Errors restore screen updating and alerts
' and are shown in a message box.
Imports Pelrevan.Common
Imports Microsoft.Office.Interop.Word
Imports System.Windows.Forms
Imports System.Text
Imports System.Runtime.InteropServices

Partial Public Class CBackOpenWordObjects


    ''' <summary>
    ''' 选择段落-输出所有表格的所有内容，版交所版
    ''' 全选所有的表格内容
    ''' </summary>
    Public Shared Async Sub SelectPar_OutTableAllContents()

        Dim Word As Microsoft.Office.Interop.Word.Application
        Dim ActiveDoc As Document
        Dim I As Integer
        Dim RowMaxCount As Integer
        Dim R1 As Range
        Dim r2 As Range
        Dim R7 As Range

        Try
            Word = WordAddin.AppGlobals.WordApplication

            ' Protected documents and documents without tables are left untouched.
            If CToolUtils.WordDocIsProtect() Or Word.ActiveDocument.Tables.Count = 0 Then Exit Sub

            Word.ScreenUpdating = False

            Word.DisplayAlerts = WdAlertLevel.wdAlertsNone

            ActiveDoc = Word.ActiveDocument

            ActiveDoc.DeleteAllEditableRanges(WdEditorType.wdEditorEveryone)
            RowMaxCount = ActiveDoc.Tables.Count

            ActiveDoc.Application.StatusBar = String.Format(CRes.GetString(137220), RowMaxCount + 1)

            ' When the document opens with a table, there is no leading text to mark.
            If Not ActiveDoc.Paragraphs(1).Range.Information(WdInformation.wdWithInTable) Then
                '将本行的段落选中
                R1 = ActiveDoc.Range(0, ActiveDoc.Tables(1).Range.Start)
                R1.Editors.Add(WdEditorType.wdEditorEveryone)
            End If

            For I = 1 To RowMaxCount
                '更新状态栏
                ActiveDoc.Application.StatusBar = String.Format(CRes.GetString(78282), I + 1, RowMaxCount + 1)
                System.Windows.Forms.Application.DoEvents()
                ' Stops at the last table because there is no table I+1 to pair it with. For
                ' example, 3 tables give the gaps 1–2 and 2–3.
                If I = RowMaxCount Then Exit For            '最后一个不能创建
                r2 = ActiveDoc.Range(ActiveDoc.Tables(I).Range.End, ActiveDoc.Tables(I + 1).Range.Start)
                r2.Editors.Add(WdEditorType.wdEditorEveryone)
            Next
            ActiveDoc.Application.StatusBar = String.Format(CRes.GetString(78282), I + 1, RowMaxCount + 1)

            ' The last table has no following table, so the trailing range runs to the end of the
            ' content.
            R7 = ActiveDoc.Range(ActiveDoc.Tables(RowMaxCount).Range.End, ActiveDoc.Content.End)
            R7.Editors.Add(WdEditorType.wdEditorEveryone)
            '文档中表格没有换行符不能创建区域，因此需要手动创建，最后的一个
            ActiveDoc = Nothing
            Await CBackOpenWordObjects.ToggleEditableRangesAsync()
            CToolUtils.NotisFyShow(Nothing, CRes.GetString(137248), ToolTipIcon.Info, 200)
            Word = Nothing
        Catch ex As Exception
            If Word IsNot Nothing Then
                Word.ScreenUpdating = True
                Word.DisplayAlerts = WdAlertLevel.wdAlertsAll
            End If
            MessageBox.Show(New CGetWinHandle(CToolUtils.GetActiveWindow()), ex.ToString() _
                  , CRes.GetString(12134), MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
    End Sub

End Class
