' Builds a pivot DataTable from an in-memory sequence. The first column holds the row key, and one
' column is added per distinct column key. Items are grouped by row key, and each group is matched
' against every column key, so dataSelector runs once per cell and gets an empty sequence where
' nothing matches.
Imports Pelrevan.Word
Imports System.Linq.Expressions

Namespace Global.DataPivot

Module PivotHelper

    ''' <summary>
    ''' 将数据转换为透视表
    ''' </summary>
    Public Function ToPivotTable(Of T, TColumn, TRow, TData)(source As IEnumerable(Of T),
                                                             columnSelector As Func(Of T, TColumn),
                                                             rowSelector As Expression(Of Func(Of T, TRow)),
                                                             dataSelector As Func(Of IEnumerable(Of T), TData)) As DataTable

        Dim table As New DataTable()
        ' rowSelector must be a plain member access such as Function(x) x.Region; any other body,
        ' including a conversion, makes this DirectCast throw.
        Dim rowName As String = DirectCast(rowSelector.Body, MemberExpression).Member.Name
        table.Columns.Add(New DataColumn(rowName))

        ' This query is deferred, so source is enumerated again for the headers and for each row
        ' group.
        Dim columns = source.Select(columnSelector).Distinct()

        For Each column In columns
            table.Columns.Add(New DataColumn(column.ToString()))
        Next

        Dim rows = source.GroupBy(rowSelector.Compile()).Select(Function(rowGroup) New With {
                                                                    .Key = rowGroup.Key,
                                                                    .Values = columns.GroupJoin(rowGroup,
                                                                                                Function(c) c,
                                                                                                Function(r) columnSelector(r),
                                                                                                Function(c, columnGroup) dataSelector(columnGroup))
                                                                })

        For Each row In rows
            Dim dataRow As DataRow = table.NewRow()
            Dim items As List(Of Object) = row.Values.Cast(Of Object)().ToList()
            ' Putting the key first lines the values up with the columns: the key column, then one
            ' value per column key in the order columns yields them.
            items.Insert(0, row.Key)
            dataRow.ItemArray = items.ToArray()
            table.Rows.Add(dataRow)
        Next

        Return table
    End Function

End Module
End Namespace
