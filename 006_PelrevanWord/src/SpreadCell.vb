' Holds per-cell settings; a new cell starts with complex formatting on, alignment 0 and a preset
' font.
Partial Public Class SpreadCell
    Public Sub New()
        ComplexFormat = True
        HorizontalAlignment = 0
        FontName = "宋体"
    End Sub

    ''' <summary>
    ''' 是否加粗
    ''' </summary>
    Private Property FontBold As Boolean

    Private Property Flag As Boolean
End Class
