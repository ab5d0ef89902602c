' Wraps SqlSugar calls that read database rows as dictionaries, DataTables or JSON strings, and
' that save lists, DataTables or raw SQL statements. Every method first replaces the shared
' AppPaths.PathConfig.ReservedPath with a freshly built database object and then takes a
' connection from it by id, so all calls share that field and the last call's object is the one
' left in it. In the query methods, a ConfigId above zero selects the local SQLite object and zero
' or less selects the network one. Methods with a Try show the exception in a message box and
' return Nothing or False, while the others let errors reach the caller.
Imports Pelrevan.Common
Imports SqlSugar

Public Class CDoSql
    ''' <summary>
    ''' Returns a SetName-to-Value map for one Style. The Style is bound as a parameter, and only
    ''' those two columns are read. With no Try, database errors reach the caller.
    ''' </summary>
    Public Shared Function SearchSetDbToDic(ByVal WhereSearchStyle As String) As Dictionary(Of String, Object)
        AppPaths.PathConfig.ReservedPath = New CSqlconfig.localSqlitSugarDb().DB
        Dim dic As Dictionary(Of String, Object) = AppPaths.PathConfig.ReservedPath.GetConnection(CSqlconfig.localcon).Queryable(Of CSettings).Select("SetName,Value").Where("Style=@Style", New With {.Style = WhereSearchStyle}).ToDictionary(Function(it) it.SetName, Function(it) it.Value)
        Return dic
    End Function
    Public Shared Sub UpdateValueToSettingDB(ByVal SetValues As List(Of CSettings))
        Try
            AppPaths.PathConfig.ReservedPath = New CSqlconfig.localSqlitSugarDb().DB
            For Each item As CSettings In SetValues
                ' This method sets ReservedPath to the local SQLite database before updating.
                ' Rows are matched on both SetName and Style, and only Value changes. A pair with
                ' no row updates nothing, and an error stops the loop with earlier items kept.
                AppPaths.PathConfig.ReservedPath.GetConnection(CSqlconfig.localcon).Updateable(Of CSettings)().SetColumns("Value", item.Value).Where("SetName=@SetName and Style=@Style", New With {.SetName = item.SetName, .Style = item.Style}).ExecuteCommand()
            Next
        Catch ex As Exception
            MessageBox.Show(ex.ToString, "删除错误", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' WhereSql is passed as raw SQL text against the table named by TableName. With the default
    ''' ConfigId 1 the local object is used and with 0 the network one, and the same id then picks
    ''' the connection.
    ''' </summary>
    Public Shared Function QueryDbToDT(ByVal TableName As String, ByVal WhereSql As String, Optional ConfigId As Integer = 1) As DataTable
        Try
            If ConfigId > 0 Then
                AppPaths.PathConfig.ReservedPath = New CSqlconfig.localSqlitSugarDb().DB
            Else
                AppPaths.PathConfig.ReservedPath = New CSqlconfig.NetWorkSugarDb().DB
            End If
            Return AppPaths.PathConfig.ReservedPath.GetConnection(ConfigId).Queryable(Of Object)().AS(TableName).Where(WhereSql).ToDataTable
        Catch ex As Exception
            MessageBox.Show(ex.ToString, "删除错误", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' SelectSql must be a complete query, since it is wrapped as a queryable source. Failures show
    ''' a message and return Nothing.
    ''' </summary>
    Public Shared Function QueryDbToDT(ByVal SelectSql As String, Optional ConfigId As Integer = 1) As DataTable
        Try
            If ConfigId > 0 Then
                AppPaths.PathConfig.ReservedPath = New CSqlconfig.localSqlitSugarDb().DB
            Else
                AppPaths.PathConfig.ReservedPath = New CSqlconfig.NetWorkSugarDb().DB
            End If
            Return AppPaths.PathConfig.ReservedPath.GetConnection(ConfigId).SqlQueryable(Of Object)(SelectSql).ToDataTable
        Catch ex As Exception
            MessageBox.Show(ex.ToString, "删除错误", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End Try
    End Function
    Public Shared Function QueryDbtoJsonStr(ByVal TableName As String, ByVal WhereSql As String, ByVal OrderBy As String, Optional ByVal ConfigId As Byte = 1) As String
        Try
            If ConfigId > 0 Then
                AppPaths.PathConfig.ReservedPath = New CSqlconfig.localSqlitSugarDb().DB
            Else
                AppPaths.PathConfig.ReservedPath = New CSqlconfig.NetWorkSugarDb().DB
            End If
            ' Only Nothing skips the filter, so any other WhereSql string is handed to Where.
            Dim bHasWhere As Boolean = If(WhereSql IsNot Nothing, True, False)
            If bHasWhere Then
                ' OrderBy names the sort column, which is always sorted descending. For example,
                ' "id" becomes "id desc".
                Return AppPaths.PathConfig.ReservedPath.GetConnection(ConfigId).Queryable(Of Object)().AS(TableName).Where(WhereSql).OrderBy(OrderBy & " desc").ToJson
            Else
                Return AppPaths.PathConfig.ReservedPath.GetConnection(ConfigId).Queryable(Of Object)().AS(TableName).OrderBy(OrderBy & " desc").ToJson
            End If
        Catch ex As Exception
            MessageBox.Show(ex.ToString, "删除错误", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End Try
    End Function
    Public Shared Function SaveSqliteDTtoDb(ByVal TableName As String, ByVal DT As DataTable) As Boolean
        Try
            AppPaths.PathConfig.ReservedPath = New CSqlconfig.localSqlitSugarDb().DB
            ' Storageable on a DataTable takes its target table from TableName, so the caller's
            ' DataTable is renamed here.
            DT.TableName = TableName
            ' Rows are split by whether their id matches an existing row. Matches become updates
            ' and the rest become inserts.
            Dim result As DataTableResult = AppPaths.PathConfig.ReservedPath.GetConnection(CSqlconfig.localcon).Storageable(DT).WhereColumns("id").ToStorage
            ' Inserts leave out id so that the identity column assigns it. Inserts run before
            ' updates, so a failure during the update keeps rows already inserted.
            result.AsInsertable.IgnoreColumns("id").ExecuteCommand()
            result.AsUpdateable.ExecuteCommand()
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.ToString, "删除错误", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function
    Public Shared Function SaveCJiaoyanArgumentToDb(MyList As List(Of CJiaoyanArgument)) As Boolean
        AppPaths.PathConfig.ReservedPath = New CSqlconfig.localSqlitSugarDb().DB
        ' Connection id 2 is used as-is. Without WhereColumns, the split into inserts and updates
        ' follows the entity's primary key. There is no Try, so errors propagate, and True means
        ' both commands ran.
        Dim result = AppPaths.PathConfig.ReservedPath.GetConnection(2).Storageable(MyList).ToStorage()
        result.AsInsertable.ExecuteCommand()
        result.AsUpdateable.ExecuteCommand()
        Return True
    End Function
    Public Shared Function SaveCJiaoyanFormulaToDb(MyList As List(Of CJiaoyanFormula)) As Boolean
        AppPaths.PathConfig.ReservedPath = New CSqlconfig.localSqlitSugarDb().DB
        ' Same flow as SaveCJiaoyanArgumentToDb, applied to the formula list.
        Dim result = AppPaths.PathConfig.ReservedPath.GetConnection(2).Storageable(MyList).ToStorage()
        result.AsInsertable.ExecuteCommand()
        result.AsUpdateable.ExecuteCommand()
        Return True
    End Function
    ''' <summary>
    ''' 注意：这里不出入批量插入
    ''' </summary>
    ''' <param name="Sqllist"></param>
    ''' <remarks></remarks>
    Public Shared Sub BatchExeSqlListToDB(ByVal Sqllist As List(Of String), Optional ByVal ConfigId As Integer = 1)
        Try
            AppPaths.PathConfig.ReservedPath = New CSqlconfig.localSqlitSugarDb().DB
            With AppPaths.PathConfig.ReservedPath
                ' Each statement runs as its own command with no transaction here, so a failure
                ' stops the loop and earlier statements stay applied. ReservedPath is set to the
                ' local object whatever ConfigId is.
                With .GetConnection(ConfigId).Ado
                    For Each sql As String In Sqllist
                        .ExecuteCommand(sql)
                    Next
                End With
            End With
        Catch ex As Exception
            MessageBox.Show(ex.ToString, "删除错误", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return
        End Try
    End Sub


End Class
