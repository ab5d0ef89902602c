' Prepares Report1 and then Report3, passing Nothing as the data to BindReportData and then
' calling ResetReport on each.
Imports Pelrevan.Common
Imports Pelrevan.Common.CellModel
Imports System.Data.SqlTypes
Imports DevComponents.DotNetBar.SuperGrid
Imports SqlSugar
Imports Pelrevan.Word.CommonModel
Imports Reporting

Partial Public Class ADXWordTaskPane_TableDetailEqualsTotal
    Inherits AddinExpress.WD.ADXWordTaskPane

    Private Sub InitializeControls()
        Dim mainReport As Reporting.Report = Report1
        BindReportData(mainReport, Nothing)
        ResetReport(mainReport)
        ' Clearing the local drops only this reference; Report1 still holds the same report
        ' object.
        mainReport = Nothing
        Dim totalReport As Reporting.Report = Report3
        BindReportData(totalReport, Nothing)
        ResetReport(totalReport)
        totalReport = Nothing
    End Sub

End Class
