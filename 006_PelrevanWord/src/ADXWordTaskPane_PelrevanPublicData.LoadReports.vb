' Loads announcement reports asynchronously for the given release types and dates, then hands the
' resulting tables to the pane's UI thread for display.
Imports AddinExpress.WD

Partial Public Class ADXWordTaskPane_PelrevanPublicData
    Inherits ADXWordTaskPane

    Private Async Function LoadReportAsync(发布类型列表 As List(Of String), 发布日期列表 As List(Of Date)) As Task
        Dim tmpAnnouncement As Dictionary(Of Byte, DataTable) = New Dictionary(Of Byte, DataTable)
        ' The saved setting is passed to the loader as its third argument.
        Dim tmpTimeFirst As Byte = My.Settings.PublicData_TimeFirst

        tmpAnnouncement = Await CompanyFinance.ReportLoader.LoadReportsAsync(发布类型列表, 发布日期列表, tmpTimeFirst)
        ' Invoke runs the display update on the thread that owns the pane's controls.
        Me.Invoke(New RefreshCallback(Sub()
                                          加载最新发布(tmpAnnouncement)
                                      End Sub))
    End Function

End Class
