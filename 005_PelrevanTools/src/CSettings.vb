' Maps rows of the settings table, whose id is an auto-increment primary key. CDoSql reads and
' updates these rows by Style and SetName, and changes only Value.
Imports SqlSugar

<SqlSugar.SugarTable("settings", TableDescription:="系统设置选项")>
Public Class CSettings
    <SugarColumn(IsPrimaryKey:=True, IsIdentity:=True)>
    Public Property id As Integer
    <SugarColumn(ColumnName:="Style")>
    Public Property Style As String
    <SugarColumn(ColumnName:="SetName")>
    Public Property SetName As String
    <SugarColumn(ColumnName:="Value")>
    Public Property Value As String
    <SugarColumn(ColumnName:="Notes")>
    Public Property Notes As String
    <SugarColumn(ColumnName:="UpdateNewSet")>
    Public Property UpdateNewSet As Integer
End Class
