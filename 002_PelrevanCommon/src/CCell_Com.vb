''' <summary>
''' 定义CCell子类，用于表格单元格比较
''' </summary>
Public Class CCell_Com
    Inherits CCell
    Implements IComparable(Of CCell_Com)

    Public Sub New()
        MyBase.New()
    End Sub

    Public Property Width As Single

    Public Property LeijiDistance As Single

    ' 实现 IComparable 接口的 CompareTo 方法
    Public Function CompareTo(other As CCell_Com) As Integer Implements IComparable(Of CCell_Com).CompareTo
        ' 根据 LeijiDistance 和 Width 属性进行比较
        Dim result As Integer

        Dim Condition16 As Boolean

        ' Returns 0 only when both LeijiDistance and Width match exactly.
        Condition16 = (LeijiDistance = other.LeijiDistance) AndAlso (Width = other.Width)
        If Condition16 Then
            result = 0
        Else
            Dim Condition18 As Boolean

            ' A smaller LeijiDistance always sorts first, whatever the widths.
            Condition18 = (LeijiDistance >= other.LeijiDistance)
            If Not Condition18 Then
                result = -1
            Else
                Dim Condition10 As Boolean

                ' Otherwise the farther cell, or at equal distance the wider cell, gets 1.
                ' Equal distances 5 with widths 10 and 12 give -1.
                Condition10 = (LeijiDistance = other.LeijiDistance) AndAlso (Width <= other.Width)
                If Not Condition10 Then
                    result = 1
                Else
                    result = -1
                End If
            End If
        End If

        Return result

    End Function
End Class
