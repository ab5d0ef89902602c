' Takes the selected scheme name, reads that scheme's Word items from a copy of the active
' document, replaces the scheme's rows in the Jiaoyan database, and then shows them in the pane.
Imports Drarelin.Library.Jiaoyan
Imports Drarelin.Library
Imports Pelrevan.Common.Jiaoyan
Imports SqlSugar
Imports Pelrevan.Tools
Imports Pelrevan.Common
Imports WordAddin
Imports ReportValidation

Partial Public Class ADXWordTaskPane_JiaoyanResult
    Inherits AddinExpress.WD.ADXWordTaskPane

    Private Async Sub OnWordImportRequested(sender As Object, e As EventArgs) Handles CreateWordItems.Click
        Dim itemTxt$ = FangAnNameSelect.Text
        ' An empty selection shows an alert and exits before any copy or database write.
        If String.IsNullOrEmpty(itemTxt) Then
            MessageBox.Show("", "", MessageBoxButtons.OK, MessageBoxIcon.Hand)
            Exit Sub
        End If
        Dim tem = Await CToolUtils.CopyFile(WordAddin.AppGlobals.WordApplication.ActiveDocument.FullName, "")
        Dim tableNames = FormulaReportService.ReadWordItems(tem, GetNotesDates(itemTxt), GetRowItems(itemTxt), itemTxt)
        Dim db = WordAddin.AppGlobals.SqlClient.GetConnection("Jiaoyan")
        ' Deleting this scheme's rows first makes the insert replace them rather than add
        ' duplicates.
        db.Deleteable(Of CSystem_Table.CJiaoyanWordItem)().Where("FangAnName=@FangAnName", New With {.FangAnName = itemTxt}).ExecuteCommand()
        db.Insertable(tableNames).ExecuteCommand()
        db.Close()
        db = Nothing
        ' The grid is bound to the same list that was inserted.
        WordItems.DataBind(tableNames)
        WordItems.ExpandedGroup(0, False)
        Bar1.AutoHide = False
        WordContainerItem.Expanded = True
        CToolUtils.NotisFyShow(Nothing, "", ToolTipIcon.Info, 200)
    End Sub

End Class
