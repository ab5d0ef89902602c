' Adds title information from an Excel sheet to each multi-cell table in a Word document, on a
' background task. CChangePath.AddOneTableTitleInfo_Com handles each table. Its label is "续表" plus
' a running number, or the JdsList entry at that number. Screen updates and alerts stay off during
' the loop and come back on in Finally.
Imports System.Runtime.InteropServices
Imports Microsoft.Office.Interop
Imports WordInterop = Microsoft.Office.Interop.Word
Imports System.Windows.Forms
Imports System.Threading.Tasks
Imports DocumentFormat.OpenXml.Packaging
Imports DocumentFormat.OpenXml.Wordprocessing
Imports DocumentFormat.OpenXml
Imports Drarelin.Report
Imports Pelrevan.Common
Imports SpreadsheetGear
Imports Drarelin.Library.Common
Imports WordAddin
Partial Public Class CMakeTemplate


    ''' <summary>
    ''' 批量设置各项词底面信息
    ''' </summary>
    Public Shared Async Function SetAllTableTitleInfo_Com(Tables As WordInterop.Tables, ExcelPath As String, Sheetname As String, Optional JdsList As List(Of String) = Nothing) As Task(Of Boolean)
        Try
            Await Task.Run(
                Sub()
                    ' Counts only multi-cell tables from 0, so the first label is 续表1; it also
                    ' indexes JdsList, which needs at least that many entries.
                    Dim i As Integer
                    With Tables
                        Dim TableCount As Integer = .Count
                        CToolUtils.AppUpdateAndDisplayAlerts(False, .Application)
                        Try
                        For Each Table As WordInterop.Table In Tables
                            ' Shows done multi-cell tables against all tables, e.g. "2/5".
                            mdlWordTables.oWordApp.StatusBar = String.Format("{0}/{1}", i, TableCount)
                            With Table
                                ' Single-cell tables are skipped and do not advance the counter.
                                If .Range.Cells.Count > 1 Then
                                    If JdsList Is Nothing Then
                                        CChangePath.AddOneTableTitleInfo_Com(Table, ExcelPath, Sheetname, $"续表{i + 1}", Nothing)
                                    Else
                                        CChangePath.AddOneTableTitleInfo_Com(Table, ExcelPath, Sheetname, JdsList(i), Nothing)
                                    End If
                                    i += 1
                                End If
                            End With
                        Next
                        Finally
                        mdlWordTables.oWordApp.StatusBar = ""
                        CToolUtils.AppUpdateAndDisplayAlerts(True, .Application)
                        End Try
                    End With
                End Sub)
            ' Errors raised inside Task.Run reach the Catch through Await.
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.ToString(), "错误", MessageBoxButtons.OK, MessageBoxIcon.Hand)
        End Try
        Return False
    End Function
End Class
