''' <summary>
''' 常用网站收藏实体类
''' </summary>
<SqlSugar.SugarTable("WebCollection", TableDescription:="收藏-常用")>
Public Class CWebCollectionCommon
    ''' <summary>
    ''' ID
    ''' </summary>
    <SqlSugar.SugarColumn(IsPrimaryKey:=True, IsIdentity:=True)> Public Property id As Integer
    ''' <summary>
    ''' 网站名称
    ''' </summary>
    Public Property WebText As String
    ''' <summary>
    ''' 网站ID
    ''' </summary>
    Public Property WebId As String
    ''' <summary>
    ''' 点击次数
    ''' </summary>
    Public Property Count As Integer
    ''' <summary>
    ''' 网址
    ''' </summary>
    Public Property href As String
    ''' <summary>
    ''' 备注
    ''' </summary>
    Public Property Notes As String
End Class
