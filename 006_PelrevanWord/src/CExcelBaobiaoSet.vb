''' <summary>
''' Carries a sheet name, class name, area strings and a date-area list, which stays Nothing until
''' assigned.
''' </summary>
Public Class CExcelBaobiaoSet

    Public Property SheetName As String
    Public Property ClassName As String
    Public Property ZhushiArea As String
    Public Property ItemArea As String
    Public Property DateAreaList As List(Of String)
End Class
