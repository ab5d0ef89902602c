Partial Public Class CBorder
    ''' <summary>An empty border; the properties are set one by one.</summary>
    Public Sub New()
    End Sub

    ''' <summary>
    ''' A border of the given colour, with its width and style read from their display names
    ''' through GetLineWidth and GetLineStyle.
    ''' </summary>
    Public Sub New(ByVal color As Microsoft.Office.Interop.Word.WdColor, ByVal lineWidthName As String, ByVal lineStyleName As String)
        LineColor = color
        LineWidth = CByte(GetLineWidth(lineWidthName))
        LineStyle = CByte(GetLineStyle(lineStyleName))
    End Sub
End Class
