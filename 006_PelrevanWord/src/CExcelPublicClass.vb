' Plain nested containers: CCheckArea holds a list of CJdsArea records plus error text, and
' neither class has logic of its own.
Imports SqlSugar
Partial Public Class CExcelPublicClass
    Public Class CJdsArea
        Public Property JdsName As String
        Public Property Address As String
        ''' <summary>
        ''' 纠正与正确填写核对文档的标题 行，每次导出时，重新获取一下 即可
        ''' </summary>
        ''' <returns></returns>
        Public Property TableTitle As String
    End Class


    Public Class CCheckArea
        Public Property Data As List(Of CJdsArea)
        ''' <summary>
        ''' Set separately from Data; nothing here requires one to be empty when the other is
        ''' filled.
        ''' </summary>
        Public Property ErrInfo As String
    End Class
End Class
