' Runs ClearBookmark on a background thread when the form loads, so loading is not held up while
' it runs.
Imports Pelrevan.Common
Imports Pelrevan.Word.BookMarks
Imports Pelrevan.Word.Const_Word
Imports DevComponents.DotNetBar
Imports Drarelin.Report
Imports Drarelin.Report.Library
Imports Microsoft.Office.Interop.Word
Imports Drarelin.CalMgr.Library
Imports Word = Microsoft.Office.Interop.Word
Imports System.Threading.Tasks

Partial Public Class FTableAndSingleValue_DanzhiShowVariableList
    Inherits DevComponents.DotNetBar.Office2007Form

    ''' <summary>
    ''' Being Async Sub, the handler returns to the Load event at the first Await, so the form can
    ''' appear before ClearBookmark finishes.
    ''' </summary>
    Private Async Sub OnFormLoadAsync2(sender As Object, e As EventArgs) Handles MyBase.Load
        Await Task.Run(AddressOf ClearBookmark)
    End Sub
End Class
