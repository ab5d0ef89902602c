' Loads the table data for one report, company and period on a worker thread, capping the rows at
' 200 unless useLargeLimit asks for up to 1,000,000. GetFirstPage does the querying with the
' report and company queries, the export format and that cap.
Imports Pelrevan.Word
Imports Pelrevan.Common
Imports Pelrevan.Common.Data
Imports Pelrevan.Common.CHangyeData
Imports SqlSugar

Namespace Global.CompanyFinance

Partial Module ReportLoader

    ''' <summary>
    ''' 查询轻简报表的数据
    ''' </summary>
    ''' <remarks></remarks>
    Private Async Function LoadReportTableAsync(reportQuery As ISugarQueryable(Of CReport),
                                                companyQuery As ISugarQueryable(Of CCompany),
                                                reportName As String,
                                                companyName As String,
                                                periodCode As String,
                                                useLargeLimit As Boolean,
                                                exportFormat As Byte) As Task(Of DataTable)

        Dim result As DataTable
        Dim pageNumber As Integer

        '添加“读取全部数据”选项
        Dim maxRows As Integer = If(useLargeLimit, 1000000, 200)

        ' Task.Run keeps the query off the caller's thread; result and pageNumber are locals
        ' captured by the lambda, and result is read only after the Await completes.
        Await Task.Run(Sub()
                           ' The page counter is reset to zero before the first page is requested.
                           pageNumber = 0

                           Dim queryData = reportQuery

                           result = GetFirstPage(queryData, companyQuery, reportName, companyName, periodCode, exportFormat, maxRows, pageNumber)
                       End Sub)

        Return result
    End Function

End Module
End Namespace
