''' <summary>
''' Pairs an id with a header XML string; the constructor sets both, and both stay writable
''' afterwards.
''' </summary>
Public Class CSaveXmlHeader
    Public Sub New(id As String, headerXml As String)
        Me.Id = id
        Me.HeaderXml = headerXml
    End Sub
    Public Property Id As String
    ''' <summary>
    ''' 查询列头的SQL
    ''' </summary>
    ''' <returns></returns>
    Public Property HeaderXml As String
End Class
