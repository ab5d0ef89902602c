' Runs two Word document tasks on a background thread: deleting bookmarks through RemoveBookmarks,
' and finding tables that run across more than one page. Tables come from BackTables for the
' shared wdapp's active document and selection. For each table that spans several pages, the gap
' between the pages of its first and last cell is stored as a BreakPageTable. Both functions await
' their work before returning.
Imports System.Runtime.InteropServices
Imports Microsoft.Office.Core
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel
Imports Pelrevan.Common.Tools
Imports Pelrevan.Tools.Common
Imports Pelrevan.Common
Imports ExcelColumn.Excel
Imports Pelrevan.Tools
Imports Microsoft.Office.Interop.Word
Imports Pelrevan.Office
Imports WordAddin

#Region "对象声明"


Partial Public Class CBackOpenWordObjects

    ''' <summary>
    ''' 删除指定名称的书签
    ''' </summary>
    ''' <param name="ContainsStr"></param>
    ''' <returns></returns>
    Public Shared Async Function DeleteBookMark(ContainsStr As String) As Task(Of Boolean)
        ' RemoveBookmarks runs on a thread-pool thread, and the function returns True whether or
        ' not any bookmark matched.
        Await Task.Run(Sub() RemoveBookmarks(ContainsStr))
        Return True
    End Function


    ''' <summary>
    ''' 取得所有自动跳转的页面
    ''' </summary>
    ''' <returns>
    ''' Item1: 是否存在(是/否)
    ''' Item2: 所有自动跳转页面集合
    ''' </returns>
    Public Shared Async Function FindAutoBreakPages() As Task(Of (Boolean, List(Of BreakPageTable)))
        Dim lstBreakAutoTabes As New List(Of BreakPageTable) '所有自动跳页集合
        Await Task.Run(Sub()
                           Dim tablecunt2 As Integer '表格第一页
                           Dim tablecunt3 As Integer '表格最后一页
                           wdapp.StatusBar = "开始读取所有自动分页段落..."

                           '首先查找所有表格
                           Dim lstTables As Microsoft.Office.Interop.Word.Tables = BackTables(wdapp.ActiveDocument, wdapp.Selection).Item2

                           If lstTables IsNot Nothing Then
                           For Each item As Microsoft.Office.Interop.Word.Table In lstTables
                               With item
                                   ' This page-count check skips single-page tables before the
                                   ' per-cell page-number lookups.
                                   If .Range.ComputeStatistics(WdStatistic.wdStatisticPages) > 1 Then
                                       tablecunt2 = CInt(.Cell(1, 1).Range.Information(WdInformation.wdActiveEndPageNumber))
                                       tablecunt3 = CInt(.Range.Cells(.Range.Cells.Count).Range.Information(WdInformation.wdActiveEndPageNumber))
                                       ' Example: the first cell ends on page 3 and the last cell
                                       ' on page 5, giving BreakPages 2. A difference of 0 or less
                                       ' adds nothing.
                                       If tablecunt3 - tablecunt2 > 0 Then
                                           lstBreakAutoTabes.Add(New BreakPageTable With {.WordTable = item, .BreakPages = tablecunt3 - tablecunt2})
                                       End If
                                   End If
                               End With
                           Next
                           End If
                           wdapp.StatusBar = ""
                       End Sub)
        ' Item1 is True only when at least one table was collected.
        Return (lstBreakAutoTabes.Count > 0, lstBreakAutoTabes)
    End Function

End Class
#End Region
