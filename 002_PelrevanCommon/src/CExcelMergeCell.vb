''' <summary>
''' Holds one merged cell's corner points, its text, and its vertical and horizontal span counts.
''' </summary>
Public Class CExcelMergeCell
    Public Property StartPoint As Point
    Public Property EndPoint As Point
    Public Property CellText As String
    Public Property VMergeCount As Integer
    Public Property GridspanCount As Byte
End Class
