' Builds a spreadsheet formula in a Word task pane's grid from the selected cells and writes it
' into the active cell. The active cell is the result cell and is removed from the operands.
' CalculateWordTable chooses the formula by operand count and calculation kind, formats the result
' through FormatResultCells, and records the kind in _lastAddress, which UpdateMenuStates reads
' when the context menu opens. Each grid edit runs between GetLock and ReleaseLock on the active
' workbook set. Text and setting changes re-run the work through CalculateTableAsync, and hiding
' the pane calls ApplyVisibilityOverride and RemoveTableCalculateHandler.
Imports AddinExpress.WD
Imports SpreadsheetGear

Partial Public Class ADXWordTaskPane_CalculateWordTable
    Inherits ADXWordTaskPane

#Region "变量"
#End Region

#Region "方法"
    ''' <summary>
    ''' 计算Word表格
    ''' </summary>
    ''' <param name="Sourceselect">选择的表格内容</param>
    ''' <param name="calculation">计算方式</param>
    ''' <param name="IsSwitch">是否交换两个单元格的先后顺序</param>
    ''' <remarks></remarks>
    Private Sub CalculateWordTable(ByVal Sourceselect As SpreadsheetGear.IRange, ByVal calculation As String, ByVal IsSwitch As Boolean)
        '获取工作簿
        Dim MyCurrentSelectWorkbookView As SpreadsheetGear.Windows.Forms.WorkbookView = Me.WorkbookView
        ' These address strings stay Nothing unless the two-cell branch fills them, and A is only
        ' a temporary for the swap.
        Dim MyCalculationString As String, S_Row As String, E_Row As String, A As String
        ' Index counts the cells visited in the two-cell loop, so a Byte is large enough: that
        ' branch only runs with exactly two cells.
        Dim Index As Byte
        Dim MyForeachrange As SpreadsheetGear.IRange
        Try
            '锁定工作簿
            MyCurrentSelectWorkbookView.ActiveWorkbookSet.GetLock()
            ' The active cell gets the formula, so it is subtracted from the source range to leave
            ' only the operand cells.
            Dim MySelect As SpreadsheetGear.IRange = MyCurrentSelectWorkbookView.ActiveCell
            '获取除活动单元格以外的选择范围，活动单元格用于存放计算结果
            Dim MySelectuUsedRange As SpreadsheetGear.IRange = Sourceselect.Subtract(MySelect)
            ' For example, selecting B2:B4 with B4 active leaves B2:B3, whose CellCount is 2, so
            ' the two-cell branch builds the formula.
            Select Case MySelectuUsedRange.CellCount
                Case 0
                    ' Exit Sub inside Try still runs Finally, so the lock is released, and neither
                    ' the formula nor _lastAddress changes.
                    Exit Sub
                Case 1
                    '如果选定的地址是单个单元格，则直接引用该单元格
                    MyCalculationString = String.Format("", MySelectuUsedRange.GetAddress(False, False, ReferenceStyle.A1, False, Nothing))
                Case 2
                    '获取两个单元格的地址，用于拼接计算公式
                    For Each MyForeachrange In MySelectuUsedRange
                        ' The first enumerated cell goes to S_Row and the second to E_Row.
                        If Index = 0 Then
                            S_Row = MyForeachrange.GetAddress(False, False, ReferenceStyle.A1, False, Nothing)
                        Else
                            E_Row = MyForeachrange.GetAddress(False, False, ReferenceStyle.A1, False, Nothing)
                        End If
                        Index += 1
                    Next MyForeachrange
                    ' The swap uses A as a temporary, so S_Row B2 and E_Row B3 become B3 and B2,
                    ' which reverses the operands in the formula.
                    If IsSwitch = True Then
                        A = S_Row
                        S_Row = E_Row
                        E_Row = A
                    End If
                    ' One calculation kind passes E_Row twice as a format argument; any other
                    ' value is put as an operator between the two addresses.
                    Select Case calculation
                        Case ""
                            '拼接加减百分比公式
                            MyCalculationString = String.Format("", S_Row, E_Row, E_Row)
                        Case Else
                            '按计算符号拼接公式
                            MyCalculationString = String.Format("", S_Row, calculation, E_Row)
                    End Select
                ' With three or more operands, the formula uses the address of the whole remaining
                ' range. If calculation matches neither case, MyCalculationString is still Nothing
                ' when it is assigned to Formula.
                Case Else
                    '多个单元格时按整个区域计算
                    Select Case calculation
                        Case ""
                            MyCalculationString = String.Format("", MySelectuUsedRange.GetAddress(False, False, ReferenceStyle.A1, False, Nothing))
                        Case ""
                            MyCalculationString = String.Format("", MySelectuUsedRange.GetAddress(False, False, ReferenceStyle.A1, False, Nothing))
                    End Select
            End Select
            '设置计算公式
            MySelect.Formula = MyCalculationString
            '设置单元格格式
            FormatResultCells(MySelect, calculation.Contains("") Or calculation.Contains(""))
            '保存本次选择的方式
            _lastAddress = calculation
        Catch ex As Exception
            ' Errors from building or assigning the formula are shown here, and Finally still
            ' releases the lock.
            MessageBox.Show(ex.Message, "", MessageBoxButtons.OK, MessageBoxIcon.Hand)
        Finally
            '释放工作簿
            MyCurrentSelectWorkbookView.ActiveWorkbookSet.ReleaseLock()
        End Try
        MyCurrentSelectWorkbookView = Nothing
    End Sub

    ''' <summary>
    ''' 设置单元格格式
    ''' </summary>
    ''' <param name="Sourceselect"></param>
    ''' <remarks></remarks>
    Private Sub FormatResultCells(ByVal Sourceselect As SpreadsheetGear.IRange, ByVal IsSwitch As Boolean)
        ' The flag picks the text that fills the first two placeholders of the number format; the
        ' third comes from the ZeroStyle setting.
        Dim myCulturesPositive As String
        If IsSwitch = True Then
            myCulturesPositive = ""
        Else
            myCulturesPositive = ""
        End If
        ' The formatting applies to the whole range passed in; CalculateWordTable passes only the
        ' active cell.
        With Sourceselect
            '定位到底部对齐
            .VerticalAlignment = VAlign.Bottom
            '定位到右对齐
            .HorizontalAlignment = HAlign.Right
            '设置字体
            .Font.Name = ""
            .Font.Size = 10
            '设置数字格式
            .NumberFormat = String.Format("", myCulturesPositive, myCulturesPositive, My.Settings.ZeroStyle)
            .Font.Italic = True
        End With
    End Sub
