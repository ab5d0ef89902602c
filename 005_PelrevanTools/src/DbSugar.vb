Imports SqlSugar

''' <summary>
''' The settings database (CVSetting.db) as one connection.
''' </summary>
Public Module DbSugar
    Public ReadOnly Property Db As SqlSugarProvider
        Get
            Return New CSqlconfig.localSqlitSugarDb().DB.GetConnection(CSqlconfig.localcon)
        End Get
    End Property
End Module
