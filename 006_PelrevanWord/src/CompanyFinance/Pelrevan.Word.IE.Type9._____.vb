' Loads financial report tables for a set of companies and forecast dates, then formats report
' grids. LoadReportsAsync resolves trade codes to companies, configures a PivotReportBuilder, and
' runs its four build steps in turn, each filling the shared Tables dictionary.
' ReportCellFormatter merges repeated header cells, widens columns and highlights rows, all driven
' by its group level and style fields.
Imports Pelrevan.Word
Imports System
Imports System.Data
Imports System.Windows.Forms
Imports Pelrevan.Common
Imports Pelrevan.Tools.Extensions.WordExtensions
Imports System.Text.RegularExpressions
Imports Pelrevan.Common.CHangyeData
Imports Pelrevan.Common.CHangyeData.CEnums
Imports SqlSugar
Imports Pelrevan.Tools

Namespace Global.CompanyFinance
Partial Friend Module ReportLoader

    ''' <summary>
    ''' 获取季度数据
    ''' </summary>
    Public Async Function LoadReportsAsync(TradeCodeList As List(Of String), DateList As List(Of Date), ReportType As Byte) As Task(Of Dictionary(Of Byte, DataTable))
        Try
            Dim builder As New PivotReportBuilder()
            Dim Companies = FindCompaniesBySerialNos(TradeCodeList)
            Dim CompanyIDs As List(Of Int32) = Companies.Select(Function(x) x.ID).ToList()
            builder.CompanyNames = Companies.AsEnumerable().Select(Function(x) New With {x.ID, x.ShortName}).ToDictionary(Function(x) x.ID, Function(x) x.ShortName)
            ' Each date becomes a quoted yyyy-MM-dd literal, joined with commas for the IN list.
            builder.WhereClause = String.Format("CompanyID in ({0}) and ForecastDate in ({1})", String.Join(",", CompanyIDs), String.Join(",", DateList.Select(Function(d) d.ToString("\'yyyy-MM-dd\'"))))
            ' ReportType 1 selects StandardBalanceSheet; any other value selects
            ' StandardNewBalanceSheet.
            builder.OrderByClause = IIf(ReportType = 1, "StandardBalanceSheet", "StandardNewBalanceSheet")
            builder.Tables = New Dictionary(Of Byte, DataTable)

            ' Each step is awaited before the next starts, so the builds run one at a time and
            ' never write Tables concurrently.
            Await Task.Run(AddressOf builder.BuildLiabilityTable)
            Await Task.Run(AddressOf builder.BuildProfitTable)
            Await Task.Run(AddressOf builder.BuildCashReportTable)
            Await Task.Run(AddressOf builder.BuildFinancialIndexTable)

            ' Reached only when every build succeeds; an exception jumps to the Catch without
            ' closing the session.
            WordAddin.AppGlobals.ActiveSession.Close()
            Return builder.Tables
        Catch ex As Exception
            MessageBox.Show(ex.ToString(), "", MessageBoxButtons.OK, MessageBoxIcon.Hand)
            ' Callers receive Nothing on failure and must check for it.
            Return Nothing
        End Try
    End Function

    Friend NotInheritable Class CompanyFilter2
        Public Columns As List(Of String)
    End Class

    Partial Friend NotInheritable Class ReportCellFormatter
        Public Target As Reporting.Report
        Public _groupLevel As Byte
        Public _style As Byte

        Public Sub New(other As ReportCellFormatter)
            ' A Nothing argument leaves all three fields at their defaults, so no header merging
            ' happens.
            If other Is Nothing Then Return
            Target = other.Target
            _groupLevel = other._groupLevel
            _style = other._style
        End Sub

        Friend Sub FormatCells()
            Dim report As Reporting.Report = Target
            report.BeginUpdate()

            ' Scans header row 0 right to left, with lastColumn marking the right end of the
            ' current run of equal values. For header [x, Q1, Q1, Q2, Q2]: column 4 equals 3, so
            ' 3..4 merge; column 3 differs, so lastColumn becomes 2; column 2 equals 1, so 1..2
            ' merge. Column 0 is never compared.
            If _groupLevel > 1 Then
                Dim lastColumn As Integer = report.ColumnCount - 1
                For column As Integer = report.ColumnCount - 1 To 2 Step -1
                    If report(0, column).Value = report(0, column - 1).Value Then
                        Dim firstColumn As Integer = column - 1
                        MergeCells(report, 0, firstColumn, 0, lastColumn)
                    Else
                        lastColumn = column - 1
                    End If
                Next
            End If

            For column As Integer = 0 To report.ColumnCount - 1
                AutoFitColumn(report, column)
                ' Adds 5 units of padding to each auto-fitted width.
                report.Columns(column).Width = report.Columns(column).Width + 5
            Next

            Dim pattern As Regex
            ' Only styles 1 to 3 assign a pattern; any other value leaves it Nothing.
            Select Case _style
                Case 1
                    pattern = New Regex("")
                Case 2
                    pattern = New Regex("")
                Case 3
                    pattern = New Regex("")
            End Select

            ' Styles 1–3 match row text in column 1; any higher style highlights Summary band rows
            ' instead. Style 0 has no pattern and highlights nothing.
            If _style < 4 Then
                For row As Integer = 1 To report.RowCount - 1
                    If pattern IsNot Nothing AndAlso pattern.IsMatch(report(row, 1).Value.ToString()) Then
                        HighlightRow(Target, row, HighlightColor())
                    End If
                Next
            Else
                For row As Integer = 1 To report.RowCount - 1
                    If report.Rows(row).Band = Reporting.Band.Summary Then
                        HighlightRow(Target, row, HighlightColor())
                    End If
                Next
            End If

            ' Closes the batch update opened by BeginUpdate at the start.
            report.EndUpdate()
            report = Nothing
        End Sub
    End Class
End Module
End Namespace
