' Fills Excel cells with numbering taken from the Word document map. GetRangePairAsync runs
' ExportContext.ExportRangeNames on a background task to collect two parallel lists of ranges.
' AddNotesWorker holds that pair, along with the map nodes and format settings. AddNotesToDocument
' walks each cell of the nth source range and looks up a database relation for its keyword. It
' then picks a map node with a NoteFilterState predicate and writes that node's Numbering into the
' matching cell of the nth target range. Excel alerts stay off while writing and are turned back
' on however the method exits.
Imports System.Text.RegularExpressions
Imports Pelrevan.Common
Imports SqlSugar
Imports Pelrevan.Common.CTitleOutLinelevel
Imports Microsoft.CSharp
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel
Imports WordAddin

Partial Public Class ADXWordTaskPane_AddNotesZhuShihao
    Inherits AddinExpress.WD.ADXWordTaskPane

    ''' <summary>
    ''' The export runs on a thread-pool task, and isAddAbove reaches it as context.IsLocked. The
    ''' result tuple carries FirstRanges as Item1 and SecondRanges as Item2.
    ''' </summary>
    Private Async Function GetRangePairAsync(workbook As Workbook, Optional isAddAbove As Boolean = True) As Task(Of
        (List(Of Excel.Range), List(Of Excel.Range)))
        Dim context = New ExportContext(Nothing)
        context.Pane = Me
        context.Workbook = workbook
        context.IsLocked = isAddAbove
        Await Task.Run(New Action(AddressOf context.ExportRangeNames))
        Return (context.FirstRanges, context.SecondRanges)
    End Function


    Partial Friend NotInheritable Class AddNotesWorker
        ''' <summary>
        ''' AddNotesToDocument overwrites this with the Application of the first source range.
        ''' </summary>
        Public ExcelApp As Excel.Application

        ''' <summary>
        ''' Item1 holds source keyword ranges and Item2 holds target ranges, paired by list
        ''' position, so Item2 needs at least as many entries as Item1.
        ''' </summary>
        Public RangePair As (List(Of Excel.Range), List(Of Excel.Range))

        Public DocMapNodes As List(Of CXmlDocMapTree)
        Public TitleFormat As String
        Public NoteFormat As String
        Public IncludeHidden As Boolean
        Public TitlePattern As Regex

        ''' <summary>
        ''' Copy constructor: passing Nothing leaves every field at its default, while the lists and
        ''' the regex are shared by reference rather than cloned.
        ''' </summary>
        Sub New(ob As AddNotesWorker)
            If ob Is Nothing Then
                Return
            End If
            Me.ExcelApp = ob.ExcelApp
            Me.RangePair = ob.RangePair
            Me.DocMapNodes = ob.DocMapNodes
            Me.TitleFormat = ob.TitleFormat
            Me.NoteFormat = ob.NoteFormat
            Me.IncludeHidden = ob.IncludeHidden
            Me.TitlePattern = ob.TitlePattern
        End Sub

        Friend Sub AddNotesToDocument()
            Dim filter As NoteFilterState
            ' Counts source ranges processed; from 4 upward, title matching is used instead of row
            ' or relation matching.
            Dim columnIndex As Byte
            Dim rowIndex As Integer
            Dim node As CXmlDocMapTree
            Dim relation As CSystem_Table.CAddNoteSpecialItemRelation
            Dim text As String
            Dim cell As Excel.Range
            Try
                filter = New NoteFilterState(Nothing)
                filter.Helpers = Me
                Dim queryable As ISugarQueryable(Of CSystem_Table.CAddNoteSpecialItemRelation) = SqlClient.GetConnection("").Queryable(Of CSystem_Table.CAddNoteSpecialItemRelation)()
                Dim relations As List(Of CSystem_Table.CAddNoteSpecialItemRelation)
                ' Only relations with a non-empty ReportItem are loaded, once, before the loops.
                relations = queryable.Where(Function(item) Not SqlFunc.IsNullOrEmpty(item.ReportItem)).Select("").ToList()
                ' An empty Item1 raises an exception here, which the Catch block reports.
                ExcelApp = RangePair.Item1(0).Application
                ExcelApp.DisplayAlerts = False
                For Each sourceRange As Excel.Range In RangePair.Item1
                    For Each item As Excel.Range In sourceRange
                        ' This is the 1-based position within the current source range, so the
                        ' third cell read is written to Cells(3) of the paired target range.
                        rowIndex += 1
                        filter.Keyword = Trim(CStr(item.Value)).ToString()
                        cell = CType(RangePair.Item2(columnIndex).Cells(rowIndex), Excel.Range)
                        filter.ItemIndex = item.Row
                        ' Target cells holding formulas are never overwritten, and blank keywords
                        ' are skipped.
                        If cell.HasFormula = True OrElse Len(filter.Keyword) = 0 Then
                            Continue For
                        End If
                        relation = relations.FirstOrDefault(AddressOf filter.MatchesNoteItem)
                        ' A matching relation with no NotesItem makes the cell receive no
                        ' numbering.
                        If relation IsNot Nothing AndAlso Len(relation.NotesItem) = 0 Then
                            cell.Value = ""
                            Continue For
                        End If
                        If columnIndex >= 4 Then
                            node = DocMapNodes.FirstOrDefault(AddressOf filter.IsNoteTitleMatch)
                        ElseIf relation Is Nothing Then
                            node = DocMapNodes.FirstOrDefault(AddressOf filter.IsNoteRowMatch)
                        Else
                            ' The keyword is swapped for the relation's NotesItem, so
                            ' IsParentMatch searches by that item instead.
                            filter.Keyword = relation.NotesItem
                            node = DocMapNodes.FirstOrDefault(AddressOf filter.IsParentMatch)
                        End If
                        If node Is Nothing Then
                            text = ""
                        Else
                            text = node.Numbering
                        End If
                        If IncludeHidden Then
                            text = TitlePattern.Replace(text, "")
                        End If
                        cell.Value = text
                    Next
                    ' Row position restarts for each source range, while the column moves to the
                    ' next target range.
                    rowIndex = 0
                    columnIndex += 1
                Next
                ExcelApp.DisplayAlerts = True
                CToolUtils.NotisFyShow(Nothing, "", ToolTipIcon.Info, 200)
            Catch ex As Exception
                ' Alerts are restored here and again in Finally, so they come back on both the
                ' error path and the normal path.
                If ExcelApp IsNot Nothing Then
                    ExcelApp.DisplayAlerts = True
                End If
                MessageBox.Show(ex.Message, "", MessageBoxButtons.OK, MessageBoxIcon.Hand)
            Finally
                If ExcelApp IsNot Nothing Then
                    ExcelApp.DisplayAlerts = True
                End If
            End Try
        End Sub
    End Class


End Class
