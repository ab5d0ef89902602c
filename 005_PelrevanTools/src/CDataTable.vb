''' <summary>
''' A DataTable of selected Word cells with the sum of their numbers (Pelrevan.Word
''' CToolUtils.WordSelCellsToDataTable sets Total; callers read it as MySum).
''' </summary>
Public Class CDataTable
    Inherits DataTable

    Public Property Total As Double

    Public ReadOnly Property MySum As Double
        Get
            Return Total
        End Get
    End Property
End Class
