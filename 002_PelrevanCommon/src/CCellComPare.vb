''' <summary>
''' 单元格内容 List(Of CCell) 去重
''' </summary>
Public Class CCellComPare
    Implements IEqualityComparer(Of CCell)

    ''' <summary>
    ''' Two cells count as the same only when their text, row, column, column span and all three
    ''' vertical-merge values match.
    ''' </summary>
    Public Overloads Function Equals(ByVal x As CCell, ByVal y As CCell) As Boolean Implements IEqualityComparer(Of CCell).Equals
        Dim eq As Boolean
        If x.CellText = y.CellText AndAlso x.ColIndex = y.ColIndex AndAlso x.GridspanCount = y.GridspanCount AndAlso x.RowIndex = y.RowIndex AndAlso x.VMergeCell = y.VMergeCell AndAlso x.VMergeCount = y.VMergeCount AndAlso x.VMergeStart = y.VMergeStart Then
            eq = True
        Else
            eq = False
        End If
        Return eq
    End Function

    Public Overloads Function GetHashCode(ByVal obj As CCell) As Integer Implements IEqualityComparer(Of CCell).GetHashCode
        If obj Is Nothing Then Return 0
        ' The hash joins the same seven values that Equals compares, so equal cells give equal
        ' strings and hashes; a Nothing cell hashes to 0.
        Return String.Format("{0}_{1}_{2}_{3}_{4}_{5}_{6}", obj.CellText, obj.ColIndex, obj.GridspanCount, obj.RowIndex, obj.VMergeCell, obj.VMergeCount, obj.VMergeStart).ToString().GetHashCode()
    End Function


End Class
