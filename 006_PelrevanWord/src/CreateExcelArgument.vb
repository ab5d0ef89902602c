''' <summary>
''' Settings for exporting one Word table to Excel; Byte counts cannot exceed 255.
''' </summary>
Public Class CreateExcelArgument
    ''' <summary>
    ''' Excel表格的标题
    ''' </summary>
    Public Property TableTitle As String
    ''' <summary>
    '''表格在word文档中的序号
    ''' </summary>
    Public Property TableIndex As Object
    ''' <summary>
    '''开始合并的列数
    ''' </summary>
    Public Property TitleCountNext As Byte
    ''' <summary>
    '''2个，开头和结尾
    ''' </summary>
    Public Property ColsCount As Byte
End Class
