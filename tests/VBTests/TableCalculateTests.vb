Imports System.Reflection
Imports Microsoft.Office.Interop.Word
Imports Pelrevan.Word
Imports SpreadsheetGear
Imports SpreadsheetGear.Windows.Forms

' The table-calculation job: a Word table of the Word stand-in goes into the CalculateWordTable pane's
' sheet, and a selection there is summed. The formula and number-format templates are hidden
' strings, so no formula is checked here.
Public Class TableCalculateTests

    ' 3x3 numbers with one text cell in the middle.
    Private Shared Function NumberTable() As Table
        Dim doc As Document = New Application().Documents.Add()
        Dim t As Table = doc.Tables.Add(doc.Range(0, 0), 3, 3)
        Dim texts = {"1", "2", "3", "4", "none", "6", "7", "8", "9"}
        For i = 0 To 8
            t.Cell(i \ 3 + 1, i Mod 3 + 1).Range.Text = texts(i)
        Next
        Return t
    End Function

    ' The pane as Word shows it (its BeforeTaskPaneShow keeps it hidden unless the setting is on).
    Private Shared Function ShownPane() As ADXWordTaskPane_CalculateWordTable
        Settings()("ShowCalculateWordTable") = True
        Dim pane As New ADXWordTaskPane_CalculateWordTable()
        pane.Show()
        Return pane
    End Function

    Private Shared Sub LoadTable(view As WorkbookView)
        CTableCalculate_SpreadSheet.LoadWdTableDataToSpreadSheet(view, Pelrevan.Common.CWordTableInfo_ExplainTable.Com_GetOneTableCellsInfo(NumberTable()), "")
        ' The load ends by selecting the table's cells.
        Assert.True(WaitFor(Function() view.RangeSelection.CellCount = 9))
    End Sub

    ' Checks the sheet's cells under the workbook set's lock, as the pane's code reads them.
    Private Shared Sub InSheet(view As WorkbookView, check As Action(Of IRange))
        view.ActiveWorkbookSet.GetLock()
        Try
            check(view.ActiveWorksheet.Cells)
        Finally
            view.ActiveWorkbookSet.ReleaseLock()
        End Try
    End Sub

    <UiFact>
    Public Sub WordTableGoesIntoTheSheet()
        Dim pane = ShownPane()
        Try
            Dim view = pane.Controls.OfType(Of WorkbookView)().Single()
            LoadTable(view)
            InSheet(view, Sub(cells)
                              Assert.Equal("A1:C3", view.RangeSelection.GetAddress(False, False, ReferenceStyle.A1, False, Nothing))
                              Assert.Equal(1.0, cells(0, 0).Value)
                              Assert.Equal(9.0, cells(2, 2).Value)
                              ' Numbers are aligned right, the text cell left.
                              Assert.Equal(HAlign.Right, cells(1, 2).HorizontalAlignment)
                              Assert.Equal("none", cells(1, 1).Value)
                              Assert.Equal(HAlign.Left, cells(1, 1).HorizontalAlignment)
                          End Sub)
        Finally
            pane.Dispose()
        End Try
    End Sub

    <UiFact>
    Public Sub NumbersRouteTakesTheSelectedNumberCellsIntoTheSheet()
        For Each name In {"TableCalculate_LastRowIsTotal", "TableCalculate_BottomShowTotal", "TableCalculate_RightShowTotal", "TableCalculate_RightShowPercent"}
            Settings()(name) = False
        Next
        ' The first two rows selected: the text cell is left out of the data and of the sum.
        Dim t = NumberTable()
        t.Range.Document.Range(t.Cell(1, 1).Range.Start, t.Cell(2, 3).Range.End).Select()
        Dim data = CToolUtils.WordSelCellsToDataTable(t.Application.Selection.Cells)
        Assert.Equal(16.0, data.MySum)
        Dim pane = ShownPane()
        Try
            Dim view = pane.Controls.OfType(Of WorkbookView)().Single()
            CTableCalculate_SpreadSheet.LoadNumberDataToSpreadsheet(view, data)
            Assert.True(WaitFor(Function() view.RangeSelection.CellCount = 8))
            InSheet(view, Sub(cells) Assert.Equal({"1", "2", "3", "4", Nothing, "6"}, {cells(0, 1), cells(0, 2), cells(0, 3), cells(1, 1), cells(1, 2), cells(1, 3)}.Select(Function(c) CStr(c.Value)).ToArray()))
        Finally
            pane.Dispose()
        End Try
    End Sub

    <UiFact>
    Public Sub SelectionSumSkipsTextCells()
        Dim pane = ShownPane()
        Try
            Dim view = pane.Controls.OfType(Of WorkbookView)().Single()
            Dim sumBox = pane.Controls.OfType(Of ToolStrip)().Single().Items.OfType(Of ToolStripTextBox)().Single()
            LoadTable(view)
            ' TableCellsSum finds these two controls by hidden names (tokens 65742, 64572, 64860);
            ' the test hands them over as it would.
            Dim flags = BindingFlags.NonPublic Or BindingFlags.Static
            GetType(CTableCalculate_SpreadSheet).GetField("CalcWorkbookView", flags).SetValue(Nothing, view)
            GetType(CTableCalculate_SpreadSheet).GetField("SumTextBox", flags).SetValue(Nothing, sumBox)
            view.ActiveWorkbookSet.GetLock()
            view.ActiveWorksheet.Cells(0, 0, 1, 2).Select()
            view.ActiveWorkbookSet.ReleaseLock()
            sumBox.Text = ""
            CTableCalculate_SpreadSheet.CalculateCellSum()
            Assert.True(WaitFor(Function() sumBox.Text <> ""))
            ' 1 + 2 + 3 + 4 + 6: the text cell is left out.
            Assert.Equal(16.0, Double.Parse(sumBox.Text))
        Finally
            pane.Dispose()
        End Try
    End Sub

End Class
