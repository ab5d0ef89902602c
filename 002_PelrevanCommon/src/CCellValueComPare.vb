''' <summary>
''' 自定义CCell类的相等比较器。
''' </summary>
Public Class CCellValueComPare
    Implements IEqualityComparer(Of CCell)

    ' 自定义的相等比较函数
    Public Overloads Function Equals(x As CCell, y As CCell) As Boolean Implements IEqualityComparer(Of CCell).Equals
        ' 定义相等的条件，根据需要进行设置
        Dim Condition3 As Boolean = x.CellText.Equals(y.CellText) AndAlso (x.ColIndex = y.ColIndex AndAlso x.GridspanCount = y.GridspanCount _
                AndAlso x.RowIndex = y.RowIndex AndAlso x.VMergeCell = y.VMergeCell AndAlso x.VMergeCount = y.VMergeCount _
                AndAlso x.VMergeStart = y.VMergeStart)
        ' Condition3 is true when the two texts match and column, span, row and all
        ' three vertical-merge fields match; otherwise the cells count as different.
        If Not Condition3 Then
            Return False
        Else
            Return True
        End If
    End Function

    ' 自定义的 Hash 函数
    Private Function GetHashCode1(obj As CCell) As Integer Implements IEqualityComparer(Of CCell).GetHashCode
        ' 用于获取对象的哈希码的逻辑
        Dim Condition4 As Boolean = obj Is Nothing
        ' A Nothing cell hashes to 0.
        If Not Condition4 Then
            ' Hashes one comma-separated string of the same seven fields in a fixed order, so
            ' cells that agree on all seven fields give the same hash.
            Return String.Format("{0},{1},{2},{3},{4},{5},{6}", obj.CellText, obj.ColIndex, obj.GridspanCount, obj.RowIndex, obj.VMergeCell, obj.VMergeCount, obj.VMergeStart).ToString().GetHashCode()
        Else
            Return 0
        End If
    End Function
End Class
