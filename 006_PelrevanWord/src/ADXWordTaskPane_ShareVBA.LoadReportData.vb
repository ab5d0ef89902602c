' Opens a report file, fills it from a database query, binds it, keeps the bound table in
' _dataTable and then clears RichTextBox1.
Imports System.IO
Imports Pelrevan.Common
Imports Pelrevan.Tools

Partial Public Class ADXWordTaskPane_ShareVBA
    Inherits AddinExpress.WD.ADXWordTaskPane

    Private Sub LoadReportData(ByVal skipPrompt As Boolean)
        Dim report As Reporting.Report = Report1
        If skipPrompt Then
            report.OpenGyrFile(Path.Combine(WordAddin.AppGlobals.ProcessedPath, ""))
            ' With no network, a notice is shown and the method returns early, so DataSource,
            ' _dataTable and RichTextBox1 keep their earlier values.
            If Not Pelrevan.Common.CToolUtils.CheckNetwork.IsNetworkConnected Then
                CToolUtils.NotisFyShow(Nothing, "", ToolTipIcon.Info, 200)
                Return
            End If
            report.DataSource = CDoSql.QueryDbToDT("", 0)
        Else
            report.OpenGyrFile(Path.Combine(WordAddin.AppGlobals.ProcessedPath, ""))
            ' Same query as the skipPrompt branch except the second argument is 1, not 0.
            report.DataSource = CDoSql.QueryDbToDT("", 1)
        End If
        _dataTable = CType(report.DataSource, DataTable)
        report.DataBind()
        report = Nothing
        RichTextBox1.Clear()
    End Sub

End Class
