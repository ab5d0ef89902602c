' Copies numbers from a Word table selection into a SpreadsheetGear workbook view hosted in a task
' pane, adds total, percentage and difference formulas around them, and shows a running sum of the
' sheet's selected cells in a toolbar text box. TableCellsSum is the entry point: when the
' selection is in a table and a nested property count exceeds 1, it either fills the pane's sheet
' through one of the two loaders, chosen by a setting, or sums the selection directly. The two
' shared fields are set by TableCellsSum and read later by CalculateCellSum, which the sheet's
' selection-changed handler triggers. The loaders and the sum run on thread-pool tasks and bracket
' sheet access with GetLock and ReleaseLock on the active workbook set.
Imports SpreadsheetGear
Imports SpreadsheetGear.Windows.Forms

Public Class CTableCalculate_SpreadSheet
    ''' <summary>
    ''' Taken from the task pane's controls by TableCellsSum; CalculateCellSum reads it without a
    ''' null check, so it relies on TableCellsSum having run first.
    ''' </summary>
    Private Shared CalcWorkbookView As WorkbookView

    ''' <summary>
    ''' Receives the formatted sum that CalculateCellSum writes after its await.
    ''' </summary>
    Private Shared SumTextBox As ToolStripTextBox

    ''' <summary>
    ''' Writes a formula into one cell and styles it as a computed cell with bold italic text, an
    ''' azure fill and the given font color. A number format is set only when SetFormat is true and
    ''' the cell's displayed text lacks a lookup string. Decimals zeros fill both placeholders of
    ''' the format template, so Decimals 2 gives "00" twice. Callers pass each row's largest decimal
    ''' count for row totals, and 2 for percentages, column sums and differences.
    ''' </summary>
    Private Shared Sub FormatCell(ByVal Target As Object, ByVal Decimals As Byte, ByVal Formula As Object, ByVal SetFormat As Boolean, ByVal FontColor As System.Drawing.Color)

        Dim Cell As SpreadsheetGear.IRange

        ' The cast throws when Target is not an IRange.
        Cell = CType(Target, IRange)

        Cell.Formula = CStr(Formula)

        Cell.Font.Bold = True

        Cell.Font.Italic = True

        Cell.Interior.Color = CType(System.Drawing.Color.Azure, SpreadsheetGear.Drawing.Color)

        ' Text is read after the formula is assigned, so the check tests the text shown for the
        ' new formula.
        If Not Cell.Text.Contains(CStr(LookupString(66028))) AndAlso SetFormat Then

            ' Another lookup string is removed from the zero-style setting before it fills the
            ' third placeholder.
            Cell.NumberFormat = String.Format(CStr(LookupString(79070)), New String("0"c, CInt(Decimals)), New String("0"c, CInt(Decimals)), My.Settings.TableCalculate_Set_Zerostyle.Replace(CStr(LookupString(79126)), ""))

        End If

        Cell.Font.Color = CType(FontColor, SpreadsheetGear.Drawing.Color)

        Cell = Nothing

    End Sub

    ''' <summary>
    ''' Gives a finished output block its common look: the lookup font at size 10, autofit columns,
    ''' wrapped text and borders. Both loaders call this last on the full block, just before
    ''' selecting it.
    ''' </summary>
    Private Shared Sub ApplyTableBorders(ByVal Target As Object)

        Dim CDecimal As SpreadsheetGear.IRange

        CDecimal = CType(Target, IRange)

        CDecimal.Font.Name = CStr(LookupString(58886))

        CDecimal.Font.Size = 10

        CDecimal.Columns.AutoFit()

        CDecimal.WrapText = True

        CDecimal.Borders.LineStyle = CType(6, SpreadsheetGear.LineStyle)

        CDecimal = Nothing

    End Sub

    ''' <summary>
    ''' Converts a System.Drawing color to the library's color type and fills the whole range; used
    ''' for header rows and summary rows.
    ''' </summary>
    Private Shared Sub FillCellColor(ByVal Target As Object, ByVal FillColor As System.Drawing.Color)

        CType(Target, IRange).Interior.Color = CType(FillColor, SpreadsheetGear.Drawing.Color)

    End Sub

    ''' <summary>
    ''' Centers the range vertically and aligns it right when IsNumeric accepts its value, left
    ''' otherwise; for example "12.5" aligns right and a text label aligns left.
    ''' </summary>
    Private Shared Sub FormatTableCells(ByVal Target As Object)

        Dim CDecimal As SpreadsheetGear.IRange

        Dim IsNum As Boolean

        CDecimal = CType(Target, IRange)

        CDecimal.VerticalAlignment = SpreadsheetGear.VAlign.Center

        IsNum = IsNumeric(CDecimal.Value)

        If IsNum Then

            CDecimal.HorizontalAlignment = SpreadsheetGear.HAlign.Right

        Else

            CDecimal.HorizontalAlignment = SpreadsheetGear.HAlign.Left

        End If

        CDecimal = Nothing

    End Sub

    ''' <summary>
    ''' Styles the label cells and formula rows added under a table: a number format from a lookup
    ''' template with the zero-style setting, then bold italic red text at size 9 in the lookup
    ''' font.
    ''' </summary>
    Private Shared Sub ApplyFontStyle(ByVal Target As Object)

        Dim CDecimal As SpreadsheetGear.IRange
        Dim FontS As SpreadsheetGear.IFont

        CDecimal = CType(Target, IRange)

        CDecimal.NumberFormat = String.Format(CStr(LookupString(79134)), My.Settings.TableCalculate_Set_Zerostyle.Replace(CStr(LookupString(79126)), ""))

        FontS = CDecimal.Font

        FontS.Bold = True

        FontS.Size = 9

        FontS.Italic = True

        FontS.Color = CType(System.Drawing.Color.Red, SpreadsheetGear.Drawing.Color)

        FontS.Name = CStr(LookupString(58886))

        FontS = Nothing

        CDecimal = Nothing

    End Sub

    ''' <summary>
    ''' Every string in this class passes through this index lookup, including CallByName property
    ''' names, control keys, formula templates and labels. The result is an Object, so callers apply
    ''' CStr wherever text is needed.
    ''' </summary>
    Friend Shared Function LookupString(ByVal Index As Integer) As Object
        Return ResourceLookup.ResourceStrings.BoxInt(Index)
    End Function

    ''' <summary>
    ''' Entry point, with the Word selection passed as Hostobj. Screen updating and alerts are
    ''' switched off while the sheet is filled, and switched back on in the Catch and again in
    ''' Finally, so every path restores them.
    ''' </summary>
    Public Shared Async Sub TableCellsSum(ByVal Sender As Object, ByVal Hostobj As Object)

        Try

            ' The cast result is stored back into an Object, so later member access still uses
            ' CallByName late binding; the cast throws, and the Catch reports it, when the
            ' argument is not a Word Selection.
            Hostobj = CType(Hostobj, Microsoft.Office.Interop.Word.Selection)

            ' AndAlso skips the nested count read when the selection is outside a table. When
            ' either test fails, only the Finally cleanup runs.
            If CBool(CallByName(Hostobj, CStr(LookupString(137970)), CallType.Get, Microsoft.Office.Interop.Word.WdInformation.wdWithInTable)) AndAlso CallByName(CallByName(Hostobj, CStr(LookupString(78602)), CallType.Get), CStr(LookupString(53954)), CallType.Get) > 1 Then

                ' The setting chooses between filling the task pane's sheet and a quick sum shown
                ' in the status bar.
                If My.Settings.TableCalculate_OpenCalculateTask Then

                    ' The pane's controls are found by lookup keys, and the casts below throw if a
                    ' key names no control of the expected type.
                    ReportOptions.TaskPaneHelper.StoreTaskPaneVisibility(LookupString(9842), True)

                    Dim MyPane As AddinExpress.WD.ADXWordTaskPane = CType(ReportOptions.TaskPaneHelper.FindTaskPane(LookupString(13608), True), AddinExpress.WD.ADXWordTaskPane)

                    With MyPane
                        CalcWorkbookView = CType(.Controls(CStr(LookupString(65742))), WorkbookView)
                        SumTextBox = CType(CType(.Controls(CStr(LookupString(64572))), ToolStrip).Items(CStr(LookupString(64860))), ToolStripTextBox)
                    End With

                    ' Removing the handler before adding it back keeps a single subscription,
                    ' however many times this method runs.
                    RemoveHandler CalcWorkbookView.RangeSelectionChanged, AddressOf CalcWorkbookView_RangeSelectionChanged

                    CToolUtils.AppUpdateAndDisplayAlerts(False, WordAddin.AppGlobals.WordApplication)

                    ' Value 0 loads the selected cells as a data table, and 1 loads the whole
                    ' first table of the selection under a title; any other value loads nothing.
                    Select Case My.Settings.TableCalculate_Set_AllTableOrNumber
                        Case 0

                            Dim DT As Pelrevan.Tools.CDataTable = CToolUtils.WordSelCellsToDataTable(CType(CallByName(Hostobj, CStr(LookupString(78602)), CallType.Get), Microsoft.Office.Interop.Word.Cells), Nothing)
                            ' Nothing after a read error, which WordSelCellsToDataTable has shown.
                            If DT Is Nothing Then Exit Select

                            ' MySum is formatted with two decimals and digit grouping, for example
                            ' 1234.5 becomes "1,234.50" in an English culture, then copied to the
                            ' clipboard before the loader adds rows to DT.
                            System.Windows.Forms.Clipboard.SetDataObject(FormatNumber(DT.MySum, 2, TriState.UseDefault, TriState.UseDefault, TriState.True))

                            LoadNumberDataToSpreadsheet(CalcWorkbookView, DT)

                        Case 1

                            Dim Title As String = Nothing

                            ' The title comes from the paragraph just before the table. Previous
                            ' returns Nothing when no such paragraph exists, which leaves Title
                            ' Nothing, so the loader writes no title row.
                            Dim rg As Microsoft.Office.Interop.Word.Range = WordAddin.AppGlobals.WordApplication.Selection.Tables(1).Range.Previous(Microsoft.Office.Interop.Word.WdUnits.wdParagraph, 1)

                            If rg IsNot Nothing Then
                                ' The paragraph's list numbering is placed before its text; one
                                ' lookup string is removed and hidden characters are stripped.
                                Title = CStr(Pelrevan.Common.CStringUtils.ReplaceHideChar(rg.ListFormat.ListString & rg.Text.Replace(CStr(LookupString(49882)), "")))
                            End If

                            ' The table info is built from the first table of the selection, read
                            ' through CallByName with index 1.
                            LoadWdTableDataToSpreadSheet(CalcWorkbookView, Pelrevan.Common.CWordTableInfo_ExplainTable.Com_GetOneTableCellsInfo(CType(CallByName(Hostobj, CStr(LookupString(113006)), CallType.Get, 1), Microsoft.Office.Interop.Word.Table)), Title)

                    End Select

                    CToolUtils.AppUpdateAndDisplayAlerts(True, WordAddin.AppGlobals.WordApplication)

                    AddHandler CalcWorkbookView.RangeSelectionChanged, AddressOf CalcWorkbookView_RangeSelectionChanged

                Else

                    ' The sum is computed straight from the selection and honors the
                    ' last-row-is-total setting; the same text goes to the clipboard, the status
                    ' bar and a tray notification.
                    Dim Msg As String = CStr(CToolUtils.CalculateAllNumberFromSel(CType(Hostobj, Microsoft.Office.Interop.Word.Selection), My.Settings.TableCalculate_LastRowIsTotal))

                    System.Windows.Forms.Clipboard.SetDataObject(Msg)

                    WordAddin.AppGlobals.WordApplication.StatusBar = Msg

                    CToolUtils.NotisFyShow(Nothing, Msg, ToolTipIcon.Info, 100)

                End If

            End If

        Catch ex As Exception

            CToolUtils.AppUpdateAndDisplayAlerts(True, WordAddin.AppGlobals.WordApplication)

            ' Shows the full exception text under a caption taken from the lookup table.
            MessageBox.Show(ex.ToString, CStr(LookupString(12134)), MessageBoxButtons.OK, MessageBoxIcon.Hand)

        Finally

            CToolUtils.AppUpdateAndDisplayAlerts(True, WordAddin.AppGlobals.WordApplication)

            ' ReleaseComObject decrements the runtime wrapper's count, and that wrapper is the
            ' same one the caller's reference to the selection uses.
            If System.Runtime.InteropServices.Marshal.IsComObject(Hostobj) Then System.Runtime.InteropServices.Marshal.ReleaseComObject(Hostobj)

            Hostobj = Nothing

        End Try

    End Sub

    ''' <summary>
    ''' Attached by TableCellsSum, so every selection change in the sheet recomputes the sum box.
    ''' </summary>
    Private Shared Sub CalcWorkbookView_RangeSelectionChanged(ByVal sender As Object, ByVal e As RangeSelectionChangedEventArgs)

        CalculateCellSum()

    End Sub

    ''' <summary>
    ''' Sums the sheet's current selection on a thread-pool task while holding the workbook set
    ''' lock, then writes the text to SumTextBox after the await. When the limit check fails,
    ''' SumText is never assigned and the box receives Nothing.
    ''' </summary>
    Public Shared Async Sub CalculateCellSum()

        Dim SumText As String

        Dim MyTask As Task = Task.Run(Sub()
                                          Dim crg As IRange
                                          Dim canSum As Boolean
                                          Dim dh As Double

                                          With CalcWorkbookView

                                              .ActiveWorkbookSet.GetLock()

                                              crg = CalcWorkbookView.RangeSelection

                                              ' The 500-cell limit bounds the per-cell loop;
                                              ' larger selections skip the sum.
                                              canSum = (crg.Cells.CellCount <= 500)

                                              If canSum Then

                                                  dh = 0

                                                  For Each R As IRange In crg.Cells

                                                      Dim sa As Double

                                                      ' A cell counts only when CStr of its value parses
                                                      ' as a Double, so text and empty cells are skipped;
                                                      ' cells holding 1.5, "abc" and 2 sum to 3.5.
                                                      If Double.TryParse(CStr(R.Value), sa) Then
                                                          dh += sa
                                                      End If

                                                  Next

                                                  ' The decimal count comes from the
                                                  ' TableCalculate_Set_NumberWeishu setting, and
                                                  ' negatives are shown in parentheses, so -3.5 with
                                                  ' two decimals becomes "(3.50)".
                                                  SumText = FormatNumber(dh, My.Settings.TableCalculate_Set_NumberWeishu, TriState.UseDefault, TriState.True, TriState.UseDefault)

                                              End If

                                              .ActiveWorkbookSet.ReleaseLock()

                                          End With
                                      End Sub)

        Await MyTask

        ' The await resumes on the caller's synchronization context when one exists, so a call
        ' from the UI thread updates the text box there.
        SumTextBox.Text = SumText

    End Sub

    ''' <summary>
    ''' Writes DT at the active cell and builds formulas around it. The steps run in order: label or
    ''' append bottom rows in DT, copy DT to the sheet, format numeric cells and record each row's
    ''' largest decimal count, add an optional row-total column and an optional percent column, then
    ''' add the bottom total, sum and difference rows, borders and the selection.
    ''' </summary>
    Public Shared Async Sub LoadNumberDataToSpreadsheet(ByVal MyWorkbook As WorkbookView, ByVal DT As Pelrevan.Tools.CDataTable)

        Dim MyTask As Task = Task.Run(Sub()
                                          Dim BottomRows As Byte = 0
                                          Dim BiggestWeishu As Byte

                                          With DT

                                              ' With LastRowIsTotal, the existing last row is
                                              ' labelled in column 0; adding BottomShowTotal
                                              ' appends two more labelled rows and sets BottomRows
                                              ' to 3. BottomShowTotal alone appends one row and
                                              ' sets BottomRows to 1. Each label replaces that
                                              ' row's first-column value.
                                              If My.Settings.TableCalculate_LastRowIsTotal Then

                                                  .Rows(.Rows.Count - 1).Item(0) = LookupString(137996)

                                                  BottomRows = 1

                                                  If My.Settings.TableCalculate_BottomShowTotal Then

                                                      .Rows.Add().Item(0) = LookupString(138006)

                                                      .Rows.Add().Item(0) = LookupString(59134)

                                                      BottomRows = 3

                                                  End If

                                              ElseIf My.Settings.TableCalculate_BottomShowTotal Then

                                                  .Rows.Add().Item(0) = LookupString(138006)

                                                  BottomRows = 1

                                              End If

                                          End With

                                          With MyWorkbook

                                              Try

                                                  .ActiveWorkbookSet.GetLock()

                                                  ' Point.X holds the active row and Y the active
                                                  ' column, and myPoint1 becomes the bottom-right cell
                                                  ' of the copied block. With the active cell at row
                                                  ' 2, column 1 and a DT of 5 rows by 4 columns, the
                                                  ' block spans rows 2 to 6 and columns 1 to 4.
                                                  Dim mypoint As New System.Drawing.Point(.ActiveCell.Row, .ActiveCell.Column)

                                                  Dim ws As IWorksheet = .ActiveWorksheet

                                                  Dim RowWeishu As New Dictionary(Of Integer, Byte)

                                                  Dim z As Integer, z1 As Integer

                                                  Dim TotalRows As Integer = DT.Rows.Count - 1

                                                  Dim TotalCols As Integer = DT.Columns.Count - 1

                                                  Dim DecimalCalculate As String

                                                  Dim myPoint1 As New System.Drawing.Point

                                                  myPoint1.X = TotalRows + mypoint.X
                                                  myPoint1.Y = TotalCols + mypoint.Y

                                                  ws.Cells(mypoint.X, mypoint.Y).CopyFromDataTable(DT, CType(2, SpreadsheetGear.Data.SetDataFlags))

                                                  Dim FormulaText As String

                                                  Dim SumCols As Byte

                                                  Dim rg As IRange

                                                  Dim TotalRow, SumRow, DiffRow, FirstCol As Integer

                                                  ' Each numeric cell without a lookup string gets a
                                                  ' format with its own decimal count, and the row's
                                                  ' largest count is kept for its row-total cell.
                                                  For z = mypoint.X To myPoint1.X

                                                      BiggestWeishu = 0

                                                      For z1 = mypoint.Y To myPoint1.Y

                                                          DecimalCalculate = CStr(ws.Cells(z, z1).Value)

                                                          If IsNumeric(DecimalCalculate) AndAlso Not DecimalCalculate.Contains(CStr(LookupString(66028))) Then

                                                              Dim CellWeishu As Byte = CByte(CToolUtils.Calculatedecimalnumber(DecimalCalculate, 2))

                                                              BiggestWeishu = Math.Max(BiggestWeishu, CellWeishu)

                                                              ws.Cells(z, z1).NumberFormat = String.Format(CStr(LookupString(79070)), New String("0"c, CInt(CellWeishu)), New String("0"c, CInt(CellWeishu)), If(My.Settings.TableCalculate_Set_Zerostyle = CStr(LookupString(79126)), "", My.Settings.TableCalculate_Set_Zerostyle))

                                                          End If

                                                      Next

                                                      ' Keys are row offsets from the top of the block, so
                                                      ' the first row is 0; the row-total step reads them
                                                      ' back with the same offsets.
                                                      If RowWeishu.ContainsKey(z - mypoint.X) Then
                                                          RowWeishu(z) = Math.Max(RowWeishu(z), BiggestWeishu)
                                                      Else
                                                          RowWeishu.Add(z - mypoint.X, BiggestWeishu)
                                                      End If

                                                  Next

                                                  SumCols = 0

                                                  ' Row totals occupy the column right after the
                                                  ' block, in green, with the row's largest decimal
                                                  ' count. A one-column block uses one formula
                                                  ' template and wider blocks use another, filled with
                                                  ' the row's relative address.
                                                  If My.Settings.TableCalculate_RightShowTotal Then

                                                      SumCols = 1

                                                      For z = mypoint.X To myPoint1.X

                                                          rg = ws.Cells(z, mypoint.Y, z, myPoint1.Y)

                                                          If TotalCols = 0 Then
                                                              FormulaText = String.Format(CStr(LookupString(65908)), rg.GetAddress(False, False, CType(1, SpreadsheetGear.ReferenceStyle), False, Nothing))
                                                          Else
                                                              FormulaText = String.Format(CStr(LookupString(65976)), rg.GetAddress(False, False, CType(1, SpreadsheetGear.ReferenceStyle), False, Nothing))
                                                          End If

                                                          FormatCell(ws.Cells(z, myPoint1.Y + SumCols), RowWeishu(z - mypoint.X), FormulaText, True, System.Drawing.Color.Green)

                                                      Next

                                                  End If

                                                  ' The percent column sits one column further right.
                                                  ' Its denominator covers the block minus BottomRows
                                                  ' bottom rows, using the count from the first step:
                                                  ' a block spanning rows 2 to 6 with BottomRows 1
                                                  ' gives rows 2 to 5. The denominator uses the
                                                  ' range's Address property, while each row's
                                                  ' reference uses a relative address.
                                                  If My.Settings.TableCalculate_RightShowPercent Then

                                                      SumCols = CByte(SumCols + 1)

                                                      rg = ws.Cells(mypoint.X, mypoint.Y, myPoint1.X - BottomRows, myPoint1.Y)

                                                      Dim RowSumText As String

                                                      Dim AllSumText As String = String.Format(CStr(LookupString(138016)), rg.Address)

                                                      For z = mypoint.X To myPoint1.X

                                                          If TotalCols = 0 Then
                                                              RowSumText = String.Format(CStr(LookupString(56388)), ws.Cells(z, mypoint.Y).GetAddress(False, False, CType(1, SpreadsheetGear.ReferenceStyle), False, Nothing))
                                                          Else
                                                              RowSumText = String.Format(CStr(LookupString(138016)), ws.Cells(z, mypoint.Y, z, myPoint1.Y).GetAddress(False, False, CType(1, SpreadsheetGear.ReferenceStyle), False, Nothing))
                                                          End If

                                                          FormulaText = String.Format(CStr(LookupString(138036)), RowSumText, AllSumText)

                                                          FormatCell(ws.Cells(z, myPoint1.Y + SumCols), 2, FormulaText, True, System.Drawing.Color.Blue)

                                                      Next

                                                  End If

                                                  ' A value of -1 marks an absent row. The positions
                                                  ' count back from the block's last row to match the
                                                  ' rows labelled or appended to DT, so with both
                                                  ' settings on, the last three rows are total, sum
                                                  ' and difference. FirstCol skips the label column.
                                                  TotalRow = -1
                                                  SumRow = -1
                                                  DiffRow = -1
                                                  FirstCol = mypoint.Y + 1

                                                  If My.Settings.TableCalculate_LastRowIsTotal Then
                                                      If My.Settings.TableCalculate_BottomShowTotal Then
                                                          TotalRow = myPoint1.X - 2
                                                          SumRow = myPoint1.X - 1
                                                          DiffRow = myPoint1.X
                                                      Else
                                                          TotalRow = myPoint1.X
                                                      End If
                                                  ElseIf My.Settings.TableCalculate_BottomShowTotal Then
                                                      SumRow = myPoint1.X
                                                  End If

                                                  ' BottomRows now counts the rows above SumRow left
                                                  ' out of each column sum: 1 normally, 2 when a total
                                                  ' row sits there. With SumRow 6 and TotalRow 5, each
                                                  ' sum covers rows from the top down to row 4.
                                                  BottomRows = 1

                                                  If TotalRow > -1 Then

                                                      BottomRows = 2

                                                      rg = ws.Cells(TotalRow, FirstCol, TotalRow, myPoint1.Y + SumCols)

                                                      rg.Font.Bold = True

                                                  End If

                                                  If SumRow > -1 Then

                                                      For z1 = FirstCol To myPoint1.Y + SumCols

                                                          ' The range runs from the block's top row down to
                                                          ' SumRow minus BottomRows in column z1, across every
                                                          ' data column plus any added right columns.
                                                          rg = ws.Cells(mypoint.X, z1, SumRow - BottomRows, z1)

                                                          FormulaText = String.Format(CStr(LookupString(138082)), rg.GetAddress(False, False, CType(1, SpreadsheetGear.ReferenceStyle), False, Nothing))

                                                          FormatCell(ws.Cells(SumRow, z1), 2, FormulaText, True, System.Drawing.Color.Green)

                                                      Next

                                                  End If

                                                  ' For each column, the difference formula takes the
                                                  ' cells two rows and one row above, which are the
                                                  ' total and sum rows, and is shown in red. The
                                                  ' anchor stays at FirstCol, and Offset moves it z1
                                                  ' minus FirstCol columns right.
                                                  If DiffRow > -1 Then

                                                      For z1 = FirstCol To myPoint1.Y + SumCols

                                                          rg = ws.Cells(DiffRow, FirstCol)

                                                          FormulaText = String.Format(CStr(LookupString(138122)), rg.Offset(-2, z1 - FirstCol).GetAddress(False, False, CType(1, SpreadsheetGear.ReferenceStyle), False, Nothing), rg.Offset(-1, z1 - FirstCol).GetAddress(False, False, CType(1, SpreadsheetGear.ReferenceStyle), False, Nothing))

                                                          FormatCell(ws.Cells(DiffRow, z1), 2, FormulaText, True, System.Drawing.Color.Red)

                                                      Next

                                                  End If

                                                  ' The final block includes any added right columns
                                                  ' before borders are applied and the block is
                                                  ' selected.
                                                  rg = ws.Cells(mypoint.X, mypoint.Y, myPoint1.X, myPoint1.Y + SumCols)

                                                  ApplyTableBorders(rg)

                                                  rg.Select()

                                                  ws = Nothing

                                              Catch ex As Exception

                                                  ' The message box opens from the thread-pool thread;
                                                  ' Finally releases the lock whether or not an
                                                  ' exception occurred.
                                                  MessageBox.Show(ex.ToString, CStr(LookupString(12134)), MessageBoxButtons.OK, MessageBoxIcon.Hand)

                                              Finally

                                                  .ActiveWorkbookSet.ReleaseLock()

                                              End Try

                                          End With
                                      End Sub)

        Await MyTask

    End Sub

    ''' <summary>
    ''' Rebuilds a parsed Word table in the sheet: an optional title, then each cell's value with
    ''' merges and alignment, then fills for header and summary rows, borders, and optional formula
    ''' rows below the table.
    ''' </summary>
    Public Shared Async Sub LoadWdTableDataToSpreadSheet(ByVal MyWorkbook As WorkbookView,
                                                   ByVal CWordTableInfo_ExplainTable As Pelrevan.Common.CWordTableInfo_ExplainTable, ByVal Title As String)

        Dim MyTask As Task = Task.Run(Sub()
                                          Dim fS As IRange
                                          Dim RowIndex As Integer, ColIndex As Integer
                                          Dim ColOffset As Integer

                                          With MyWorkbook

                                              Try

                                                  .ActiveWorkbookSet.GetLock()

                                                  ' The title goes in the active cell and the
                                                  ' selection moves down one row, so the table starts
                                                  ' under it.
                                                  If Len(Title) > 0 Then

                                                      .ActiveCell.Value = Title

                                                      .ActiveCell.Offset(1, 0).Select()

                                                  End If

                                                  ' One is subtracted because each cell's RowIndex and
                                                  ' ColIndex are added back, so an index pair of 1 and
                                                  ' 1 lands on the active cell: with the active cell
                                                  ' at row 3, column 0, cell (1,1) maps to sheet cell
                                                  ' (3,0).
                                                  Dim mypoint As New System.Drawing.Point(.ActiveCell.Row - 1, .ActiveCell.Column - 1)

                                                  Dim SumRanges As New List(Of IRange)

                                                  Dim TotalCell As IRange = Nothing

                                                  Dim ws As IWorksheet = .ActiveWorksheet

                                                  ' The cast requires the table info object to be a
                                                  ' CExcelTable.
                                                  For Each MyCell As Pelrevan.Common.CCell In CType(CWordTableInfo_ExplainTable, Pelrevan.Common.CExcelTable).CellsValue

                                                      RowIndex = MyCell.RowIndex + mypoint.X

                                                      ColIndex = MyCell.ColIndex + mypoint.Y

                                                      fS = ws.Cells(RowIndex, ColIndex)

                                                      ' Any existing merge at the target is removed before
                                                      ' writing, so the new value and this table's own
                                                      ' merges can be applied.
                                                      If fS.MergeCells Then
                                                          fS.MergeArea.UnMerge()
                                                      End If

                                                      ' Non-empty text that matches ShitongZero is written
                                                      ' as 0.
                                                      If MyCell.CellText.ToString.Length > 0 AndAlso Pelrevan.Common.CToolUtils.ShitongZero.IsMatch(MyCell.CellText) Then
                                                          MyCell.CellText = CStr(0)
                                                      End If

                                                      ' One lookup string is removed from the text before
                                                      ' it is stored.
                                                      fS.Value = Replace(MyCell.CellText, CStr(LookupString(49888)), "")

                                                      ' A cell matching SumCellReg marks a summary row to
                                                      ' fill later. A match in column 1 that also contains
                                                      ' a lookup string becomes TotalCell, the anchor for
                                                      ' the bottom formulas; when several qualify, the
                                                      ' last one wins.
                                                      If Pelrevan.Common.CToolUtils.SumCellReg.IsMatch(MyCell.CellText) Then

                                                          SumRanges.Add(fS)

                                                          If MyCell.CellText.Contains(CStr(LookupString(138142))) AndAlso MyCell.ColIndex = 1 Then
                                                              TotalCell = fS
                                                          End If

                                                      End If

                                                      ' A merge start spans VMergeCount rows by
                                                      ' GridspanCount columns, and FormatTableCells then
                                                      ' styles the merged range: counts 2 and 3 at (5,2)
                                                      ' merge rows 5 to 6 and columns 2 to 4.
                                                      If MyCell.VMergeStart Then

                                                          fS = ws.Cells(RowIndex, ColIndex, RowIndex + MyCell.VMergeCount - 1, ColIndex + MyCell.GridspanCount - 1)

                                                          fS.Merge()

                                                      End If

                                                      FormatTableCells(fS)

                                                  Next

                                                  ' The header block is TitleCount rows from the
                                                  ' table's top, across ColsCount columns; it is
                                                  ' filled and centered.
                                                  Dim rg As IRange = ws.Cells(mypoint.X + 1, mypoint.Y + 1, mypoint.X + CWordTableInfo_ExplainTable.TitleCount, mypoint.Y + CWordTableInfo_ExplainTable.ColsCount)

                                                  FillCellColor(rg, My.Settings.MakeTP_Color)

                                                  rg.HorizontalAlignment = SpreadsheetGear.HAlign.Center

                                                  ' Each summary row is filled across the table's full
                                                  ' width, not only the matched cell.
                                                  For Each SumRange As IRange In SumRanges

                                                      rg = ws.Cells(SumRange.Row, mypoint.Y + 1, SumRange.Row, mypoint.Y + CWordTableInfo_ExplainTable.ColsCount)

                                                      FillCellColor(rg, My.Settings.MakeTP_Color)

                                                  Next

                                                  ' The block covers RowsCount rows by ColsCount
                                                  ' columns and gets borders before it is selected.
                                                  rg = ws.Cells(mypoint.X + 1, mypoint.Y + 1, mypoint.X + CWordTableInfo_ExplainTable.RowsCount, mypoint.Y + CWordTableInfo_ExplainTable.ColsCount)

                                                  ApplyTableBorders(rg)

                                                  rg.Select()

                                                  ' Formula rows are added only when the setting is on
                                                  ' and a TotalCell was found; they go in the two rows
                                                  ' under the table, with labels in TotalCell's
                                                  ' column.
                                                  If My.Settings.TableCalculate_BottomShowTotal AndAlso TotalCell IsNot Nothing Then

                                                      Dim TotalLabel As IRange = ws.Cells(mypoint.X + CWordTableInfo_ExplainTable.RowsCount + 1, TotalCell.Column)

                                                      TotalLabel.Value = LookupString(138006)

                                                      TotalLabel.Offset(1, 0).Value = LookupString(59134)

                                                      Dim TotalCells As IRange = ws.Cells(mypoint.X + CWordTableInfo_ExplainTable.RowsCount + 1, TotalCell.Column + 1, mypoint.X + CWordTableInfo_ExplainTable.RowsCount + 1, mypoint.Y + CWordTableInfo_ExplainTable.ColsCount)

                                                      ' ColOffset starts at 0 in each run and counts
                                                      ' columns right of TotalCell, so Offset reaches the
                                                      ' same column in TotalCell's row and in the row
                                                      ' above. The first formula uses the first cell below
                                                      ' the title rows and the cell above TotalCell; the
                                                      ' second uses that result and TotalCell's row. A
                                                      ' lookup string is removed from both formulas.
                                                      For Each SumCell As IRange In TotalCells

                                                          ColOffset += 1

                                                          Dim TitleCell As IRange = ws.Cells(mypoint.X + CWordTableInfo_ExplainTable.TitleCount + 1, SumCell.Column)

                                                          With SumCell

                                                              .Formula = String.Format(CStr(LookupString(138148)), TitleCell.Address, TotalCell.Offset(-1, ColOffset).Address).Replace(CStr(LookupString(138178)), "")

                                                              .Offset(1, 0).Formula = String.Format(CStr(LookupString(138122)), .Address, TotalCell.Offset(0, ColOffset).Address).Replace(CStr(LookupString(138178)), "")

                                                          End With

                                                      Next

                                                      ' The styling is applied after the formulas are
                                                      ' written, to both label cells and both formula
                                                      ' rows.
                                                      ApplyFontStyle(TotalLabel)

                                                      ApplyFontStyle(TotalLabel.Offset(1, 0))

                                                      ApplyFontStyle(TotalCells)

                                                      ApplyFontStyle(TotalCells.Offset(1, 0))

                                                  End If

                                                  ws = Nothing

                                              Catch ex As Exception

                                                  MessageBox.Show(ex.ToString, CStr(LookupString(12134)), MessageBoxButtons.OK, MessageBoxIcon.Hand)

                                              Finally

                                                  ' The lock is released on every path, including
                                                  ' after an exception was shown.
                                                  .ActiveWorkbookSet.ReleaseLock()

                                              End Try

                                          End With
                                      End Sub)

        Await MyTask

    End Sub

End Class
