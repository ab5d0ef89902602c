''' <summary>
''' Titles and Zhushis start as Nothing, and TitleCount is stored apart from Titles.Count.
''' </summary>
Public Class CJdsRngInfo
    ''' <summary>
    ''' 节点名称
    ''' </summary>
    ''' <returns></returns>
    Public Property JdsName As String
    ''' <summary>
    ''' 标题数量
    ''' </summary>
    ''' <returns></returns>
    Public Property TitleCount As Integer
    ''' <summary>
    ''' 标题列表
    ''' </summary>
    ''' <returns></returns>
    Public Property Titles As Stack(Of String)
    ''' <summary>
    ''' 脚注
    ''' </summary>
    ''' <returns></returns>
    Public Property Zhushis As List(Of String)
End Class
