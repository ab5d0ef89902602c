' Maps rows of the ParApplyTextList table to objects through SqlSugar attributes, each row holding
' Style, Fengefu and Notes strings.
Imports SqlSugar

''' <summary>
''' 编号样式列表
''' </summary>
<SugarTable("ParApplyTextList", TableDescription:="编号样式列表")>
Public Class CParApplyTextList
    Public Sub New()
    End Sub

    ''' <summary>
    ''' The database assigns id as an identity primary key when a row is inserted.
    ''' </summary>
    <SugarColumn(IsPrimaryKey:=True, IsIdentity:=True)>
    Public Property id As Integer

    <SugarColumn(ColumnName:="Style")>
    Public Property Style As String

    <SugarColumn(ColumnName:="Fengefu")>
    Public Property Fengefu As String

    <SugarColumn(ColumnName:="Notes")>
    Public Property Notes As String

End Class
