Imports System.Drawing
Imports Pelrevan.Common.CHangyeData
Imports SqlSugar

Namespace Global.CompanyFinance
Partial Module ReportLoader

    ''' <summary>The company whose serial number is serialNo, or Nothing.</summary>
    Private Function FindCompany(serialNo As String) As CCompany
        If serialNo Is Nothing Then Return Nothing
        Dim db As SqlSugarClient = CType(WordAddin.AppGlobals.ActiveSession, SqlSugarClient)
        Return db.Queryable(Of CCompany)().Where(Function(c) c.serialNo = serialNo).First()
    End Function

    Private Function IsValidCompany(company As CCompany) As Boolean
        Return company IsNot Nothing
    End Function

    ''' <summary>
    ''' The first maxRows report rows (page pageNumber) of the companies of companyQuery whose item
    ''' name is one of itemNames (comma-separated) and that meet periodWhere, ordered by orderBy;
    ''' one row per record: company short name, item, day, amount, unit.
    ''' </summary>
    Private Function GetFirstPage(reportQuery As ISugarQueryable(Of CReport), companyQuery As ISugarQueryable(Of CCompany), orderBy As String,
                                  itemNames As String, periodWhere As String, reportKind As Byte, maxRows As Integer, pageNumber As Integer) As DataTable
        Dim names As New HashSet(Of String)(Split(itemNames, ","))
        Dim companies As Dictionary(Of Integer, String) = companyQuery.ToList().GroupBy(Function(c) c.id).ToDictionary(Function(g) g.Key, Function(g) g.First().shortName)
        Dim records = reportQuery.Where(periodWhere).OrderBy(orderBy).ToList() _
            .Where(Function(r) names.Contains(r.name) AndAlso companies.ContainsKey(r.companyId)) _
            .Skip(pageNumber * maxRows).Take(maxRows)
        Dim table As New DataTable()
        For Each column As String In {"shortName", "name", "day", "money", "unit"}
            table.Columns.Add(column)
        Next
        For Each r As CReport In records
            table.Rows.Add(companies(r.companyId), r.name, r.day, r.money, r.unit)
        Next
        Return table
    End Function

    ''' <summary>Puts text at the Word selection (the report text the user picked).</summary>
    Public Function InsertTextAtSelection(text As String) As Task
        If Not String.IsNullOrEmpty(text) Then WordAddin.AppGlobals.App.Selection.TypeText(text)
        Return Task.CompletedTask
    End Function

    ''' <summary>
    ''' Builds the four statement tables of the chosen companies, keyed 1 liability, 2 profit,
    ''' 3 cash flow, 4 financial index: one row per item, one column per company and day, the
    ''' amount in the cells.
    ''' </summary>
    Friend NotInheritable Class PivotReportBuilder
        Public CompanyNames As Dictionary(Of Integer, String)
        Public WhereClause As String
        Public OrderByClause As String
        Public Tables As Dictionary(Of Byte, DataTable)

        Public Sub BuildLiabilityTable()
            Build(Of Cliability)(1)
        End Sub

        Public Sub BuildProfitTable()
            Build(Of Cprofit)(2)
        End Sub

        Public Sub BuildCashReportTable()
            Build(Of CcashReport)(3)
        End Sub

        Public Sub BuildFinancialIndexTable()
            Build(Of Cfinancial_index)(4)
        End Sub

        Private Sub Build(Of T As CReport)(key As Byte)
            Dim db As SqlSugarClient = CType(WordAddin.AppGlobals.ActiveSession, SqlSugarClient)
            Dim records As List(Of T) = db.Queryable(Of T)().Where(WhereClause).OrderBy(OrderByClause).ToList()
            Tables(key) = DataPivot.ToPivotTable(records,
                                                Function(r) CompanyName(r.companyId) & " " & r.day.ToString("yyyy-MM-dd"),
                                                Function(r) r.name,
                                                Function(g) g.Select(Function(r) r.money).FirstOrDefault())
        End Sub

        Private Function CompanyName(id As Integer) As String
            Dim name As String = Nothing
            If CompanyNames IsNot Nothing AndAlso CompanyNames.TryGetValue(id, name) Then Return name
            Return CStr(id)
        End Function
    End Class

    Partial Friend NotInheritable Class ReportCellFormatter
        ''' <summary>Joins the cells row1..row2 x col1..col2 into one.</summary>
        Private Shared Sub MergeCells(report As Reporting.Report, row1 As Integer, col1 As Integer, row2 As Integer, col2 As Integer)
            For r As Integer = row1 To row2
                For c As Integer = col1 To col2
                    With report.Cell(r, c)
                        .IsMerge = True
                        .MergeStartRowIndexDiffer = row1 - r
                        .MergeEndRowIndexDiffer = row2 - r
                        .MergeStartColumnIndexDiffer = col1 - c
                        .MergeEndColumnIndexDiffer = col2 - c
                    End With
                Next
            Next
        End Sub

        ''' <summary>Sets the column as wide as its widest text.</summary>
        Private Shared Sub AutoFitColumn(report As Reporting.Report, column As Integer)
            Dim width As Integer = 0
            For r As Integer = 0 To report.RowCount - 1
                Dim cell As Reporting.Cell = report.Cell(r, column)
                width = Math.Max(width, System.Windows.Forms.TextRenderer.MeasureText(CStr(cell.Value), If(cell.Font, report.Font)).Width)
            Next
            report.Columns(column).Width = width
        End Sub

        Private Shared Sub HighlightRow(report As Reporting.Report, row As Integer, color As Color)
            For Each cell As Reporting.Cell In report.Rows(row).Cells
                cell.BackColor = color
            Next
        End Sub

        Private Shared Function HighlightColor() As Color
            Return Color.LightYellow
        End Function
    End Class
End Module
End Namespace
