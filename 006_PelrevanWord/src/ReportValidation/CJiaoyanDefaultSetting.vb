''' <summary>
''' Defaults of the formula check. The areas of a setting list their parts separated by commas,
''' as the check pane writes and counts them.
''' </summary>
Public NotInheritable Class CJiaoyanDefaultSetting
    Public Const SpliteSymbol As String = ","
End Class
