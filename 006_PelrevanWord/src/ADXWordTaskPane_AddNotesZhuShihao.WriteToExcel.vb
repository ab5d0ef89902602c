' Handles the write-notes button. It checks that the workbook at WorkbookPath is open, counts the
' report rows that are filled in and asks for confirmation. It then saves the settings and builds
' an AddNotesWorker from the form's values. Last, it runs AddNotesToDocument in the background.
' The worker's range pair, title pattern and outline nodes are all set before Task.Run starts it.
Imports System.Text.RegularExpressions
Imports Pelrevan.Common
Partial Public Class ADXWordTaskPane_AddNotesZhuShihao
    Inherits AddinExpress.WD.ADXWordTaskPane

    Private Async Sub OnAddNotesClicked(sender As Object, e As EventArgs) Handles WriteItemToExcel.Click
        If Not Pelrevan.Common.CToolUtils.isOpened(WorkbookPath) Then
            CToolUtils.NotisFyShow(Nothing, String.Format("", WorkbookPath), ToolTipIcon.Info, 200)
        Else
            ' GetObject attaches to the workbook that is already open, which is why isOpened is
            ' checked first.
            CurrentWorkbook = CType(GetObject(WorkbookPath), Microsoft.Office.Interop.Excel.Workbook)

            Dim report As Reporting.Report = Report1
            Dim sectionIndex As Byte
            ' Counts rows 1 to 8 where both column 1 and column 4 have text. For example, three
            ' such rows give sectionIndex 3, while zero rows show a notice and stop.
            For rowIndex As Byte = 1 To 8
                If Len(CType(report(rowIndex, 1), Reporting.Cell).Value) > 0 AndAlso Len(CType(report(rowIndex, 4), Reporting.Cell).Value) > 0 Then
                    sectionIndex += CByte(1)
                End If
            Next

            If sectionIndex = 0 Then
                CToolUtils.NotisFyShow(Nothing, "", ToolTipIcon.Info, 200)
            ElseIf MessageBox.Show("", "", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                Dim context As New AddNotesWorker(Nothing)

                SaveSettingsToDatabase()
                If Len(FangAn.Text) > 0 Then
                    SaveNotesToDb(FangAn.Text)
                End If

                context.NoteFormat = HeBingItems.Text
                context.TitleFormat = ParentCompanyItems.Text

                Dim maxLevel As Byte = CByte(LastLevel.Value)
                Dim minLevel As Byte = CByte(Firstlevel.Value)
                ' Puts the levels in order if they were entered backwards, so first 5 and last 2
                ' become min 2 and max 5.
                Dim lowerLevel As Byte = Math.Min(minLevel, maxLevel)
                maxLevel = Math.Max(minLevel, maxLevel)
                minLevel = lowerLevel

                context.RangePair = Await GetRangePairAsync(CurrentWorkbook, False)

                Me.Text = ""
                Me.Text = ""

                context.TitlePattern = New Regex(String.Format("", String.Join("", AllSepText.Text.ToList())))
                ' IncludeHidden is set only when the box is ticked and the separator text is not
                ' empty.
                If ReplaceAlllevel.Checked AndAlso Len(AllSepText.Text) > 0 Then
                    context.IncludeHidden = True
                End If

                context.DocMapNodes = GetOutlineTitleTree(context.TitlePattern, minLevel, maxLevel, BackParentLevel.Checked, String.Format("", context.NoteFormat, context.TitleFormat))

                Me.Text = ""
                ' The await returns to the UI context, so the Text update after it runs on the UI
                ' thread.
                Await Task.Run(AddressOf context.AddNotesToDocument)
                Me.Text = ""
            End If
        End If
    End Sub

End Class
