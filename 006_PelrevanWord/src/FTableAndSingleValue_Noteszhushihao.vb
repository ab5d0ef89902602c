' Part of a DotNetBar Office 2007 style form that holds a style manager and handles ButtonX2
' clicks without taking any action.
Partial Class FTableAndSingleValue_Noteszhushihao
    Inherits DevComponents.DotNetBar.Office2007Form

    Friend WithEvents Styles As DevComponents.DotNetBar.StyleManager

    Private Sub IgnoreEvent(sender As Object, e As System.EventArgs) Handles ButtonX2.Click
    End Sub
End Class
