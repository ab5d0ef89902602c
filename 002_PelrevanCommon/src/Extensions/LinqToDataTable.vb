' Pivots a sequence into a DataTable: one column named after the group-key member, one column per
' distinct column-selector value, and one row per group key whose cells aggregate that group's
' items for each column value.
Imports Pelrevan.Common
#Region "一个通用的执行LINQ Query到DataTable的方法"
Imports System.Linq.Expressions

Namespace Global.Extensions
Module LinqToDataTable
    ''' <summary>
    ''' 执行LINQ Query到DataTable
    ''' </summary>
    ''' <typeparam name="TSource">原始资料表的资料型别</typeparam>
    ''' <typeparam name="TColumns">新生成Column的型别</typeparam>
    ''' <typeparam name="TGroupKey">关键欄位的型别</typeparam>
    ''' <typeparam name="TAggregate">数值資料欄位的聚合計算後的型别</typeparam>
    ''' <param name="collection">原始資料</param>
    ''' <param name="columnSelector">决定新生成Columns的方法</param>
    ''' <param name="groupKey">关键欄位的Lambda运算式</param>
    ''' <param name="aggregate">数值資料欄位的聚合計算方式</param>
    ''' <returns></returns>
    Public Function TabulateToTable(Of TSource, TColumns, TGroupKey, TAggregate)(
    ByVal collection As IEnumerable(Of TSource),
    ByVal columnSelector As Func(Of TSource, TColumns),
    ByVal groupKey As Expression(Of Func(Of TSource, TGroupKey)),
    ByVal aggregate As Func(Of IEnumerable(Of TSource), TAggregate)) As DataTable
        Dim table As New DataTable()
        ' The key lambda must be a plain member access such as Function(x) x.Region, or DirectCast
        ' throws.
        Dim groupKeyName = DirectCast(groupKey.Body, MemberExpression).Member.Name
        table.Columns.Add(New DataColumn(groupKeyName))

        ' Distinct values in first-seen order; columns and each row's values both follow this
        ' order, keeping cells aligned.
        Dim columnHeaders = (From d In collection Select columnSelector(d)).Distinct()

        For Each c In columnHeaders
            ' Two values with the same ToString text would give a duplicate column name, which Add
            ' rejects.
            table.Columns.Add(New DataColumn(c.ToString()))
        Next

        ' GroupJoin gives every header a cell. With keys A and B and columns X and Y, if B has no
        ' Y items, B's Y cell is the aggregate of an empty sequence.
        Dim result = collection.GroupBy(groupKey.Compile()).Select(Function(rowGroup) New With {
            .Key = rowGroup.Key,
            .Values = columnHeaders.GroupJoin(rowGroup, Function(c) c, Function(r) columnSelector(r), Function(c, columnGroup) aggregate(columnGroup))})

        '加入资料至DataTable
        For Each item In result
            Dim row = table.NewRow()
            Dim itemArray As List(Of Object) = item.Values.Cast(Of Object).ToList()
            ' The key goes first to fill the key column added before the headers.
            itemArray.Insert(0, item.Key)
            row.ItemArray = itemArray.ToArray()
            table.Rows.Add(row)
        Next
        Return table
    End Function

End Module
End Namespace
#End Region
