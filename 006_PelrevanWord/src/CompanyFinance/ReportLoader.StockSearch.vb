' Searches companies by a keyword and returns each match joined with its trade-category names. The
' search type picks which company column is matched, and the whole query runs on a background task
' against ActiveSession. Company rows are then left-joined to the distinct trade-type categories
' and projected to CSearchStock.
Imports Pelrevan.Word
Imports System.Runtime.Serialization.Formatters.Binary
Imports System.Xml.Serialization
Imports SqlSugar
Imports System.Threading.Tasks
Imports System.Runtime.CompilerServices
Imports System.Linq.Expressions
Imports Pelrevan.Common.CHangyeData
Imports WordAddin

Namespace Global.CompanyFinance
    Partial Module ReportLoader

        Public Async Function SearchStocksAsync(ByVal keyString As String, ByVal searchtype As Byte) As Task(Of List(Of CSearchStock))
            ' Filled inside the background lambda. The Await guarantees it is set before the
            ' return, and any query exception surfaces through the Await instead.
            Dim result As List(Of CSearchStock) = Nothing

            Await Task.Run(
                Sub()
                    Dim companies As ISugarQueryable(Of CCompany)
                    Dim tradeTypes As ISugarQueryable(Of CTradeType)

                    ' Type 0 matches serial number or name, 1 matches trade type and 2 matches
                    ' main products. All of these are substring matches via SqlFunc.Contains.
                    Select Case searchtype
                        Case 0
                            ' A key such as "600" searches serialNo, while "abc" searches name.
                            If IsNumeric(keyString) Then
                                companies = ActiveSession.Queryable(Of CCompany)() _
                               .Where(Function(a) SqlFunc.Contains(a.serialNo, keyString)) _
                               .Select("<company columns>")
                            Else
                                companies = ActiveSession.Queryable(Of CCompany)() _
                               .Where(Function(a) SqlFunc.Contains(a.name, keyString)) _
                               .Select("<company columns>")
                            End If
                        Case 1
                            companies = ActiveSession.Queryable(Of CCompany)() _
                           .Where(Function(a) SqlFunc.Contains(a.tradeType, keyString)) _
                           .Select("<company columns>")
                        Case 2
                            companies = ActiveSession.Queryable(Of CCompany)() _
                           .Where(Function(a) SqlFunc.Contains(a.mastProducts, keyString)) _
                           .Select("<company columns>")
                    End Select

                    ' DISTINCT collapses repeated category pairs so a company is not duplicated by
                    ' identical trade-type rows.
                    tradeTypes = ActiveSession.Queryable(Of CTradeType)().Select("DISTINCT daleiName, zhongleiName")

                    ' The left join keeps companies whose tradeType equals no merged category
                    ' name.
                    result = ActiveSession.Queryable(Of CCompany, CTradeType)(companies, tradeTypes, JoinType.Left,
                        Function(a, b) a.tradeType.Equals(SqlFunc.MergeString(b.DaLeiName, "<separator>", b.ZhongLeiName))) _
                       .Select(Of CSearchStock)("<search columns>").ToList()
                End Sub)

            Return result
        End Function

    End Module
End Namespace
