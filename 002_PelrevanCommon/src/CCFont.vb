''' <summary>
''' 定义CCFont类
''' </summary>
Public Class CCFont
    Public Sub New()

    End Sub
    Public Property ChineseFontName As String
    Public Property EnglishName As String
    ''' <summary>
    ''' The font size is held as a string rather than a number.
    ''' </summary>
    Public Property FontSize As String
    Public Property isbold As Boolean
End Class
