' Binds the report to a child table, with the record index taken from the parent table when one is
' passed, and does the binding on the form's UI thread.
Option Explicit On
Imports Pelrevan.Common.Common
Imports Reporting

Imports DevComponents.DotNetBar
Imports Pelrevan.Word.data
Imports System.Threading.Tasks

Partial Public Class FTableAndSingleValue_TableModifySetting
    Inherits Office2007Form

    Private Async Sub ModifyTablesAsync(ByVal dtSub As DataTable, Optional ByVal dtParent As DataTable = Nothing)
        Await Task.Run(Sub()
                           ' Invoke puts the work back on the UI thread, and the pool thread waits
                           ' until the binding finishes.
                           Me.Invoke(New Action(Sub()
                                                    ' With no parent table, the child table also feeds
                                                    ' #RecordIndex.
                                                    Me.Report1.CellDataSource.Add(New CellDataSource("#RecordIndex", If(dtParent IsNot Nothing, dtParent, dtSub), Nothing, "0", "0"))
                                                    Me.Report1.DataSource = dtSub
                                                    ' Binding comes last, after the cell source and
                                                    ' DataSource are both set.
                                                    Me.Report1.DataBind()
                                                End Sub))
                       End Sub)
    End Sub

End Class
