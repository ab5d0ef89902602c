Partial Public Class CReportFormat
    ' Numbering patterns and formats of the list styles; their text is lost, so each is its token.
    Private Const VBA_Array_Pattern As String = "#VBA_Array_Pattern"
    Private Const MSToken_SerialNumber As String = "#MSToken_SerialNumber"
    Private Const ChapterKey As String = "#ChapterKey"
    Private Const LevelSubClass2 As String = "#LevelSubClass2"
    Private Const LevelSubClass3 As String = "#LevelSubClass3"
End Class
