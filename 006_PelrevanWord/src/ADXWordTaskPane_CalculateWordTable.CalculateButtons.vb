' Two task-pane buttons rerun the table calculation on the current selection: one stores a value
' read from the clicked control as the last address, and the other flips the flag and recalculates
' using that stored address.
Imports AddinExpress.WD
Partial Public Class ADXWordTaskPane_CalculateWordTable
    Inherits AddinExpress.WD.ADXWordTaskPane
    ''' <summary>
    ''' Passed as the third argument of every calculation here, and flipped only by the toggle
    ''' button.
    ''' </summary>
    Dim _isReady As Boolean = False
    Dim _isRefreshing As Boolean = True
#Region " Component Designer generated code "

    Public Sub New()

        '  This call is required by the ADXMyTaskPane() designer. 
        InitializeMenuAndToolbarLayout()

    End Sub

#End Region
    Private Sub OnCalculateRangeClicked(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AddJiajianbaifenbi.Click
        _lastAddress = CStr(CallByName(sender, "", CallType.Get))
        CalculateWordTable(GetWorkbookRangeSelection(GetWorkbookView(Me)), _lastAddress, _isReady)
    End Sub
    Private Sub OnTogglePercentClicked(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChangeCalculate.Click
        ' If this runs before any range click, the recalculation uses whatever _lastAddress
        ' already holds.
        _isReady = Not _isReady
        CalculateWordTable(GetWorkbookRangeSelection(GetWorkbookView(Me)), _lastAddress, _isReady)
    End Sub
End Class
