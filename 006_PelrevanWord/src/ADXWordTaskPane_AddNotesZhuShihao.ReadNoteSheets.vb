' Reads note rows from an Excel workbook on a background task and flattens them into a list of
' NoteEntry items. Only sheets whose name contains 附注 are scanned, in column A, rows 1 to 1000. A
' cell containing 详 starts a block. The block's rows are stored under a key built from a row
' number, and bracketed text gathered from those rows is later used to key every used-range cell.
' The caller gets the list once the task ends, and it may be only partly filled if a stop
' condition is hit.
Imports Pelrevan.Tools.Extensions
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Word

Partial Public Class ADXWordTaskPane_AddNotesZhuShihao
    Inherits AddinExpress.WD.ADXWordTaskPane

    Private Async Function LoadNotesAsync(excelBook As Excel.Workbook) As System.Threading.Tasks.Task(Of List(Of NoteEntry))
        ' The list is assigned inside the task and read only after the Await, so the caller never
        ' sees it while the worker is still filling it.
        Dim l As List(Of NoteEntry) = Nothing
        Await System.Threading.Tasks.Task.Run(Sub()
                           l = New List(Of NoteEntry)
                           Dim wks = excelBook.Worksheets
                           For Each wk As Excel.Worksheet In wks
                               If Not wk.Name.Contains("附注") Then Continue For
                               ' The block handling below advances r, so the scan resumes after
                               ' the last row a block consumed.
                               For r = 1 To 1000
                                   Dim str = TryCast(wk.Cells(r, 1).value, String)
                                   If str Is Nothing OrElse Not str.Contains("详") Then
                                   Else
                                       ' Skips consecutive rows matching 详*附注. r stops on the
                                       ' first row that does not match, and that row anchors the
                                       ' block.
                                       Do Until Not wk.Cells(r, 1).text Like "详*附注"
                                           r += 1
                                       Loop
                                       ' f and t are declared once per block, so an open bracket
                                       ' and the collected bracket text carry over from one row to
                                       ' the next.
                                       Dim f = False
                                       Dim t = String.Empty
                                       Dim d = String.Empty
                                       ' For example, an anchor at row 12 gives the key "eA12",
                                       ' and every entry of this block shares it.
                                       Dim hm = "eA" + r.ToString
                                       If Not hm Like "eA*" Then
                                           ED("页码编号异常，请重新生成！")
                                           Exit Sub
                                       End If

                                       Dim z = wk.Cells(r, 1)
                                       Dim st As String = z.Value
                                       l.Add(New NoteEntry(hm, st))

                                       Dim s = wk.Cells(r, 1).text
                                       ' Keeps reading the next row while the current row's text
                                       ' ends with 附注 or matches 续*附注.
                                       Do Until Not s Like "*附注" AndAlso Not s Like "续*附注"
                                           r += 1
                                           st = wk.Cells(r, 1).value
                                           Dim i = 0
                                           Dim tr = False
                                           For i = 1 To st.Length
                                               Dim c = st.Substring(i - 1, 1)
                                               ' An opening bracket sends characters into t until a
                                               ' closing bracket is met. Characters outside
                                               ' brackets go into d.
                                               If Not f AndAlso c = "[" Then
                                                   f = True
                                               End If
                                               If f Then
                                                   If c Like "]" Then
                                                       f = False
                                                   ElseIf Not c Like "[[许可延续使用至ＳＺ公历]]" Then
                                                       t += c
                                                       tr = True
                                                   End If
                                               Else
                                                   If Not c Like "[[]]" Then
                                                       d += c
                                                       tr = True
                                                   End If
                                               End If
                                           Next
                                           ' A row that adds no characters, such as an empty
                                           ' string, is stored as the placeholder {空行清空} so the
                                           ' blank line still appears in the list.
                                           If Not tr Then
                                               d = "{空行清空}"
                                           End If

                                           l.Add(New NoteEntry(hm, d))
                                           d = String.Empty
                                           s = wk.Cells(r, 1).text
                                       Loop

                                       ' t does not change inside this loop, so each used-range
                                       ' cell is paired with the same looked-up key.
                                       For cel = 1 To wk.UsedRange.Cells.Count
                                           Dim xh = NoteEntry.gxbh(t)
                                           If xh Is Nothing Then
                                               ED("请先在试算表中正确维护[" + t + "]的内容！")
                                               ' Exit Sub ends the whole worker, and the entries
                                               ' gathered so far are still returned.
                                               Exit Sub
                                           End If
                                           l.Add(New NoteEntry(xh, wk.UsedRange.Cells(cel).value))
                                       Next
                                   End If
                               Next
                           Next
                       End Sub)
        Return l
    End Function

End Class
