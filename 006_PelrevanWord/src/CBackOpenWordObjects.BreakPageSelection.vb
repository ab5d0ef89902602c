' Applies a paragraph edit to tables that span pages, with a style code choosing the rows it
' touches. SelectTable_BreakPageMain gets the candidate tables and wraps the whole pass in one
' custom undo record, with screen updating and alerts turned off. For styles 1 and 2 it asks
' FindPageBreakCells where each table crosses a page. FindPageBreakCells walks the first column,
' compares the page numbers of consecutive rows, and records the row before and the row after each
' crossing.
Imports Pelrevan.Common
Imports Pelrevan.Tools
Imports Microsoft.Office.Interop.Word
Imports WordAddin

Partial Public Class CBackOpenWordObjects
    ''' <summary>
    ''' 选择的行拆分需要处理的行和单元格
    ''' </summary>
    Public Shared Function SelectTable_BreakPageMain(ByVal Style As Byte) As List(Of BreakPageTable)
        Dim lstBreakPage As List(Of BreakPageTable) = BackBreakPageTables().Result
        ' Returns Nothing rather than an empty list, before any undo record or display setting is
        ' touched.
        If lstBreakPage.Count = 0 Then Return Nothing
        Dim aplMain As Microsoft.Office.Interop.Word.Application = WordAddin.AppGlobals.WordApp
        aplMain.UndoRecord.StartCustomRecord(ResourceLookup.ResourceStrings.BoxInt(&H13202))
        CToolUtils.AppUpdateAndDisplayAlerts(False, WordAddin.AppGlobals.WordApp)
        Dim ll错误数 As Integer = lstBreakPage.Count
        aplMain.StatusBar = String.Format(ResourceLookup.ResourceStrings.BoxInt(&H1320E), ll错误数)
        ' Style 0 edits every paragraph of each table, 1 the row just before each page break, and
        ' 2 the row just after it; any other value edits nothing but still runs the status and
        ' undo steps.
        Select Case Style
            Case 0
                For Each item As BreakPageTable In lstBreakPage
                    Dim Tab As Table = item.WordTable
                    AddEditorsForOutlineLevel(Tab.Range.Paragraphs, 10)
                Next
            Case 1
                For Each item As BreakPageTable In lstBreakPage
                    Dim Tab As Table = item.WordTable
                    Dim lstCell As List(Of CBreakPageCell) = FindPageBreakCells(Tab)
                    For Each cel As CBreakPageCell In lstCell
                        cel.PreCell.Select()
                        ' Stretches the selection from the pre-break cell's start to just before
                        ' the next row, so that whole row is covered.
                        aplMain.Selection.SetRange(cel.PreCell.Range.Start, cel.PreCellRowEnd)
                        AddEditorsForOutlineLevel(aplMain.Selection.Range.Paragraphs, 10)
                    Next
                Next
            Case 2
                For Each item As BreakPageTable In lstBreakPage
                    Dim Tab As Table = item.WordTable
                    Dim lstCell As List(Of CBreakPageCell) = FindPageBreakCells(Tab)
                    For Each cel As CBreakPageCell In lstCell
                        cel.NextCell.Select()
                        aplMain.Selection.SetRange(cel.NextCell.Range.Start, cel.NextCellRowEnd)
                        AddEditorsForOutlineLevel(aplMain.Selection.Range.Paragraphs, 10)
                    Next
                Next
        End Select
        System.Windows.Forms.Application.DoEvents()
        aplMain.StatusBar = ResourceLookup.ResourceStrings.BoxInt(&H13230)
        CToolUtils.AppUpdateAndDisplayAlerts(True, WordAddin.AppGlobals.WordApp)
        ToggleEditableRangesAsync()
        ' Closing the record only after every edit lets one undo revert the whole pass.
        aplMain.UndoRecord.EndCustomRecord()
        aplMain.StatusBar = String.Format(ResourceLookup.ResourceStrings.BoxInt(&H13246), ll错误数)
        CToolUtils.NotisFyShow(Nothing, String.Format(ResourceLookup.ResourceStrings.BoxInt(&H13246), ll错误数), System.Windows.Forms.ToolTipIcon.Info, 200)
        Return lstBreakPage
    End Function
    Private Shared Function FindPageBreakCells(ByVal tbl As Table) As List(Of CBreakPageCell)
        ' A failed Cell(rowIndex, 1) call sets Err.Number, so that row is skipped, and Err.Clear
        ' resets it for the next row.
        On Error Resume Next
        Dim br错误数 As Integer = tbl.Rows.Count
        Dim lstCell As New List(Of CBreakPageCell)
        With tbl
            Dim Celp As Cell = .Cell(1, 1)
            Dim prevPage As Integer = CInt(Celp.Range.Information(WdInformation.wdActiveEndPageNumber))
            For rowIndex As Integer = 2 To br错误数
                Dim Cel As Cell = .Cell(rowIndex, 1)
                If Err.Number = 0 Then
                    Dim curPage As Integer = CInt(Cel.Range.Information(WdInformation.wdActiveEndPageNumber))
                    ' If rows 1–3 are on page 4 and row 4 is on page 5, one entry is recorded,
                    ' with row 3 as PreCell and row 4 as NextCell.
                    If curPage > prevPage Then
                        Cel.Select()
                        WordAddin.AppGlobals.WordApp.Selection.SelectRow()
                        Dim lstCells As New CBreakPageCell With {.NextCell = Cel,
                            .NextCellRowEnd = WordAddin.AppGlobals.WordApp.Selection.End - 1,
                            .PreCell = Celp,
                            .PreCellRowEnd = Cel.Range.Start - 1}
                        lstCell.Add(lstCells)
                    End If
                    Celp = Cel
                    prevPage = curPage
                End If
                Err.Clear()
            Next
        End With
        Return lstCell
    End Function

End Class
