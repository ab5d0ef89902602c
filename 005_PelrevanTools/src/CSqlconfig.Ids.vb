Imports SqlSugar

Partial Public Class CSqlconfig
    ''' <summary>The connection of the settings database (CVSetting.db).</summary>
    Public Const localcon As String = "SettingCVsqliteId"

    ''' <summary>
    ''' The other connection ids callers ask for, each joined to the database its tables live in.
    ''' </summary>
    Private Shared ReadOnly IdAliases As New Dictionary(Of String, String()) From {
        {"SettingCVsqliteId", {"1", "LocalConfigId", "", "SystemConfig", "Template", "Collection", "CONFIG_ID", "CONNECTION_CONFIG_ID", "ConfigId", "Config"}},
        {"Id2", {"2", "Jiaoyan", "JiaoyanDb", "JiaoyanRecord", "main", "#49894"}},
        {"Id3", {"3", "DefaultConfigId"}},
        {"grabSql", {"0"}}}

    Friend Shared Function WithIdAliases(configs As List(Of ConnectionConfig)) As List(Of ConnectionConfig)
        Return configs.Concat(From c In configs Where IdAliases.ContainsKey(CStr(c.ConfigId))
                              From id In IdAliases(CStr(c.ConfigId))
                              Select New ConnectionConfig() With {.ConfigId = id, .DbType = c.DbType, .ConnectionString = c.ConnectionString,
                                  .IsAutoCloseConnection = c.IsAutoCloseConnection, .InitKeyType = c.InitKeyType}).ToList()
    End Function
End Class
