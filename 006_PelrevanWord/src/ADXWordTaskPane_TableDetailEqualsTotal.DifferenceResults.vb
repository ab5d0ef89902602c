' Fills two report grids with detail-versus-total differences for the scheme and project typed
' into FangAnName and ProjectSelect, and links those grids to the active Word document. Report1
' gets the rows at ColIndex 0 and RowIndex 0 through a SqlSugar query, while Report2 gets the
' other nonzero cells from a view query. Double-clicking a Report1 row selects the matching Word
' table or cell, and the comment menu item writes row text into the document or hands it to
' CToolUtils as table comments. The Collapse, Explan and export handlers act on the grids, and the
' checked state of 错误ToolStripMenuItem decides how Report1 is filtered.
Imports WordAddin
Imports Reporting
Imports SqlSugar
Partial Public Class ADXWordTaskPane_TableDetailEqualsTotal
    Inherits AddinExpress.WD.ADXWordTaskPane
    ''' <summary>
    ''' FromCustomPart True loads every (0,0) row for the scheme and project, and False keeps only
    ''' those whose dif is not zero. Any failure in either query is shown in full in a message box
    ''' and is not rethrown.
    ''' </summary>
    Private Sub LoadDetailAndTotalDiff(FromCustomPart As Boolean, FangAnName2 As String, ProjectName As String)
        Try
            Dim data As DataTable
            Dim rpt As Report = Report1
            Dim reportList As List(Of CSystem_Table.CDetailAndTotalDif) = Nothing
            If FromCustomPart = True Then
                reportList = SqlClient.GetConnection("").Queryable(Of CSystem_Table.CDetailAndTotalDif)().Where(
                        Function(r) r.ColIndex = 0 AndAlso r.RowIndex = 0 AndAlso r.FangAnName.Equals(FangAnName2) AndAlso r.ProjectName.Equals(ProjectName)
                        ).ToList
            Else
                reportList = SqlClient.GetConnection("").Queryable(Of CSystem_Table.CDetailAndTotalDif)().Where(
                    Function(r) r.ColIndex = 0 AndAlso r.RowIndex = 0 AndAlso Not r.dif.Equals(0) AndAlso
                    Not SqlFunc.IsNullOrEmpty(r) AndAlso r.FangAnName.Equals(FangAnName2) AndAlso r.ProjectName.Equals(ProjectName)
                    ).ToList
            End If

            ' An empty result clears the grid and undoes the multi-selection, so rows from an
            ' earlier load do not linger.
            If reportList.Count > 0 Then
                ReportTool.SetReportData(rpt, reportList)
                ReportTool.ReportMulitSelect(rpt, 0, True)
            Else
                ReportTool.SetReportData(rpt, Nothing)
                ReportTool.ReportUnMulitSelect(rpt)
            End If
            rpt = Nothing

            ' Doubling single quotes keeps a name that contains an apostrophe from closing the SQL
            ' literal it is pasted into, and a Nothing name becomes an empty string first.
            Dim fangAn As String = If(FangAnName2, "").Replace("'", "''")
            Dim project As String = If(ProjectName, "").Replace("'", "''")
            ' Both halves apply the same scheme and project filter and split the rows by chtype,
            ' with 001 and 002 in one half and all other types in the other. Each half drops the
            ' (0,0) summary cell that Report1 already shows and any row whose datavalue adds up to
            ' zero. UNION also removes duplicate rows, and the results are ordered by ProjectId1,
            ' then by cell position, with the larger dif first.
            data = DbHelper.Query(_cachedText, String.Format("select * from V_TotalAndDetailForReport t1 where ( chtype='001' or chtype='002' ) and (fangan='{0}' and t1.ProjectName='{1}')
and Not (ColIndex=0 and RowIndex=0) and not (t1.datavalue+0='0')
union
select * from V_TotalAndDetailForReport t1 where  chtype not in ('001','002') and (fangan='{2}' and t1.ProjectName='{3}')
and Not (ColIndex=0 and RowIndex=0) and not (t1.datavalue+0='0')
Order by ProjectId1,ColIndex,RowIndex,dif Desc", New Object() {fangAn, project, fangAn, project, fangAn, project}))

            If data.Rows.Count > 0 Then
                ReportTool.SetReportData(Me.Report2, data)
                ReportTool.ReportMulitSelect(Me.Report2)
            Else
                ReportTool.SetReportData(Me.Report2, Nothing)
                ReportTool.ReportUnMulitSelect(Me.Report2)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.ToString(), "", MessageBoxButtons.OK, MessageBoxIcon.Hand)
        End Try
    End Sub

    ''' <summary>
    ''' Passing False acts on the grid of the visible panel, and the Explan handler makes the same
    ''' call with True.
    ''' </summary>
    Private Sub RefreshTableVisibility(ByVal sender As Object, ByVal e As EventArgs) Handles Collapse.Click
        If NavigationPane1.SelectedPanel.Equals(NavigationPanePanel1) Then
            ReportTool.ReportMulitSelect(Report1, 0, False)
        Else
            ReportTool.ReportMulitSelect(Me.Report2, 0, False)
        End If
    End Sub


    Private Sub ToggleTableVisibility(ByVal sender As Object, ByVal e As EventArgs) Handles Explan.Click
        If NavigationPane1.SelectedPanel.Equals(NavigationPanePanel1) Then
            ReportTool.ReportMulitSelect(Report1, 0, True)
        Else
            ReportTool.ReportMulitSelect(Me.Report2, 0, True)
        End If
    End Sub


    ''' <summary>
    ''' AddRow is the grid column that holds the Word table index. On a group (Level) row, the
    ''' values come from the detail row just below it (CurRow + 1), but the type is still read from
    ''' CurRow itself. For 合价 the Word row comes from column 2 and the Word column from column 5,
    ''' and 单价 swaps them, so a 单价 row with 4 in column 2 and 7 in column 5 selects cell (7, 4). An
    ''' empty type selects the whole table.
    ''' </summary>
    Private Sub HighlightTableCell(wdoc As Report, AddRow As Byte)
        Try
            With wdoc
                Dim Col As Integer = 0
                If .CurrentCell.OwningRow.Band = Band.Level Then Col = 1

                Dim TableIndex, CurRow As Integer
                Dim RowIndex, ColIndex As Integer
                Dim TableNodeType As String
                'col   默认所在列
                CurRow = .CurrentCell.RowIndex
                TableNodeType = CStr(.Cells(CurRow, 3).Value)
                TableIndex = CInt(.Cells(CurRow + Col, AddRow).Value)
                If TableNodeType = "合价" Then
                    RowIndex = CInt(.Cells(CurRow + Col, 2).Value)
                    ColIndex = CInt(.Cells(CurRow + Col, 5).Value)
                ElseIf TableNodeType = "单价" Then
                    RowIndex = CInt(.Cells(CurRow + Col, 5).Value)
                    ColIndex = CInt(.Cells(CurRow + Col, 2).Value)
                ElseIf TableNodeType = "" Then
                    Col = 1
                End If
                ' Any failure from here on ends in the Catch notification. Examples are a table
                ' index outside the document's Tables collection, or an unmatched type that leaves
                ' RowIndex and ColIndex at 0, which Word's 1-based Cell call rejects.
                Dim Doc As Microsoft.Office.Interop.Word.Document = app.ActiveDocument
                Dim CurTable As Microsoft.Office.Interop.Word.Table = Doc.Tables(TableIndex)
                If Not CurTable Is Nothing Then
                    If Col = 0 Then
                        ' If no cell comes back, the whole table is selected instead, so the user
                        ' still lands on the right table.
                        Dim Cell As Microsoft.Office.Interop.Word.Cell = CurTable.Cell(RowIndex, ColIndex)
                        If Not Cell Is Nothing Then
                            Cell.Range.Select()
                        Else
                            CurTable.Select()
                        End If
                    Else
                        CurTable.Select()
                    End If
                End If
                Doc = Nothing
            End With
        Catch ex As Exception
            CToolUtils.NotisFyShow(Nothing, "没有找到合价设置！", ToolTipIcon.Error, 200)
        End Try
    End Sub

    Private Sub OnReportCellClicked(ByVal sender As Object, ByVal e As CellEventArgs) Handles Report1.CellDoubleClick
        HighlightTableCell(Report1, 0)
    End Sub

    ''' <summary>
    ''' On a detail row, columns 6 to 8 are joined with full-width bars and inserted after the
    ''' current Word selection. On a group row, each following detail row is collected with its
    ''' table index from column 0, a point, and the same text. The point is (column 2, column 5) for
    ''' 合价, and any other type takes the swapped order. The whole list then goes in a single call to
    ''' CToolUtils.AddWordTableComment.
    ''' </summary>
    Private Sub CollectTableComments(ByVal sender As Object, ByVal e As EventArgs) Handles 批注ToolStripMenuItem.Click
        Dim w As Report = Report1

        If w.CurrentCell IsNot Nothing Then
            Dim RowIndex As Integer
            Dim Value As String
            If w.CurrentCell.OwningRow.Band = Band.Detail Then
                RowIndex = w.CurrentCell.RowIndex
                Value = String.Format("{0}｜{1}｜{2}", w.Cells(RowIndex, 6).Value, w.Cells(RowIndex, 7).Value, w.Cells(RowIndex, 8).Value)
                app.Selection.Range.InsertAfter(Value)
            ElseIf w.CurrentCell.OwningRow.Band = Band.Level Then
                RowIndex = w.CurrentCell.RowIndex + 1
                Dim List As New List(Of (Index As Integer, StartPosInfo As Point, Value As String))
                ' Gathers every detail row under the group until the band stops being Detail or
                ' the report ends.
                While RowIndex < w.RowCount AndAlso w.Cells(RowIndex, 0).OwningRow.Band = Band.Detail
                    Value = String.Format("{0}｜{1}｜{2}", w.Cells(RowIndex, 6).Value, w.Cells(RowIndex, 7).Value, w.Cells(RowIndex, 8).Value)
                    Dim TableNodeType As String = CStr(w.Cells(RowIndex, 3).Value)
                    Dim StartX, StartY As Integer
                    If TableNodeType = "合价" Then
                        StartX = CInt(w.Cells(RowIndex, 2).Value)
                        StartY = CInt(w.Cells(RowIndex, 5).Value)
                    Else
                        StartX = CInt(w.Cells(RowIndex, 5).Value)
                        StartY = CInt(w.Cells(RowIndex, 2).Value)
                    End If
                    List.Add((CInt(w.Cells(RowIndex, 0).Value), New Point(StartX, StartY), Value))
                    RowIndex += 1
                End While
                '插入批注
                CToolUtils.AddWordTableComment(List)
            End If
        End If

        w = Nothing
    End Sub

    ''' <summary>
    ''' Nothing happens unless the dialog returns a file name. Before Report1 is exported, it gets
    ''' the same call with True that the Explan handler makes.
    ''' </summary>
    Private Sub ExportReportToFile(ByVal sender As Object, ByVal e As EventArgs) Handles exportToExcel.Click
        Dim FileName As String = CToolUtils.SaveFileDialoge("", "", Nothing, "")
        If FileName IsNot Nothing Then
            Dim w As Report = Report1
            ReportTool.ReportMulitSelect(w, 0, True)
            w.Export(FileName, "", ExportFileMode.Excel)
            w = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Checking the item passes False, which limits Report1 to rows with a nonzero dif, and
    ''' unchecking it shows every (0,0) row.
    ''' </summary>
    Private Sub OnDetailDiffRequested(ByVal sender As Object, ByVal e As EventArgs) Handles 错误ToolStripMenuItem.CheckedChanged
        LoadDetailAndTotalDiff(Not 错误ToolStripMenuItem.Checked, FangAnName.Text, ProjectSelect.Text)
    End Sub

End Class
