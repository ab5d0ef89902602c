''' <summary>
''' Describes one table by its index and its row and column counts, along with the sequence of its
''' cells.
''' </summary>
Public Class CExcelTable
    Public Property RowsCount As Integer
    Public Property ColsCount As Integer

    Public Property TableIndex As Integer
    ''' <summary>
    ''' 单元格数据
    ''' </summary>
    Public Property CellsValue As IEnumerable(Of CCell)

End Class
