Partial Public Class SpreadCell
    ''' <summary>Whether the cell keeps its own format (font, alignment) when written.</summary>
    Public Property ComplexFormat As Boolean
    Public Property HorizontalAlignment As Integer
    Public Property FontName As String
End Class
