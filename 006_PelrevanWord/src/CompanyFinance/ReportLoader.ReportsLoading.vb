' Loads up to four report tables for a set of account searches and report dates, keyed by a byte
' code from 1 to 4. Search entries are grouped by which of four report names their ReportName
' contains, a company filter query is built from searchType, and a date condition string is built
' from ReportDate. Each group then goes to LoadReportTableAsync in turn, sharing the same company
' filter and date condition. The session client is closed once every table has loaded.
Imports Pelrevan.Word
Imports System.Text.RegularExpressions
Imports Pelrevan.Common.CHangyeData
Imports SqlSugar

Namespace Global.CompanyFinance
    Partial Friend Module ReportLoader
        ''' <summary>
        ''' Returns Nothing if more than ten entries match or if any exception is raised.
        ''' </summary>
        Public Async Function LoadReportsAsync(list As List(Of CAccountSearch), ReportDate As List(Of DateTime), searchType As Object) As Task(Of Dictionary(Of Byte, DataTable))
            Try
                Dim DateList As New List(Of String)
                DateList.Add("周报统计信息表")
                DateList.Add("旬报信息表")
                DateList.Add("日报统计信息表")
                DateList.Add("总经理信箱")

                Dim dicDataList As New Dictionary(Of String, String)
                Dim matchCount As Integer

                ' An entry whose ReportName contains several of the names is counted and listed
                ' under each of them. Each group's Accounts values are joined with commas.
                For Each dName As String In DateList
                    Dim listDate = list.FindAll(Function(b) b.ReportName.Contains(dName)).ToList()
                    If listDate.Count > 0 Then
                        dicDataList.Add(dName, String.Join(",", listDate.Select(Function(b) b.Accounts).ToArray()))
                        ' The per-name counts are summed. For example, six weekly matches plus
                        ' five daily matches give 11, which stops the load below.
                        matchCount += listDate.Distinct().Count()
                    End If
                Next

                If matchCount > 10 Then
                    Pelrevan.Word.CToolUtils.NotisFyShow(Nothing, "", ToolTipIcon.Error, 200)
                    Return Nothing
                End If

                Dim sqlWhere As ISugarQueryable(Of CCompany) = Nothing
                Dim dic As New Dictionary(Of Byte, DataTable)

                ' The shared active session is treated as a SqlSugarClient. It is closed and
                ' released after the loop.
                Dim CurrentSqlSugarClient As SqlSugarClient = CType(WordAddin.AppGlobals.ActiveSession, SqlSugarClient)

                ' The secondary pattern is checked first, so it wins when both patterns match. Its
                ' distinct match values are compared with DaLeiIndex.
                If _secondaryPattern.IsMatch(searchType) Then
                    Dim position = _secondaryPattern.Matches(searchType).Cast(Of Object)().Select(Function(a) CType(a, Match)).Select(Function(a) a.Value).Distinct().ToList()
                    Dim tradeTypeQuery = CurrentSqlSugarClient.Queryable(Of CTradeType)().Where(Function(a) position.Contains(a.DaLeiIndex)).Select("")
                    Dim joinCompanyQuery = CurrentSqlSugarClient.Queryable(Of CCompany)().Select("")
                    ' The right join keeps every company, pairing it with a trade type only when
                    ' "DaLeiName-ZhongLeiName" equals its tradeType. The non-empty DaLeiName
                    ' filter then drops companies without a pair. For example, tradeType "A-B"
                    ' pairs with DaLeiName "A" and ZhongLeiName "B".
                    sqlWhere = CurrentSqlSugarClient.Queryable(Of CTradeType, CCompany)(tradeTypeQuery, joinCompanyQuery, JoinType.Right, Function(cty, cpy) SqlFunc.MergeString(cty.DaLeiName, "-", cty.ZhongLeiName).Equals(cpy.tradeType)).Where(Function(cty) Not SqlFunc.IsNullOrEmpty(cty.DaLeiName)).Select(Of CCompany)(Function(cty, cpy) New CCompany With {.id = cpy.id, .shortName = cpy.shortName, .serialNo = cpy.serialNo, .tradeType = cpy.tradeType})
                ElseIf _primaryPattern.IsMatch(searchType) Then
                    ' Distinct primary-pattern matches are used as company serial numbers.
                    Dim serialnos As List(Of String) = GetDistinctMatches(searchType)
                    sqlWhere = CurrentSqlSugarClient.Queryable(Of CCompany)().Where(Function(a) serialnos.Contains(a.serialNo)).Select("")
                Else
                    ' With no pattern match, every company is included.
                    sqlWhere = CurrentSqlSugarClient.Queryable(Of CCompany)().Select("")
                End If

                ' The first ten characters of updateTime are read as Unix seconds and formatted as
                ' a day. That day is compared with each requested date, formatted invariantly. Two
                ' dates give two quoted values joined by "','".
                Dim s As String = String.Format(" 1=1  and FROM_UNIXTIME(LEFT(updateTime,10),'%Y/%m/%d') in ('{0}') ", String.Join("','", ReportDate.Select(Function(d) d.ToString("yyyy/MM/dd", Global.System.Globalization.CultureInfo.InvariantCulture))))
                Dim reportTag As String = CStr(IIf(My.Settings.PublicData_TimeFirst = 1, "", ""))
                Dim useNewFormat As Boolean = My.Settings.publicDataSet_SearchAccountResultNums

                For Each item As KeyValuePair(Of String, String) In dicDataList
                    Dim key As String = item.Key
                    Dim reportQuery As ISugarQueryable(Of CReport)
                    ' The byte keys are fixed per report (1 weekly, 2 ten-day, 3 daily, 4
                    ' mailbox). The keys in dicDataList are unique, so each dic.Add runs at most
                    ' once per code.
                    Select Case key
                        Case "周报统计信息表"
                            reportQuery = CurrentSqlSugarClient.Queryable(Of CReport)().AS("周报统计信息表")
                            dic.Add(1, Await LoadReportTableAsync(reportQuery, sqlWhere, reportTag, dicDataList("周报统计信息表"), s, useNewFormat, 1))
                        Case "旬报信息表"
                            reportQuery = CurrentSqlSugarClient.Queryable(Of CReport)().AS("旬报信息表")
                            dic.Add(2, Await LoadReportTableAsync(reportQuery, sqlWhere, reportTag, dicDataList("旬报信息表"), s, useNewFormat, 2))
                        Case "日报统计信息表"
                            reportQuery = CurrentSqlSugarClient.Queryable(Of CReport)().AS("日报统计信息表")
                            dic.Add(3, Await LoadReportTableAsync(reportQuery, sqlWhere, reportTag, dicDataList("日报统计信息表"), s, useNewFormat, 3))
                        Case "总经理信箱"
                            reportQuery = CurrentSqlSugarClient.Queryable(Of CReport)().AS("总经理信箱")
                            dic.Add(4, Await LoadReportTableAsync(reportQuery, sqlWhere, reportTag, dicDataList("总经理信箱"), s, useNewFormat, 4))
                    End Select
                Next

                ' Each table is awaited in sequence before the client is closed.
                CurrentSqlSugarClient.Close()
                CurrentSqlSugarClient = Nothing
                Return dic
            Catch ex As Exception
                MessageBox.Show(ex.ToString(), "", MessageBoxButtons.OK, MessageBoxIcon.Hand)
                Return Nothing
            End Try
        End Function
    End Module
End Namespace
