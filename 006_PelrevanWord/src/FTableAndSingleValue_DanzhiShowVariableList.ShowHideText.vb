' Runs table show-text and hide-text work off the UI thread from two toolbar buttons, showing a
' wait title only during show-text.
Imports Pelrevan.Tools
Imports Pelrevan.Common
Imports Microsoft.Office.Interop
Imports NPOI.SS.Formula.Functions

Partial Public Class FTableAndSingleValue_DanzhiShowVariableList
    Inherits DevComponents.DotNetBar.Office2007Form

#Region " 引入 "
    Private Async Sub OnFormLoadAsync(sender As Object, e As EventArgs) Handles ButtonItem1.Click
        Me.Text = "正在完成表格取数，请稍后......"
        ' Await resumes on the UI thread, so clearing Me.Text afterward is allowed.
        Await Task.Run(AddressOf TableShowText_DoWork)
        Me.Text = ""
    End Sub
    Private Async Sub OnReloadAsync(sender As Object, e As EventArgs) Handles ButtonItem2.Click
        Await Task.Run(AddressOf TableHideText_DoWork)
    End Sub
#End Region
End Class
