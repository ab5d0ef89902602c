Imports SqlSugar

''' <summary>
''' 审计军火库收藏实体类
''' </summary>
<SugarTable("WebCollection_AllWeb", TableDescription:="审计军火库")>
Public Class CWebCollectionAll
    ''' <summary>
    ''' ID
    ''' </summary>
    <SugarColumn(IsPrimaryKey:=True, IsIdentity:=True)>
    Public Property id As Integer

    ''' <summary>
    ''' nodeid
    ''' </summary>
    Public Property nodeid As String

    ''' <summary>
    ''' 节点名称
    ''' </summary>
    Public Property innText As String

    ''' <summary>
    ''' 节点父ID
    ''' </summary>
    Public Property ParentID As String

    ''' <summary>
    ''' 节点链接地址
    ''' </summary>
    Public Property href As String
End Class
