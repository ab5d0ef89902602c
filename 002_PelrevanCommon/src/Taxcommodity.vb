''' <summary>
''' Plain record of eight string properties for one commodity line, with no logic, validation or
''' equality rules.
''' </summary>
Public Class Taxcommodity

    Public Property itemno As String
    Public Property shuihao As String
    Public Property huowumingcheng As String
    Public Property shuliang As String
    Public Property danwei As String
    Public Property wanshuijiage As String
    Public Property shuilv As String
    Public Property shuikuanjine As String
End Class
