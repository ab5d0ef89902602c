Imports Newtonsoft.Json.Linq
Imports SqlSugar

''' <summary>
''' Builds connection strings and SqlSugar clients for three local SQLite databases in the
''' application's Db folder and for one remote MySQL database. The shared properties create a new
''' helper object on every read, so nothing is cached between calls. The MySQL string relies on
''' CUserInfo, which downloads JSON from a configured URL to get the user name and password. Reading
''' MySql_grabClientConnstr or NetWorkSugarDb.DB therefore makes a network request each time.
''' localSqlitSugarDb and NetWorkSugarDb hand out a fresh SqlSugarClient per DB read, with
''' connections closed automatically and keys read from entity attributes.
''' </summary>
Public Class CSqlconfig
    Public Shared ReadOnly Property Sqlite_SettingConnstr As String
        Get
            ' The path is built from the application base directory rather than the current
            ' working directory, so it does not depend on where the process was launched.
            Dim con As New SqliteClient(AppDomain.CurrentDomain.BaseDirectory + "\Db\CVSetting.db")
            Return con.Connstr
        End Get
    End Property
    Public Shared ReadOnly Property MySql_grabClientConnstr As String
        Get
            ' Constructing MyGrabSqlClient runs the CUserInfo download, so any network or JSON
            ' failure surfaces here as an exception.
            Dim cc As New MyGrabSqlClient()
            Return cc.Connstr
        End Get
    End Property
    Public Shared ReadOnly Property Sqlite_JiaoyanSetConnstr As String
        Get
            Dim con As New SqliteClient(AppDomain.CurrentDomain.BaseDirectory + "\Db\CCheck.db")
            Return con.Connstr
        End Get
    End Property
    Public Shared ReadOnly Property Sqlite_SqlitUpdateSettingConnstr As String
        Get
            Dim con As New SqliteClient(AppDomain.CurrentDomain.BaseDirectory + "\Db\CUpdate.db")
            Return con.Connstr
        End Get
    End Property

    Public Class CUserInfo
        Public Property success As String
        Public Property password As String
        Public Property _user As String

        Public Sub New()
            '通过访问指定网址，这个网址的指定对象关联着我们要推送的软件信息等，直接下载到内存。
            Dim Url As String = My.Settings.LoginJsonUrl
            Dim cLient As New System.Net.WebClient()
            ' DownloadString blocks until the whole response arrives and throws on network or HTTP
            ' errors; nothing here catches them.
            Dim content As String = cLient.DownloadString(New Uri(Url))
            '导入JSON，使用JObject在内存中构造JSON
            Dim oJson As JObject = JObject.Parse(content)
            ' If a key is absent, SelectToken or the indexer returns Nothing and the following
            ' ToString throws, so the response must contain success, password and user.
            success = oJson.SelectToken("success").ToString()
            password = oJson("password").ToString()
            _user = oJson("user").ToString()
        End Sub

    End Class

    Public Class MyGrabSqlClient
        Public Property success As String
        Public Property server As String
        Public Property _port As String
        Public Property _uid As String
        Public Property database As String
        Public Property password As String
        Public Property Connstr As String

        ''' <summary>
        ''' Credentials come from the downloaded JSON, while the server comes from application
        ''' settings; port and database name are fixed.
        ''' </summary>
        Public Sub New()
            Dim userInfo As New CUserInfo()
            password = userInfo.password
            _uid = userInfo._user

            server = My.Settings.GrabSqlServer
            _port = 43306
            database = "sampledatadb"
            ' With server S, user U and password P this yields
            ' "Server=S;Port=43306;Uid=U;Pwd=P;Database=sampledatadb;Allow User Variables=True;".
            ' The last option lets SQL text contain @variables.
            Connstr = String.Format("Server={0};Port={1};Uid={2};Pwd={3};Database={4};Allow User Variables=True;", server, _port, _uid, password, database)
        End Sub

    End Class

    Public Class SqliteClient
        Public Property DBName As String
        Public Property Attachsdb As String
        Public Property Connstr As String

        Public Sub New(_DBPath As String, Optional _AttachsdbPath As String = Nothing)
            DBName = _DBPath
            Attachsdb = _AttachsdbPath
            ' For "C:\app\Db\a.db" with no attach path this gives "Data Source = C:\app\Db\a.db;",
            ' and adding "b.db" appends "Attachsdb=b.db".
            Connstr = String.Format("Data Source = {0};{1}", _DBPath, If(_AttachsdbPath Is Nothing, "", "Attachsdb=" + _AttachsdbPath))

        End Sub

    End Class


    Public Class localSqlitSugarDb
        Public ReadOnly Property DB As SqlSugarClient
            Get
                Dim sugarDb As SqlSugarClient

                Dim sugarconfigList As New List(Of ConnectionConfig)
                ' The ConfigId strings are the keys callers use to choose one of the three SQLite
                ' databases.
                sugarconfigList.Add(New ConnectionConfig() With {
                    .ConfigId = "SettingCVsqliteId",
                    .DbType = SqlSugar.DbType.Sqlite,
                    .ConnectionString = CSqlconfig.Sqlite_SettingConnstr,
                    .IsAutoCloseConnection = True,
                    .InitKeyType = InitKeyType.Attribute})

                sugarconfigList.Add(New ConnectionConfig() With {
                    .ConfigId = "Id2",
                    .DbType = SqlSugar.DbType.Sqlite,
                    .ConnectionString = CSqlconfig.Sqlite_JiaoyanSetConnstr,
                    .IsAutoCloseConnection = True,
                    .InitKeyType = InitKeyType.Attribute})

                sugarconfigList.Add(New ConnectionConfig() With {
                    .ConfigId = "Id3",
                    .DbType = SqlSugar.DbType.Sqlite,
                    .ConnectionString = CSqlconfig.Sqlite_SqlitUpdateSettingConnstr,
                    .IsAutoCloseConnection = True,
                    .InitKeyType = InitKeyType.Attribute})


                ' Every read of DB builds a new client, so two reads give two independent clients.
                sugarDb = New SqlSugarClient(WithIdAliases(sugarconfigList))

                Return sugarDb
            End Get
        End Property
    End Class

    Public Class NetWorkSugarDb
        Public ReadOnly Property DB As SqlSugarClient
            Get
                Dim sugarDb As SqlSugarClient
                Dim sugarconfig As New ConnectionConfig()
                sugarconfig.ConfigId = "grabSql"
                sugarconfig.DbType = SqlSugar.DbType.MySql
                sugarconfig.ConnectionString = CSqlconfig.MySql_grabClientConnstr
                sugarconfig.IsAutoCloseConnection = True
                sugarconfig.InitKeyType = InitKeyType.Attribute
                ' The single MySQL config is wrapped in a list so it follows the same construction
                ' path as the SQLite client.
                sugarDb = New SqlSugarClient(WithIdAliases(New List(Of ConnectionConfig) From {sugarconfig}))

                Return sugarDb
            End Get
        End Property
    End Class

End Class