#End Region

#Region "事件"
    ''' <summary>
    ''' Freezing is turned off, the active cell is selected, and freezing is turned on again, so the
    ''' frozen split is rebuilt at the current active cell rather than kept from an earlier one.
    ''' </summary>
    Private Sub UpdateWorkbookView(ByVal sender As Object, ByVal e As System.EventArgs) Handles FrozenPanel.Click
        Dim MyCurrentSelectWorkbookView As SpreadsheetGear.Windows.Forms.WorkbookView = Me.WorkbookView
        MyCurrentSelectWorkbookView.ActiveWorkbookSet.GetLock()
        MyCurrentSelectWorkbookView.ActiveWorksheetWindowInfo.FreezePanes = False
        MyCurrentSelectWorkbookView.ActiveCell.Select()
        MyCurrentSelectWorkbookView.ActiveWorksheetWindowInfo.FreezePanes = True
        MyCurrentSelectWorkbookView.ActiveWorkbookSet.ReleaseLock()
        MyCurrentSelectWorkbookView = Nothing
    End Sub

    ''' <summary>
    ''' The count includes the active cell, which CalculateWordTable later removes; selecting three
    ''' cells therefore leaves two operands.
    ''' </summary>
    Private Sub UpdateMenuStates(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles ContextMenuStrip1.Opening
        '根据选择的单元格数量显示可用的计算方式
        Dim SelectCount As Long
        SelectCount = Me.WorkbookView.RangeSelection.CellCount
        ' One cell hides all five items. Two cells show four, all but AddJiajianbaifenbi. Three
        ' cells show all five. Any other count, including zero, shows only AddSum and AddCheng.
        Select Case SelectCount
            Case 1
                Me.AddSum.Visible = False
                Me.AddJian.Visible = False
                Me.AddChu.Visible = False
                Me.AddCheng.Visible = False
                Me.AddJiajianbaifenbi.Visible = False
            Case 2
                Me.AddSum.Visible = True
                Me.AddJian.Visible = True
                Me.AddChu.Visible = True
                Me.AddCheng.Visible = True
                Me.AddJiajianbaifenbi.Visible = False
            Case 3
                Me.AddSum.Visible = True
                Me.AddJian.Visible = True
                Me.AddChu.Visible = True
                Me.AddCheng.Visible = True
                Me.AddJiajianbaifenbi.Visible = True
            Case Else
                Me.AddSum.Visible = True
                Me.AddJian.Visible = False
                Me.AddChu.Visible = False
                Me.AddCheng.Visible = True
                Me.AddJiajianbaifenbi.Visible = False
        End Select
        ' ChangeCalculate is shown only when the kind stored by the last CalculateWordTable call
        ' equals one of the three compared values.
        Me.ChangeCalculate.Visible = _lastAddress = "" Or _lastAddress = "" Or _lastAddress = ""
    End Sub

    Private Sub OnCalculateButtonClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles CellStyle.TextChanged
        Try
            ' An empty digit box falls back to 2 decimal places. CByte throws on text that is not
            ' numeric or is outside 0–255, and the Catch below shows that error.
            CalculateTableAsync(Me.WorkbookView.RangeSelection, Me.CellStyle.Text, CByte(If(Len(Me.NumberWeishu.Text) = 0, CObj(2), Me.NumberWeishu.Text)))
        Catch ex As Exception
            MessageBox.Show(ex.Message, "", MessageBoxButtons.OK, MessageBoxIcon.Hand)
        End Try
    End Sub

    Private Sub OnApplySettingsClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles NumberWeishu.SelectedIndexChanged
        Try
            '保存小数位数
            With My.Settings
                ' The digit count is saved before recalculating; if CByte fails here, nothing is
                ' saved and no recalculation runs.
                .CalculateNumWeishu = CByte(Me.NumberWeishu.Text)
                .Save()
            End With
            CalculateTableAsync(Me.WorkbookView.RangeSelection, Me.CellStyle.Text, CByte(Me.NumberWeishu.Text))
        Catch ex As Exception
            MessageBox.Show(ex.Message, "", MessageBoxButtons.OK, MessageBoxIcon.Hand)
        End Try
    End Sub

    Private Sub OnPlaceholderEvent(ByVal sender As Object, ByVal e As System.EventArgs) Handles CellProperty.Click
    End Sub

    Private Sub OnBeforeTaskPaneShow(ByVal sender As Object, ByVal e As AddinExpress.WD.ADXBeforeTaskPaneShowEventArgs) Handles MyBase.ADXBeforeTaskPaneShow
        ' Visibility is read from the setting each time the pane is about to show.
        Me.Visible = My.Settings.ShowCalculateWordTable
    End Sub

    ''' <summary>
    ''' Unlike the FrozenPanel handler, this only turns freezing off and leaves the selection as it
    ''' is.
    ''' </summary>
    Private Sub SyncWorkbookViewState(ByVal sender As Object, ByVal e As System.EventArgs) Handles UnfreezeMenuItem.Click
        Dim MyCurrentSelectWorkbookView As SpreadsheetGear.Windows.Forms.WorkbookView = Me.WorkbookView
        MyCurrentSelectWorkbookView.ActiveWorkbookSet.GetLock()
        MyCurrentSelectWorkbookView.ActiveWorksheetWindowInfo.FreezePanes = False
        MyCurrentSelectWorkbookView.ActiveWorkbookSet.ReleaseLock()
        MyCurrentSelectWorkbookView = Nothing
    End Sub

    Private Sub OnAfterTaskPaneHide(ByVal sender As Object, ByVal e As AddinExpress.WD.ADXAfterTaskPaneHideEventArgs) Handles MyBase.ADXAfterTaskPaneHide
        ' On hide, the override and handler removal run in this order, using the module returned
        ' by GetAddinModule.
        ApplyVisibilityOverride("", False)
        RemoveTableCalculateHandler(GetAddinModule())
    End Sub

    ''' <summary>
    ''' On load, the zero-based cell (0, 0), which is A1, is selected, so the active cell starts at
    ''' the top-left.
    ''' </summary>
    Private Sub RefreshActiveSheet(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim MyCurrentSelectWorkbookView As SpreadsheetGear.Windows.Forms.WorkbookView = Me.WorkbookView
        Dim MySheet As SpreadsheetGear.IWorksheet
        MyCurrentSelectWorkbookView.ActiveWorkbookSet.GetLock()
        MySheet = MyCurrentSelectWorkbookView.ActiveWorksheet
        '定位到第一个单元格
        MySheet.Cells(0, 0).Select()
        MyCurrentSelectWorkbookView.ActiveWorkbookSet.ReleaseLock()
        MyCurrentSelectWorkbookView = Nothing
    End Sub
#End Region

End Class
