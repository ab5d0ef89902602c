' Searches the active Word document on a background task and returns what it finds as lists of
' table or document-variable wrappers. SearchTable runs a case-sensitive forward Find over the
' whole body and, for each match, keeps every table whose start falls inside the matched text.
' SearchDocVar gathers variables from each section's headers and footers first, then from the main
' body, so results keep that order.
Imports Pelrevan.Common
Imports Pelrevan.Tools
Imports Drarelin.Report.DataModel.Settings.PaperReport.TableCaption
Imports LiuZhenHong
Imports LiuZhenHong.WordHelper.WordAPI
Imports Microsoft.Office.Core
Imports Microsoft.Office.Interop.Excel
Imports Microsoft.Office.Interop.Word
Imports System.Collections.Concurrent

Partial Public Class CToolUtils

    ''' <summary>
    ''' Each list entry wraps only the table; the same table is added once for every match whose
    ''' span contains the table's start.
    ''' </summary>
    Public Shared Async Function SearchTable(ByVal FindText As String) As Task(Of List(Of CWordTableTitleInfo))
        Dim info As New List(Of CWordTableTitleInfo)
        Await Task.Run(Sub()
                           Dim WordApp As Microsoft.Office.Interop.Word.Application = Doc2007SignatureHelper.GetActiveWordApp
                           Dim objdocument As Microsoft.Office.Interop.Word.Document = WordApp.ActiveDocument
                           Dim rang As Microsoft.Office.Interop.Word.Range = objdocument.Content
                           With rang.Find
                               .ClearFormatting()
                               .Text = FindText
                               .Forward = True
                               .MatchCase = True
                               Do While .Execute()
                                   ' A successful Execute moves rang onto the matched text, so its
                                   ' Start and End bound the current hit.
                                   Dim maxStart As Integer = .Parent.Start
                                   Dim maxEnd As Integer = .Parent.End
                                   For Each tab As Microsoft.Office.Interop.Word.Table In objdocument.Content.Tables
                                       Dim _currentPosition As Integer = tab.Range.Start
                                       ' Both ends are inclusive: for a hit spanning 100 to 120,
                                       ' tables starting at 100, 110 or 120 are kept, and one
                                       ' starting at 121 is not.
                                       If _currentPosition <= maxEnd And _currentPosition >= maxStart Then
                                           info.Add(New CWordTableTitleInfo With {
                                                    .Table = tab})
                                       End If
                                   Next
                                   ' This collapses the range past the current hit and stretches
                                   ' it to the document's end, so the next Execute continues after
                                   ' it instead of finding the same text again.
                                   rang.Start = rang.End
                                   rang.End = objdocument.Content.End
                               Loop
                           End With

                       End Sub)
        ' The list is complete only once the awaited task has finished.
        Return info
    End Function

    Public Shared Async Function SearchDocVar(ByVal FindText As String) As Task(Of List(Of CDocVariable))
        Dim lstVar As New List(Of CDocVariable)
        Await Task.Run(Sub()
                           Dim WordApp As Microsoft.Office.Interop.Word.Application = Doc2007SignatureHelper.GetActiveWordApp
                           Dim objdocument As Microsoft.Office.Interop.Word.Document = WordApp.ActiveDocument

                           '查找页眉页脚处的
                           For Each sec As Microsoft.Office.Interop.Word.Section In objdocument.Sections
                               lstVar.AddRange(CDocVariableUtils_COM.GetHeaderOrFooterDocVariable(sec, FindText))
                           Next
                           ' Body variables come after all header and footer results.
                           lstVar.AddRange(CDocVariableUtils_COM.SelectionDocVariableTolist(objdocument.Content, FindText))
                           objdocument = Nothing
                       End Sub)
        Return lstVar
    End Function

End Class
