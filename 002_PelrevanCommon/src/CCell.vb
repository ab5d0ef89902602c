''' <summary>
''' Holds one table cell's position, text, merge state and formatting, and gives it value equality
''' over seven fields: CellText, RowIndex, ColIndex, GridspanCount, VMergeCell, VMergeCount and
''' VMergeStart. Equals(Object) checks the type and then calls the typed Equals. GetHashCode() calls
''' GetHashCode(CCell), which hashes those same seven fields, so equal cells always hash alike.
''' </summary>
Public Class CCell
    Implements IEquatable(Of CCell)

    Public Property RowIndex As Integer
    Public Property ColIndex As Integer
    ''' <summary>
    ''' 主要用来解决获取ppt/word合并后的单元格对应的索引
    ''' </summary>
    Public Property WordCoIndex As Integer
    Public Property CellText As String
    Public Property SortCellText As String
    Public Property VMergeCell As Boolean
    Public Property VMergeStart As Boolean
    Public Property VMergeCount As Integer
    ''' <summary>
    ''' Typed as Byte, so a horizontal span is limited to 0–255.
    ''' </summary>
    Public Property GridspanCount As Byte
    Public Property XmlShowCell As Boolean
    Public Property HorizontalAlignment As Integer
    ''' <summary>
    ''' 字体名称
    ''' </summary>
    Public Property FontName As String

    Public Property IsBold As Boolean
    Public Property UnderLine As Integer
    Public Property Cell As Object
    ''' <summary>
    ''' 设置单元格样式,例如添加超链接
    ''' </summary>
    Public Property CellStyle As String

    Public Overloads Function Equals(y As CCell) As Boolean Implements IEquatable(Of CCell).Equals
        Dim res As Boolean
        If y Is Nothing Then
            res = False
        Else
            ' Formatting, WordCoIndex, SortCellText and Cell are ignored, so two cells that differ
            ' only in font or style compare equal.
            res = (CellText.Equals(y.CellText) AndAlso ColIndex.Equals(y.ColIndex) AndAlso GridspanCount.Equals(y.GridspanCount) AndAlso
                   RowIndex.Equals(y.RowIndex) AndAlso VMergeCell.Equals(y.VMergeCell) AndAlso VMergeCount.Equals(y.VMergeCount) AndAlso
                   VMergeStart.Equals(y.VMergeStart))
        End If
        Return res
    End Function

    Public Overloads Overrides Function Equals(obj As Object) As Boolean
        Dim tmp = False
        If obj Is Nothing Then
            tmp = False
        Else
            Dim other As CCell = TryCast(obj, CCell)
            If other Is Nothing Then
                tmp = False
            Else
                tmp = Equals(other)
            End If
        End If
        Return tmp
    End Function

    Public Overloads Overrides Function GetHashCode() As Integer
        Return GetHashCode(Me)
    End Function

    Public Overloads Function GetHashCode(obj As CCell) As Integer
        If obj Is Nothing Then
            Return 0
        End If

        ' The fields are joined with no separator. For example, ColIndex 1, GridspanCount 1,
        ' RowIndex 2 and ColIndex 11, GridspanCount 1... can give the same string; such collisions
        ' only matter because Equals decides the final match. A cell used as a hash key must not
        ' change these fields while it is stored.
        Return String.Format("{0}{1}{2}{3}{4}{5}{6}", obj.CellText, obj.ColIndex, obj.GridspanCount, obj.RowIndex, obj.VMergeCell, obj.VMergeCount, obj.VMergeStart).ToString().GetHashCode()
    End Function

End Class
