' Builds the three comparison tables for the diff pane. Table entries from the open document and
' document variables that have values become path entries, and range names are fetched for the
' tables' distinct Excel paths. Both feed CreateCompareData. A double-click on the WordNoHave grid
' goes to the shared report cell handler.
Imports Pelrevan.Common
Imports Pelrevan.Tools
Imports Reporting
Imports AddinExpress.WD
Imports Microsoft.Office.Interop
Imports System.Data.SQLite
Imports Reporting.ReportClass
Partial Public Class ADXWordTaskPane_EWdiff : Inherits ADXWordTaskPane


    ''' <summary>
    ''' 加载当前文档数据 包含文档的结构信息
    ''' </summary>
    ''' <returns></returns>
    Private Async Function BuildDiffTablesAsync(doc As Microsoft.Office.Interop.Word.Document) As Task(Of ValueTuple(Of DataTable, DataTable, DataTable))

        Try

            Dim tableTitleInfos = (Await CBackOpenWordObjects.BackTablesInfo(False)).Item1

            Dim allVariablesHaveValue = CDocVariableUtils_COM.GetAllDocVariablesHaveValue(Nothing)

            Dim tableJdsPaths As New List(Of CWordTablejdsPath)

            Dim excelRangeNames As List(Of CExcelRangeName) = Nothing

            ' The lookups run on a thread-pool thread, and the lambda fills excelRangeNames and
            ' tableJdsPaths. Both are read only after the await, so CreateCompareData sees the
            ' filled lists.
            Await Task.Run(
                    Sub()

                        ' Duplicate paths are dropped, so five tables from two paths give two
                        ' lookups.
                        Dim tableTitleInfosTitleNames = tableTitleInfos.Select(Function(c) c.ExcelPath).Distinct().ToList

                        excelRangeNames = Me.GetExcelRangeNames(tableTitleInfosTitleNames)

                        tableJdsPaths = tableTitleInfos.Select(Function(c) ToJdsPath(c)).ToList

                        If tableJdsPaths IsNot Nothing Then
                            tableJdsPaths.AddRange(allVariablesHaveValue.Select(Function(v) ToJdsPath(v)))
                        End If

                    End Sub)


            Return Me.CreateCompareData(tableJdsPaths, excelRangeNames)

        Catch ex As Exception
            ' The exception is passed on to the caller, which shows it, so the refresh is not
            ' treated as successful.
            Throw
        End Try

    End Function


    Private Async Sub OnCellEvent(sender As Object, e As CellEventArgs) Handles WordNoHave.CellDoubleClick

        Me.HandleReportCellEvent(WordNoHave, e)

    End Sub

End Class
