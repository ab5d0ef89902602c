Imports Pelrevan.Tools

''' <summary>
''' 005 Pelrevan.Tools jobs against copies of the shipped databases (Db\ in the test output) and the
''' MariaDB stand-in of the grab server (tests/mariadb-setup.sh; stubs/LocalServices on port 48080).
''' One class, so the tests run one after another: CDoSql keeps its client in shared state.
''' </summary>
Public Class PelrevanToolsTests

    ''' <summary>
    ''' Step order matters here: the setting starts at False, a query of the data server runs, and
    ''' only then is True written, so the read-back shows that an update still reaches the settings
    ''' database after the data-server client has been used; the last update puts False back.
    ''' </summary>
    <UiFact>
    Public Sub UpdateValueToSettingDB_SavesAfterAQueryOfTheDataServer()
        Dim shown = Boxes.Count ' the watcher answers an error box, should the update show one
        ' The group is read before each update, the same order the other update tests here keep.
        CDoSql.SearchSetDbToDic("FShowView_Set")
        CDoSql.UpdateValueToSettingDB(New List(Of CSettings) From {New CSettings With {.Style = "FShowView_Set", .SetName = "HideMakeTemplateGroup", .Value = "False"}})
        Pelrevan.Tools.My.MySettings.Default.GrabSqlServer = "127.0.0.1"
        Pelrevan.Tools.My.MySettings.Default.LoginJsonUrl = "http://127.0.0.1:48080/api/loginuser.json"
        ' This is the same data-server query that MyGrabSqlClient_ReachesTheDataServer checks,
        ' sent to the local server set just above.
        CDoSql.QueryDbToDT("select count(*) as n from company", 0)
        CDoSql.UpdateValueToSettingDB(New List(Of CSettings) From {New CSettings With {.Style = "FShowView_Set", .SetName = "HideMakeTemplateGroup", .Value = "True"}})
        Assert.Equal("True", CDoSql.SearchSetDbToDic("FShowView_Set")("HideMakeTemplateGroup"))
        ' Restoring False means later tests in this class still read the starting value.
        CDoSql.UpdateValueToSettingDB(New List(Of CSettings) From {New CSettings With {.Style = "FShowView_Set", .SetName = "HideMakeTemplateGroup", .Value = "False"}})
    End Sub

    <UiFact>
    Public Sub SearchSetDbToDic_ReadsAGroupOfSettings()
        Dim dic = CDoSql.SearchSetDbToDic("SqlConnString")
        ' The only key read here is the Chinese setting name, and its value is the settings
        ' database's connection string, relative to the output folder.
        Assert.Equal("Data Source = Db\CVSetting.db;", dic("未定义的配置"))
    End Sub

    <UiFact>
    Public Sub UpdateValueToSettingDB_ChangesTheValueOfAStyleAndName()
        CDoSql.SearchSetDbToDic("FShowView_Set")
        ' The starting value is not checked, so this holds whether ShowBookMark was already True
        ' or not.
        CDoSql.UpdateValueToSettingDB(New List(Of CSettings) From {New CSettings With {.Style = "FShowView_Set", .SetName = "ShowBookMark", .Value = "True"}})
        Assert.Equal("True", CDoSql.SearchSetDbToDic("FShowView_Set")("ShowBookMark"))
    End Sub

    <UiFact>
    Public Sub UpdateValueToSettingDB_AddsNoMissingSetting()
        CDoSql.SearchSetDbToDic("FShowView_Set")
        ' The name is missing from the group, so the update has no row to change and adds none;
        ' the reread therefore lacks the key.
        CDoSql.UpdateValueToSettingDB(New List(Of CSettings) From {New CSettings With {.Style = "FShowView_Set", .SetName = "NoSuchControl", .Value = "x"}})
        Dim dic = CDoSql.SearchSetDbToDic("FShowView_Set")
        ' A Function lambda is needed because the dictionary indexer returns a value.
        Assert.Throws(Of KeyNotFoundException)(Function() dic("NoSuchControl"))
    End Sub

    <UiFact>
    Public Sub QueryDbToDT_ReadsATableWithACondition()
        Dim dt = CDoSql.QueryDbToDT("settings", "Style='SqlConnString'")
        Assert.Equal("未定义的配置", dt.Rows.Cast(Of DataRow).Single()("SetName"))
    End Sub

    <UiFact>
    Public Sub BatchExeSqlListToDB_RunsTheStatementsInOrder()
        ' The delete clears any row left by an earlier run, which keeps Single from failing; the
        ' update runs after the insert, so Notes = "second" only if the three ran in list order.
        CDoSql.BatchExeSqlListToDB(New List(Of String) From {
            "delete from ParApplyTextList where Style = 'VBTests'",
            "insert into ParApplyTextList (Style, Fengefu) values ('VBTests', '、')",
            "update ParApplyTextList set Notes = 'second' where Style = 'VBTests'"})
        Dim dt = CDoSql.QueryDbToDT("ParApplyTextList", "Style='VBTests'")
        Assert.Equal("second", dt.Rows.Cast(Of DataRow).Single()("Notes"))
    End Sub

    <UiFact>
    Public Sub SaveFrmSet_ValuesSurviveAReload()
        Using f = CurrencyChangePanel()
            ' The load goes through StartAndWaitForPool, so the asserts see the controls only
            ' after InitionalFrm has filled them.
            StartAndWaitForPool(Sub() CToolUtils.InitionalFrm("FOther_CurrencyChange", f))
            ' The shipped value is checked before any change, so the reload below shows the saved
            ' values rather than a leftover state of this form.
            Assert.True(CType(f.Controls("Baoliu2shu"), CheckBox).Checked) ' the shipped value
            f.Controls("AddThousandNoEndwith").Text = "万元"
            CType(f.Controls("LastIsDanwei"), CheckBox).Checked = True
            f.Controls("StartComboBox").Text = "千元"
            CToolUtils.SaveFrmSet("FOther_CurrencyChange", f, New List(Of String) From {"StartComboBox", "EndComboBox"})
        End Using
        ' This is a fresh panel with the same control names, so the values can only come back from
        ' the saved settings.
        Using g = CurrencyChangePanel()
            StartAndWaitForPool(Sub() CToolUtils.InitionalFrm("FOther_CurrencyChange", g))
            Assert.Equal("万元", g.Controls("AddThousandNoEndwith").Text)
            Assert.True(CType(g.Controls("LastIsDanwei"), CheckBox).Checked)
            Assert.Equal("千元", g.Controls("StartComboBox").Text)
        End Using
    End Sub

    <UiFact>
    Public Sub MyGrabSqlClient_ReachesTheDataServer()
        Pelrevan.Tools.My.MySettings.Default.GrabSqlServer = "127.0.0.1"
        Pelrevan.Tools.My.MySettings.Default.LoginJsonUrl = "http://127.0.0.1:48080/api/loginuser.json"
        ' The connection string is built from GrabSqlServer as set above, on the MariaDB port.
        Assert.Contains("Server=127.0.0.1;Port=43306;", New CSqlconfig.MyGrabSqlClient().Connstr)
        Dim dt = CDoSql.QueryDbToDT("select count(*) as n from company", 0)
        ' A count(*) query gives exactly one row.
        Assert.Equal(1, dt.Rows.Count)
    End Sub

    ''' <summary>The controls of FOther_CurrencyChange's settings panel: combo boxes, check boxes, a text box.</summary>
    Private Shared Function CurrencyChangePanel() As Form
        ' The tests find each control by its Name, so these names must match the ones the panel's
        ' settings are stored under.
        Dim f As New Form()
        f.Controls.AddRange(New Control() {
            New ComboBox With {.Name = "StartComboBox"}, New ComboBox With {.Name = "EndComboBox"},
            New CheckBox With {.Name = "LastIsDanwei"}, New CheckBox With {.Name = "Baoliu2shu"},
            New TextBox With {.Name = "AddThousandNoEndwith"}})
        Return f
    End Function
End Class
