Imports SqlSugar

Partial Public Class CReportFormat
    Partial Public Class CListNumber
        ''' <summary>
        ''' The numbering styles one auto-list conversion goes through: the given style, or when it
        ''' is Nothing the ticked rows of ParApply_FromTextToStyle in their stored order. StartNum (the
        ''' number the converted list starts from) does not change which styles are picked.
        ''' </summary>
        Public Shared Function CreateOneNumber(ByVal Style As CSystem_Table.CParApply_FromTextToStyle, ByVal StartNum As Integer) As List(Of CSystem_Table.CParApply_FromTextToStyle)
            If Style IsNot Nothing Then Return New List(Of CSystem_Table.CParApply_FromTextToStyle) From {Style}
            Dim db As SqlSugarProvider = New Pelrevan.Tools.CSqlconfig.localSqlitSugarDb().DB.GetConnection(Pelrevan.Tools.CSqlconfig.localcon)
            Return db.Queryable(Of CSystem_Table.CParApply_FromTextToStyle)().Where("SetCheck<>0").ToList().OrderBy(Function(x) x.id).ToList()
        End Function
    End Class
End Class
