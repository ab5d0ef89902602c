' Handles the task pane's search button. It checks for an active session, picks one of three query
' modes from the radio buttons and gathers the inputs that mode needs. It then shows a shared
' results form and fills it. Modes 0 and 1 work on a list of matching company names, while mode 2
' works on saved account selections and a date list and loads its tables asynchronously. A failed
' precondition shows a notification and returns before the form appears.
Imports Pelrevan.Common
Imports Pelrevan.Common.CHangyeData
Imports Pelrevan.Tools
Imports SqlSugar

Partial Public Class ADXWordTaskPane_PelrevanPublicData
    Inherits AddinExpress.WD.ADXWordTaskPane

    Private Async Sub OnSearchClickAsync(sender As Object, e As EventArgs) Handles SearchInfo.Click
        If WordAddin.AppGlobals.ActiveSession Is Nothing Then
            CToolUtils.NotisFyShow(Nothing, "当前没有可用的数据连接!", System.Windows.Forms.ToolTipIcon.Error, 200)
            Return
        End If
        Dim name As String = SearchStocksText.Text
        ' The company-info radio gives 0 and the report radio gives 1; when neither is checked the
        ' mode is 2.
        Dim _Querytype As Byte = If(SearchCompanyinfoRadio.Checked, 0, If(SearchReportRadio.Checked, 1, 2))
        Dim StocksCompanyList As List(Of String) = Nothing
        Dim allHangyeDate As List(Of Date) = Nothing
        Dim allAccountHangyeDate As List(Of CAccountSearch) = Nothing
        Select Case _Querytype
            Case 0, 1
                StocksCompanyList = CompanyFinance.ReportLoader.GetDistinctMatches(name)
                If StocksCompanyList Is Nothing OrElse StocksCompanyList.Count = 0 Then
                    Return
                End If
                ' A broad search only reports its count. For example, 31 matches show a notice and
                ' open no form, while 30 matches go on.
                If StocksCompanyList.Count > 30 Then
                    CToolUtils.NotisFyShow(Nothing, $"上市公司信息查询结果共{StocksCompanyList.Count}条信息！", System.Windows.Forms.ToolTipIcon.Info, 200)
                    Return
                End If
                If _Querytype = 1 Then
                    allHangyeDate = BuildPublicDateList()
                    If allHangyeDate Is Nothing Then
                        CToolUtils.NotisFyShow(Nothing, "查询日期数据不存在!", System.Windows.Forms.ToolTipIcon.Error, 200)
                        Return
                    End If
                End If
            Case 2
                ' The account selections are saved first so the query below reads the current
                ' edits. It keeps only rows whose Selectitem equals 1 and whose Accounts is not
                ' empty.
                CToolUtils.SaveSqlitToDatabase(AccountSearchReport)
                allHangyeDate = BuildPublicDateList()
                allAccountHangyeDate = WordAddin.AppGlobals.SqlClient.GetConnection("CONFIG_ID").Queryable(Of CAccountSearch)().Where(Function(it) it.Selectitem.Equals(1) AndAlso Not SqlFunc.IsNullOrEmpty(it.Accounts)).ToList()
                If allHangyeDate Is Nothing OrElse allAccountHangyeDate.Count = 0 Then
                    CToolUtils.NotisFyShow(Nothing, "查询数据不存在或者不完整!", System.Windows.Forms.ToolTipIcon.Error, 200)
                    Return
                End If
        End Select

        ' The form is created once and reused on later searches through FPublicDataFrm.
        If FPublicDataFrm Is Nothing Then
            FPublicDataFrm = New FPublicData_StocksCompany()
        End If
        Dim reportFrm As FPublicData_StocksCompany = FPublicDataFrm
        reportFrm.CurrentSearchStyle = _Querytype
        reportFrm.Show()
        reportFrm.Text = "上市公司查询结果"
        ' _accountReports is rebuilt on each search from the five report objects of the shared
        ' form.
        _accountReports = New Reporting.Report() {reportFrm.CompanyInfoReport, reportFrm.liabilityReport, reportFrm.ProfitReport, reportFrm.CashReport, reportFrm.financialindexReport}

        Select Case _Querytype
            Case 0
                LoadCompanies(StocksCompanyList, FPublicDataFrm)
            Case 1
                allHangyeDate = BuildPublicDateList()
                ' The form stays minimized while pages are published and announcements are
                ' queried, and it is restored to normal at the end.
                reportFrm.WindowState = System.Windows.Forms.FormWindowState.Minimized
                PublishPages(StocksCompanyList, allHangyeDate)
                RunAnnouncementQuery(StocksCompanyList, allHangyeDate)
                reportFrm.Refresh()
            Case Else
                ' Both patterns are tested. If either fails to match, the user is asked whether to
                ' continue. Answering No returns with the form still shown.
                If Not _cellTextRegex.IsMatch(name) Or Not _numberRegex.IsMatch(name) Then
                    If System.Windows.Forms.MessageBox.Show(String.Format("查询内容格式不符合要求，是否继续查询？{0}", If(Not My.Settings.publicDataSet_SearchAccountResultNums, "（查询结果较多时可能需要较长时间）", "")), "提示", System.Windows.Forms.MessageBoxButtons.YesNo, System.Windows.Forms.MessageBoxIcon.Question) <> System.Windows.Forms.DialogResult.Yes Then
                        reportFrm.Text = "上市公司信息"
                        Return
                    End If
                End If
                reportFrm.FinancePanel.Select()
                ' Awaiting keeps the UI thread free while the tables load. The byte-keyed result
                ' goes straight to ShowReportTables.
                Dim result As Dictionary(Of Byte, DataTable) = Await CompanyFinance.ReportLoader.LoadReportsAsync(allAccountHangyeDate, allHangyeDate, name)
                ShowReportTables(result)
        End Select

        ' Only modes that did not return early reach this reset of the title and window state.
        reportFrm.Text = "上市公司信息"
        reportFrm.WindowState = System.Windows.Forms.FormWindowState.Normal
        reportFrm = Nothing
    End Sub

End Class
