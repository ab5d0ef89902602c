''' <summary>
''' Holds three Word colors for a table's header, middle rows and footer shading.
''' </summary>
Public Class CTableShading
    Public Property HeaderColor As Microsoft.Office.Interop.Word.WdColor
    Public Property MidRowsColor As Microsoft.Office.Interop.Word.WdColor
    Public Property FooterColor As Microsoft.Office.Interop.Word.WdColor
End Class
