Imports DocumentFormat.OpenXml.Math


Public Class CMyRelationship


    ''' <summary>
    ''' Id and Target stay Nothing until callers assign them after construction.
    ''' </summary>
    Public Sub New()

    End Sub

    ''' <summary>
    ''' Relationship的Id属性
    ''' </summary>
    ''' <returns></returns>
    Public Property Id As String
    ''' <summary>
    ''' Relationship的Target属性
    ''' </summary>
    ''' <returns></returns>
    Public Property Target As String

End Class
