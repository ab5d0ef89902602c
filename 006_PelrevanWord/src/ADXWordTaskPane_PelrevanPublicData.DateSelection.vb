' Lets the user pick reporting dates for a Word task pane, persists that choice in My.Settings,
' and restores it when the pane loads. BuildPublicDateList turns one of three selection styles
' into a date list and saves it as a style code plus a pipe-joined string; PopulateCheckedDates
' reads both back, and the style code chooses which controls get reset. AddNewDate events add
' quarter-end items to ZidingyiDateListBox, and double-clicking an item removes it. The remaining
' members clear the search text and tree checks, and set up the AccountSearchReport bindings and
' cell drop-down sources.
Imports System.Collections.ObjectModel
Imports Pelrevan.Common
Imports AddinExpress.WD
Imports CompanyFinance.ReportLoader
Imports Reporting

Partial Public Class ADXWordTaskPane_PelrevanPublicData
    Inherits ADXWordTaskPane
    Private Function BuildPublicDateList() As List(Of Date)
        Dim datelist As New List(Of Date)
        Dim datestyle As Byte
        ' The two branches of this tab test fill datelist from different controls, and each
        ' records its own style code, 0, 1 or 2.
        If DateSelectTab.SelectedTab.Text = "自定义" Then
            ' Only the period mode needs checked months, so an empty month selection returns
            ' Nothing before anything is saved.
            If PeriodCheck.Checked Then
                If SimpleDateListBox.CheckedItems.Count = 0 Then
                    Return Nothing
                End If
            End If
            If YearCheck.Checked Then
                Dim cy As Integer = Today.Year
                ' Early in the year the loop skips the previous year but still adds YearNums
                ' entries. With month 3 and YearNums 3, i runs 2 to 4; with month 6, i runs 1 to
                ' 3.
                Dim sm As Byte = CByte(IIf(Today.Month <= 4, 2, 1))
                Dim em As Byte = CByte(IIf(Today.Month <= 4, YearNums.Value + 1, YearNums.Value))
                For i As Byte = sm To em
                    datelist.Add(String.Format("{0}年", cy - i))
                Next
                datestyle = 0
            Else
                ' Min and Max let the start and end spinners be set in either order.
                Dim sy As Integer = Math.Min(StartYear.Value, EndYear.Value)
                Dim ey As Integer = Math.Max(StartYear.Value, EndYear.Value)
                For y As Integer = sy To ey
                    ' One entry per year and checked item, year-major: three years with two
                    ' checked items give six entries.
                    For Each item As DevComponents.DotNetBar.ListBoxItem In SimpleDateListBox.CheckedItems
                        datelist.Add(String.Format("{0}年{1}", y, item))
                    Next
                Next
                datestyle = 1
            End If
        Else
            If ZidingyiDateListBox.CheckedItems.Count = 0 Then
                Return Nothing
            Else
                For Each item As DevComponents.DotNetBar.ListBoxItem In ZidingyiDateListBox.CheckedItems
                    ' Formatting with an empty argument leaves item text without placeholders
                    ' unchanged.
                    datelist.Add(String.Format(item.ToString, ""))
                Next
                datestyle = 2
            End If
        End If
        ' PopulateCheckedDates reads these two settings back, using the style code to pick its
        ' Select Case branch.
        With My.Settings
            .PublicData_DateStyle = datestyle
            .PublicData_DateList = String.Join("|", datelist.ToArray())
            .Save()
        End With
        Return datelist
    End Function
    Private Sub PopulateCheckedDates()
        EndYear.Value = Today.Year - 1
        StartYear.Value = Today.Year - 6
        If String.IsNullOrEmpty(My.Settings.PublicData_DateList) Then Exit Sub
        ' Every pipe-separated piece must parse with CDate, or the restore throws.
        Dim datelist As List(Of Date) = My.Settings.PublicData_DateList.Split("|"c).Select(Function(s) CDate(s)).ToList()
        Dim ss As New DateRange(datelist)
        If datelist Is Nothing Then Exit Sub
        Select Case My.Settings.PublicData_DateStyle
            Case 1
                PeriodCheck.Checked = True
                StartYear.Value = CInt(GetHelperItem(ss))
                EndYear.Value = CInt(GetHelperCollection(ss))
                For Each rq As Date In datelist
                    For Each item As DevComponents.DotNetBar.ListBoxItem In SimpleDateListBox.Items
                        ' Items are matched on month only, ignoring the year, and only unchecked
                        ' ones are changed.
                        If CDate(item.Text).Month = rq.Month AndAlso item.CheckState = System.Windows.Forms.CheckState.Unchecked Then
                            item.CheckState = System.Windows.Forms.CheckState.Checked
                        End If
                    Next
                Next
            Case 2
                DateSelectTab.SelectedTab = TabItem6
                ' i holds the zero-based position of the item just added, so that item can be
                ' checked.
                Dim i As Byte = 0
                For Each rq As Date In datelist
                    ZidingyiDateListBox.Items.Add(String.Format(CStr(rq), ""))
                    ZidingyiDateListBox.SetItemCheckState(i, System.Windows.Forms.CheckState.Checked)
                    i += 1
                Next
            Case 0
                YearCheck.Checked = True
                YearNums.Value = CInt(GetWrappedObject(ss))
        End Select
    End Sub
    Private Sub OnDateListBoxChanged(sender As Object, e As System.EventArgs) Handles ZidingyiDateListBox.DoubleClick
        Dim lb As DevComponents.DotNetBar.ListBoxAdv = ZidingyiDateListBox
        If lb.SelectedItem IsNot Nothing Then
            Dim i As Integer = lb.SelectedIndex
            lb.Items.RemoveAt(i)
            lb.SelectedIndex = i - 1
        End If
    End Sub
    Private Sub BuildMonthItems(sender As Object, e As System.EventArgs) Handles AddNewDate.ValueChanged
        Dim dt As Date = AddNewDate.Value
        ' A year of 1 means the picker holds the minimum Date value, so nothing is added.
        Dim flag As Boolean = dt.Year > 1
        If flag Then
            ' Mod binds tighter than minus, so this adds 3 minus ((month-1) Mod 3) months. A May
            ' value moves to July, and the two steps below take the first of July minus one day,
            ' which is June 30, the end of its quarter.
            dt = dt.AddMonths(3 - (dt.Month - 1) Mod 3)
            Dim lastDay As Date = dt.AddDays(1 - dt.Day)
            lastDay = lastDay.AddDays(-1)
            dt = CDate(lastDay.ToShortDateString())
            Dim lb As DevComponents.DotNetBar.ListBoxAdv = ZidingyiDateListBox
            For Each i As DevComponents.DotNetBar.ListBoxItem In lb.Items
                ' Duplicates are detected by Name, which uses the same format as new items get
                ' below, so each quarter end appears at most once.
                Dim selected As Boolean = i.Name = String.Format("{0:yyyy年M月d日}", dt)
                If selected Then
                    Exit Sub
                End If
            Next
            Dim item As DevComponents.DotNetBar.ListBoxItem = New DevComponents.DotNetBar.ListBoxItem
            item.CheckState = System.Windows.Forms.CheckState.Checked
            item.Text = CStr(dt)
            item.Name = String.Format("{0:yyyy年M月d日}", dt)
            lb.Items.Add(item)
        End If
    End Sub
    Private Sub SaveSettingsOnClose(sender As Object, e As System.EventArgs) Handles TimeFirst.CheckedChanged
        With My.Settings
            ' CInt(True) is -1 in Visual Basic, so negating it stores 1 for checked and 0 for
            ' unchecked.
            .PublicData_TimeFirst = CByte(-CInt(TimeFirst.Checked))
            .Save()
        End With
    End Sub
    Private Sub OnPaneInitialized(sender As Object, e As System.EventArgs) Handles ClearText.Click
        SearchStocksText.Clear()
        ' Invoke runs ResetTreeNodes on the control's UI thread and waits for it to finish.
        Me.Invoke(New RefreshCallback(AddressOf ResetTreeNodes))
    End Sub
    ''' <summary>
    ''' Sets Checked to False on every node at every depth, descending depth-first into child
    ''' collections.
    ''' </summary>
    Private Sub CheckNodesRecursively(tn As DevComponents.AdvTree.NodeCollection)
        For Each n As DevComponents.AdvTree.Node In tn
            n.Checked = False
            If n.Nodes.Count > 0 Then
                CheckNodesRecursively(n.Nodes)
            End If
        Next
    End Sub
    Private Sub ConfigureGridBindings()
        BindReportData(AccountSearchReport, GetSqliteConnectionString(), "HeadName", "单位名称")
    End Sub
    Private Sub LoadCellDataSources()
        ' Report style names come from the Config database through SqlSugar and fill the first
        ' drop-down source on AccountSearchReport.
        Dim styleTable As DataTable = DirectCast(GetDbConnection(WordAddin.AppGlobals.SqlClient, "Config"), SqlSugar.SqlSugarProvider).Queryable(Of CHangyeData.CReportStyle)().Select("StyleName").ToDataTable()
        DirectCast(GetReportCellDataSource(AccountSearchReport), Collection(Of CellDataSource)).Add(New CellDataSource("报表样式", styleTable, Nothing, "StyleName", "StyleName"))
        ' These six fixed codes become the rows of the single-column table used by the second
        ' drop-down source.
        Dim ss() As String = New String() {"bl", "df", "dfp", "ds", "dcx", "dh"}
        Dim tbl As New DataTable
        With tbl
            .Columns.Add("XmLx")
            For Each item As String In ss
                .Rows.Add(item)
            Next
        End With
        DirectCast(GetReportCellDataSource(AccountSearchReport), Collection(Of CellDataSource)).Add(New CellDataSource("项目单位属性", tbl, Nothing, "XmLx", "XmLx"))
    End Sub
End Class
