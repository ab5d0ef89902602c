' SqlSugar entity for the JiaoyanArgument table, keyed per file, carrying an in-memory Word
' comment alongside the stored text columns.
Imports SqlSugar

<SugarTable("JiaoyanArgument", TableDescription:="保存校验变量")>
Public Class CJiaoyanArgument
    <SugarColumn(ColumnName:="ArgumentID")>
    Public Property ArgumentID As String
    ''' <summary>
    ''' Name plus FileName form a composite primary key, so a Name may repeat across files.
    ''' </summary>
    <SugarColumn(IsPrimaryKey:=True)>
    Public Property Name As String

    <SugarColumn(ColumnName:="Account")>
    Public Property Account As String

    <SugarColumn(ColumnName:="MyDate")>
    Public Property MyDate As String

    <SugarColumn(ColumnName:="Note")>
    Public Property Note As String
    ''' <summary>
    ''' IsIgnore keeps this interop object out of every insert and query.
    ''' </summary>
    <SugarColumn(ColumnName:="Comment", IsIgnore:=True)>
    Public Property Comment As Microsoft.Office.Interop.Word.Comment
    <SugarColumn(IsPrimaryKey:=True)>
    Public Property FileName As String
End Class
