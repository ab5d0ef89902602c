' The CToolUtils members the task panes (EWdiff, TableDetailEqualsTotal) call and no file declares.
Partial Public Class CToolUtils

    ''' <summary>True when the text holds something.</summary>
    Public Shared Function NotNull(Text As String) As Boolean
        Return Not String.IsNullOrEmpty(Text)
    End Function

    ''' <summary>Shows the rows of the table in the grid.</summary>
    Public Shared Sub BindObjtoReport(ByVal Report As Reporting.Report, ByVal Table As DataTable)
        Report.DataSource = Table
        Report.BindDataSource()
    End Sub

End Class
