Namespace Global.WordTableTools
Partial Module WordTableHelper
    ''' <summary>The caption of this module's messages; its text is lost, so it is its token.</summary>
    Private Const gurSheet As String = "#gurSheet"
End Module
End Namespace
