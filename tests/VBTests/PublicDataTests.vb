Imports System.Net
Imports Pelrevan.Common
Imports Pelrevan.Tools

''' <summary>
''' Public data: the stock-information server's keyword search and announcement query
''' (002 CCninfo, as 006 CompanyFinance.ReportLoader calls it) against stubs/LocalServices on
''' 127.0.0.1:48080, and the listed-company statements in MariaDB on 127.0.0.1:43306 (the company
''' 000999 of stubs/LocalServices/data/cninfo.json and tests/mariadb-setup.sh). Needs
''' tests/start-services.sh.
''' </summary>
Public Class PublicDataTests
    Private Const Services As String = "http://127.0.0.1:48080"

    Public Sub New()
        Pelrevan.Common.My.MySettings.Default.CninfoUrl = Services
    End Sub

    ''' <summary>Word started for the public-data pane, with the pane shown, the given saved dates and no data-server session yet; returns the session field.</summary>
    Private Function StartWithNoSession(dateList As String) As Reflection.FieldInfo
        Pelrevan.Tools.My.MySettings.Default.GrabSqlServer = "127.0.0.1"
        Pelrevan.Tools.My.MySettings.Default.LoginJsonUrl = Services & "/api/loginuser.json"
        StartWord(Nothing)
        Dim session = WordAsm.GetType("WordAddin.AppGlobals").GetField("ActiveSession")
        session.SetValue(Nothing, Nothing)
        Settings()("TaskPane_PelrevanPublicDataShown") = True
        Settings()("PublicData_DateList") = dateList
        Return session
    End Function

    <UiFact>
    Public Sub KeywordSearch_FindsTheCompanyOfTheDataFile()
        Dim found = New CCninfo.CdetailOfQuery("示例").keyBoardList
        Assert.Equal("000999", found.code)
        Assert.Equal("gssz0000999", found.orgId)
        Assert.Null(New CCninfo.CdetailOfQuery("no such company").keyBoardList)
    End Sub

    <UiFact>
    Public Sub Announcements_AreListedForTheStockAndPeriod_NewestFirst()
        Dim page = New CCninfo.CclassifiedAnnouncements("000999", "2023-01-01~2023-12-31", 1, "").classifiedAnnouncementlist
        Assert.Equal({"2023年半年度报告", "2022年年度报告"}, page.announcements.Select(Function(a) a.announcementTitle).ToArray())
        Assert.Equal(1, page.totalpages)
        Assert.Null(New CCninfo.CclassifiedAnnouncements("000999", "2023-01-01~2023-12-31", 2, "").classifiedAnnouncementlist.announcements)
    End Sub

    <UiFact>
    Public Sub Statement_IsLoadedFromMariaDB_ForTheCompany()
        Pelrevan.Tools.My.MySettings.Default.GrabSqlServer = "127.0.0.1"
        Pelrevan.Tools.My.MySettings.Default.LoginJsonUrl = Services & "/api/loginuser.json"
        StartWord(Nothing)
        WordAsm.GetType("WordAddin.AppGlobals").GetField("ActiveSession").SetValue(Nothing, New CSqlconfig.NetWorkSugarDb().DB)
        ' The pane's statement load: the companies by stock code, then one table per statement.
        Dim load = WordAsm.GetType("CompanyFinance.ReportLoader").GetMethods().Single(Function(m) m.Name = "LoadReportsAsync" AndAlso m.GetParameters()(0).ParameterType Is GetType(List(Of String)))
        Dim tables = DirectCast(load.Invoke(Nothing, {New List(Of String) From {"000999"}, New List(Of Date) From {New Date(2023, 12, 31)}, CByte(1)}), Task(Of Dictionary(Of Byte, DataTable)))
        Dim profit = Pumped(tables)(2)
        ' One column per company and chosen year end, one row per item.
        Assert.Equal({"name", "示例科技 2023-12-31"}, profit.Columns.Cast(Of DataColumn).Select(Function(c) c.ColumnName))
        Assert.Equal("5600000.00", profit.Rows.Cast(Of DataRow).Single(Function(r) CStr(r("name")) = "营业收入")(1))
    End Sub

    <UiFact>
    Public Sub Pane_OnLoad_OpensTheDataServerSession()
        Dim session = StartWithNoSession("2000-12-31")
        Dim pane As New Pelrevan.Word.ADXWordTaskPane_PelrevanPublicData()
        Try
            ' The load reads the style list and the account grid from the settings database, then
            ' opens the session of the data server, which the pane's searches query.
            pane.Show()
            Assert.True(WaitFor(Function() session.GetValue(Nothing) IsNot Nothing))
            Dim db = DirectCast(session.GetValue(Nothing), SqlSugar.SqlSugarClient)
            Assert.Equal("示例科技", db.Queryable(Of CHangyeData.CCompany)().Where(Function(c) c.serialNo = "000999").First().shortName)
        Finally
            pane.Dispose()
        End Try
    End Sub

    <UiFact>
    Public Sub Pane_OnFirstUse_WithNoSavedDates_StillLoads()
        ' No search has saved its dates yet.
        Dim session = StartWithNoSession("")
        Dim pane As New Pelrevan.Word.ADXWordTaskPane_PelrevanPublicData()
        Try
            ' The load keeps the default years and goes on to open the data server's session.
            pane.Show()
            Assert.True(WaitFor(Function() session.GetValue(Nothing) IsNot Nothing, 10))
        Finally
            pane.Dispose()
        End Try
    End Sub

    <UiFact>
    Public Sub Pane_AccountSearch_ReadsTheCustomDatesBackFromTheirCheckedEntries()
        Pelrevan.Tools.My.MySettings.Default.GrabSqlServer = "127.0.0.1"
        Pelrevan.Tools.My.MySettings.Default.LoginJsonUrl = Services & "/api/loginuser.json"
        StartWord(Nothing)
        Settings()("TaskPane_PelrevanPublicDataShown") = True
        Settings()("PublicData_DateStyle") = CByte(2)
        Settings()("PublicData_DateList") = "2022-12-31|2023-06-30"
        Dim pane As New Pelrevan.Word.ADXWordTaskPane_PelrevanPublicData()
        Try
            pane.Show() ' its load checks the saved custom dates in their list and opens the data server's session
            Assert.True(WaitFor(Function() WordAsm.GetType("WordAddin.AppGlobals").GetField("ActiveSession").GetValue(Nothing) IsNot Nothing))
            DirectCast(Member(pane, "SearchAccountRadio"), Norneto.Windows.Forms.RadioButton).Checked = True
            Dim seen = Boxes.Count
            DirectCast(Member(pane, "SearchInfo"), DevComponents.DotNetBar.ButtonX).PerformClick()
            Assert.Equal(New Date(2022, 12, 31).ToString() & "|" & New Date(2023, 6, 30).ToString(), Settings()("PublicData_DateList"))
            ' The account grid is saved to the settings database it was bound from, with no error box.
            Assert.Empty(Boxes.Skip(seen))
        Finally
            pane.Dispose()
        End Try
    End Sub

    <UiFact>
    Public Sub UnreachableServer_SearchFailsWithAWebError()
        Pelrevan.Common.My.MySettings.Default.CninfoUrl = "http://127.0.0.1:9"
        Assert.Throws(Of WebException)(Function() New CCninfo.CdetailOfQuery("示例"))
    End Sub
End Class
