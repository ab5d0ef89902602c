' Task pane for searching codes and showing numeric report grids. On load it fills its controls,
' restores the TimeFirst setting, selects the second search style and opens a database session
' when a network is available. Tree check changes rewrite SearchStocksText, and Enter in that box
' runs the same search as the search button. Result tables reach the pane through
' ShowReportTables, which binds them on the UI thread. WriteReportSection and WriteSimpleReport
' then map each data column after the first to a numeric grid column.
Imports System.IO
Imports System.Text.RegularExpressions
Imports Pelrevan.Common.CHangyeData
Imports Pelrevan.Tools
Imports DevComponents.AdvTree
Imports Reporting

Partial Public Class ADXWordTaskPane_PelrevanPublicData
    Inherits AddinExpress.WD.ADXWordTaskPane

    ''' <summary>
    ''' Built once per pane and reused; in ApplyNodeText it decides which nodes outside account mode
    ''' may change the search text.
    ''' </summary>
    Private _codeRegex As New Regex("")
    Private _cellTextRegex As New Regex("")
    Private _numberRegex As New Regex("")

    Public Sub New()
        MyBase.New()
        InitializeControls()
    End Sub

    ''' <summary>
    ''' Only index 1 triggers RefreshStockSearch; selecting any other style leaves the current
    ''' results untouched.
    ''' </summary>
    Private Sub RefreshTaskPaneVisibility(sender As Object, e As EventArgs) Handles SearchStyle.SelectedIndexChanged
        Dim flag As Boolean = SearchStyle.SelectedIndex = 1
        If flag = False Then Exit Sub
        RefreshStockSearch()
    End Sub

    ''' <summary>
    ''' 加载页面后执行
    ''' </summary>
    Private Sub OnTaskPaneOpened(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        ' Dates, data sources and grid bindings are set up before SearchStyle is set to 1, so
        ' RefreshStockSearch runs against ready controls when that assignment changes the index
        ' and raises SelectedIndexChanged.
        PopulateCheckedDates()
        ' Any non-zero stored value counts as checked.
        TimeFirst.Checked = My.Settings.TimeFirst <> 0
        LoadCellDataSources()
        ConfigureGridBindings()
        SearchStyle.SelectedIndex = 1
        ' With no network, no session is created and WordAddin.AppGlobals.ActiveSession keeps
        ' whatever value it already had.
        Dim flag As Boolean = My.Computer.Network.IsAvailable
        If flag = False Then Exit Sub
        WordAddin.AppGlobals.ActiveSession = New CSqlconfig.NetWorkSugarDb().DB
    End Sub

    Private Sub OnNodeCellValueChanged(sender As Object, e As AdvTreeCellEventArgs)
        ' Outside account mode, checking a parent pushes its state to each direct child and
        ' applies each child's text. The parent's own text is not applied. In account mode, or for
        ' a leaf, only the edited node is applied.
        If e.Cell.Parent.HasChildNodes AndAlso Not SearchAccountRadio.Checked Then
            Dim parentNode As Node = e.Cell.Parent
            For Each child As Node In parentNode.Nodes
                child.Checked = parentNode.Checked
                ApplyNodeText(child)
            Next
        Else
            ApplyNodeText(e.Cell.Parent)
        End If
    End Sub

    ''' <summary>
    ''' Adds or removes the node's code in SearchStocksText. In account mode a level-1 node uses the
    ''' account path. Any other node, including non-level-1 nodes in account mode, needs a
    ''' _codeRegex match or the box is left unchanged.
    ''' </summary>
    Private Sub ApplyNodeText(treeNode As Node)
        Dim nodeText As String = treeNode.Text
        Dim searchText As String = SearchStocksText.Text
        If SearchAccountRadio.Checked AndAlso treeNode.Level = 1 Then
            ' The key is the text before the first "|": "600000|Name" gives "600000". Text without
            ' "|" yields the whole string, so index 0 always exists.
            Dim accountCode As String = nodeText.Split("|"c)(0)
            If treeNode.Checked Then
                ' Text is appended only when the helper reports no match, so rechecking an entry
                ' does not add it twice.
                If Not CompareValues(searchText, accountCode) Then
                    SearchStocksText.Text = searchText & String.Format("", nodeText)
                End If
            Else
                SearchStocksText.Text = CombineValues(searchText, accountCode)
            End If
        ElseIf _codeRegex.IsMatch(nodeText) Then
            Dim stockCode As String = nodeText.Split("|"c)(0)
            If treeNode.Checked Then
                If Not MatchesLikePattern(searchText, stockCode) Then
                    SearchStocksText.Text = searchText & String.Format("", nodeText)
                End If
            Else
                SearchStocksText.Text = GetIndexedItem(searchText, stockCode)
            End If
        End If
    End Sub

    Private Sub OnEnterKeyPressed(sender As Object, e As KeyEventArgs) Handles SearchStocksText.KeyDown
        Dim flag As Boolean = e.KeyCode = Keys.Enter
        If flag = False Then Exit Sub
        ' Runs the search with Nothing as sender and arguments. The key event is not marked
        ' handled.
        OnSearchClickAsync(Nothing, Nothing)
    End Sub

    Private Sub ShowReportTables(tables As Dictionary(Of Byte, DataTable))
        Dim binder As New GroupTableBinder()
        binder._owner = Me
        binder.TablesByKey = tables
        ' Invoke runs BindTables on the pane's UI thread and waits for it, so callers may sit on a
        ' worker thread.
        Invoke(New RefreshCallback(AddressOf binder.BindTables))
    End Sub

    ''' <summary>
    ''' Skips table column 0 and puts column i in grid column startColumn + i. With reportType 2,
    ''' startColumn is 1, so column 1 lands in grid column 2, just after the two fixed columns. With
    ''' reportType 4, column 1 lands in grid column 4, after four fixed columns. Tables with fewer
    ''' than two columns exit untouched.
    ''' </summary>
    Private Sub WriteReportSection(groupCount As Integer, table As DataTable, headerIndex As Byte, report As Report, reportType As Byte, Optional updateIndex As Boolean = True)
        ' Tracks whether BeginUpdate is pending, so the Catch closes the update only when needed.
        Dim updating As Boolean = False
        Try
            Dim columnNames As List(Of String) = (From col As DataColumn In table.Columns Select col.ColumnName).ToList()
            Dim lastIndex As Integer = columnNames.Count - 1
            If Not lastIndex > 0 Then Exit Sub
            With report
                Dim startColumn As Byte
                If reportType < 4 Then
                    If groupCount > 1 Then
                        .Open(Path.Combine(WordAddin.AppGlobals.TargetPath, ""))
                    Else
                        .Open(Path.Combine(WordAddin.AppGlobals.TargetPath, ""))
                    End If
                    startColumn = 1
                    .FixedColumns = 2
                Else
                    If groupCount > 1 Then
                        .Open(Path.Combine(WordAddin.AppGlobals.TargetPath, ""))
                    Else
                        .Open(Path.Combine(WordAddin.AppGlobals.TargetPath, ""))
                    End If
                    startColumn = 3
                    .FixedColumns = 4
                End If
                .ReadOnly = False
                .BeginUpdate()
                updating = True
                .AddColumns(lastIndex)
                Dim headerFont As New Font("", 8.0F)
                Dim dataFont As New Font("", 8.0F)
                Dim columnIndex As Integer
                For i As Integer = 1 To lastIndex
                    columnIndex = startColumn + i
                    .HeaderRows(0).Cells(columnIndex).Alignment = StringAlignment.Center
                    .HeaderRows(0).Cells(columnIndex).BackColor = Color.Azure
                    .HeaderRows(0).Cells(columnIndex).Font = headerFont
                    If groupCount > 1 Then
                        ' For two-level headers, names need at least two "|" parts and headerIndex
                        ' must be 0 or 1. "A|B" with headerIndex 0 puts "A" in row 0 and "B" in
                        ' row 1.
                        .HeaderRows(0).Cells(columnIndex).Value = columnNames(i).Split("|"c)(headerIndex)
                        With .HeaderRows(1).Cells(columnIndex)
                            .Value = columnNames(i).Split("|"c)(1 - headerIndex)
                            .Alignment = StringAlignment.Center
                            .BackColor = Color.Azure
                            .Font = headerFont
                        End With
                    Else
                        ' One group shows only the second "|" part, so each name needs a "|".
                        .HeaderRows(0).Cells(columnIndex).Value = columnNames(i).Split("|"c)(1)
                    End If
                    .Columns(columnIndex).ValueType = ColumnValueType.Numeric
                    With .DetailRows(0).Cells(columnIndex)
                        .DataField = columnNames(i)
                        .TextFormat = TextFormat.Number
                        .Alignment = StringAlignment.Far
                        ' Report types below 3 get one number format; all others get the second.
                        If reportType < 3 Then
                            .FormatString = ""
                        Else
                            .FormatString = ""
                        End If
                        .Font = dataFont
                    End With
                Next
                .DataSource = table
                .DataBind()
                .EndUpdate()
                updating = False
                ' Records the report type under the group count as its key. CByte throws above
                ' 255, and that error is caught below.
                If updateIndex Then report.LevelTypes(CByte(groupCount)) = reportType
            End With
        Catch ex As Exception
            ' Failures are shown to the user and not rethrown, so the caller continues with a
            ' partly built grid.
            If updating Then report.EndUpdate()
            MessageBox.Show(ex.Message, "", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Single header row showing full column names, a fixed start column of 3 and widths of 150. It
    ''' opens no layout file and sets no FixedColumns or LevelTypes.
    ''' </summary>
    Private Sub WriteSimpleReport(table As DataTable, report As Report)
        Try
            Dim columnNames As List(Of String) = (From col As DataColumn In table.Columns Select col.ColumnName).ToList()
            Dim lastIndex As Integer = columnNames.Count - 1
            If Not lastIndex > 0 Then Exit Sub
            With report
                Dim startColumn As Byte = 3
                .ReadOnly = False
                .BeginUpdate()
                .AddColumns(lastIndex)
                Dim headerFont As New Font("", 8.0F)
                Dim dataFont As New Font("", 8.0F)
                Dim columnIndex As Integer
                For i As Integer = 1 To lastIndex
                    columnIndex = startColumn + i
                    .HeaderRows(0).Cells(columnIndex).Value = columnNames(i)
                    .HeaderRows(0).Cells(columnIndex).Alignment = StringAlignment.Center
                    .HeaderRows(0).Cells(columnIndex).BackColor = Color.Azure
                    .HeaderRows(0).Cells(columnIndex).Font = headerFont
                    .Columns(columnIndex).ValueType = ColumnValueType.Numeric
                    .SetColumnWidth(columnIndex, 150)
                    With .DetailRows(0).Cells(columnIndex)
                        .DataField = columnNames(i)
                        .TextFormat = TextFormat.Number
                        .Alignment = StringAlignment.Far
                        .FormatString = ""
                        .Font = dataFont
                    End With
                Next
                .DataSource = table
                .DataBind()
                ' Called after DataBind so that group 0 exists when it is changed.
                .ExpandGroup(0, False)
                .EndUpdate()
            End With
        Catch ex As Exception
            MessageBox.Show(ex.Message, "", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
End Class
