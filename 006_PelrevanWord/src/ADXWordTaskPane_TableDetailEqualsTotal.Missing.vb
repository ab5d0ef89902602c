Imports System.Data.SQLite

' The members of the TableDetailEqualsTotal pane its code calls and no file declares, in the shape
' of the Object-typed helpers beside it.
Partial Public Class ADXWordTaskPane_TableDetailEqualsTotal

    Friend Shared Function FormatText(a As Object, b As Object) As Object
        Return String.Format(DirectCast(a, String), b)
    End Function

    Friend Shared Function ConcatText(a As Object, b As Object) As Object
        Return String.Concat(a, b)
    End Function

    Friend Shared Function GetAppSettings() As Object
        Return My.Settings
    End Function

    Friend Shared Function GetTaskPaneTableDetailShown(a As Object) As Boolean
        Return DirectCast(a, My.MySettings).TaskPane_TableDetailEqualsTotalShown
    End Function

    Friend Shared Sub SetFormVisible(a As Object, b As Boolean)
        DirectCast(a, System.Windows.Forms.Control).Visible = b
    End Sub

    Friend Shared Sub SetObjectVisibility(a As Object, b As Boolean)
        ReportOptions.TaskPaneHelper.StoreTaskPaneVisibility(a, b)
    End Sub

    ''' <summary>Closes the reader of the temporary copy and deletes the copy.</summary>
    Friend Shared Sub DeleteTempXmlWordFile(a As Object, b As Object)
        Dim reader As Pelrevan.Common.CWordReadHelper = DirectCast(a, Pelrevan.Common.CWordReadHelper)
        If reader.docApp IsNot Nothing Then reader.docApp.Dispose()
        If reader.fs IsNot Nothing Then reader.fs.Dispose()
        System.IO.File.Delete(DirectCast(b, String))
    End Sub

    Friend Shared Sub BindReportData(a As Object, b As Object)
        ReportTool.SetReportData(DirectCast(a, Reporting.Report), b)
    End Sub

    Friend Shared Sub ResetReport(a As Object)
        ReportTool.ReportUnMulitSelect(DirectCast(a, Reporting.Report))
    End Sub

    ''' <summary>Binds the pane's grids and opens or closes their groups.</summary>
    Private NotInheritable Class ReportTool
        ''' <summary>Binds the rows (a list or a DataTable); Nothing clears the grid.</summary>
        Friend Shared Sub SetReportData(rpt As Reporting.Report, data As Object)
            rpt.BeginUpdate()
            If data Is Nothing Then rpt.DeleteRows()
            rpt.DataBind(data)
            rpt.EndUpdate()
        End Sub

        ''' <summary>Opens (or closes) the groups of the given level.</summary>
        Friend Shared Sub ReportMulitSelect(rpt As Reporting.Report, Optional level As Integer = 0, Optional expanded As Boolean = True)
            rpt.ExpandedGroup(level, expanded)
        End Sub

        ''' <summary>Drops the selection of the grid.</summary>
        Friend Shared Sub ReportUnMulitSelect(rpt As Reporting.Report)
            rpt.ClearSelection()
        End Sub
    End Class

    ''' <summary>Fills the explanation workbook.</summary>
    Private NotInheritable Class FillApp
        ''' <summary>Empties the values of the used cells of the sheet; formats stay.</summary>
        Friend Shared Sub CellClear(sheet As OfficeOpenXml.ExcelWorksheet)
            If sheet.Dimension IsNot Nothing Then sheet.Cells(sheet.Dimension.Address).Value = Nothing
        End Sub
    End Class

    ''' <summary>Runs a query on the SQLite database of the connection string.</summary>
    Private NotInheritable Class DbHelper
        Friend Shared Function Query(connectionString As String, sql As String) As DataTable
            Dim dt As New DataTable()
            Using conn As New SQLiteConnection(connectionString), adapter As New SQLiteDataAdapter(sql, conn)
                adapter.Fill(dt)
            End Using
            Return dt
        End Function
    End Class

End Class
