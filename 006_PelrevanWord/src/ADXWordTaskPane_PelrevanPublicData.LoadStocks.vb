' Queries CTradeType entities through SqlSugar on a background thread and projects them into a
' list of CSearchStock, keeping the task pane's UI thread free while the query runs.
Imports System.Data.SqlClient
Imports Pelrevan.Common.CHangyeData
Imports System.Linq.Expressions
Imports DocumentFormat.OpenXml.Spreadsheet
Imports System.Windows.Forms.VisualStyles.VisualStyleElement
Imports Microsoft.Office.Interop
Imports Pelrevan.Common
Imports System.Math
Imports SqlSugar
Imports System.Xml.Serialization
Imports System.Threading.Tasks
Imports Newtonsoft.Json
Imports Pelrevan.Tools
Imports System.Runtime.InteropServices.ComTypes

Partial Public Class ADXWordTaskPane_PelrevanPublicData
Inherits AddinExpress.WD.ADXWordTaskPane

    Private Async Function LoadStocksAsync() As Task(Of List(Of CSearchStock))
        Try
            Dim searchStocks As List(Of CSearchStock)
            ' The blocking ToList runs inside Task.Run, and searchStocks is read only after the
            ' Await completes.
            Await Task.Run(Sub()
                               searchStocks = WordAddin.AppGlobals.SqlClient.GetConnection("").Queryable(Of CTradeType)().Select(Of CSearchStock)("").ToList()
                           End Sub)
            Return searchStocks
        Catch ex As Exception
            ' After any failure the message box appears and the function ends without a Return, so
            ' callers receive Nothing.
            MessageBox.Show(ex.ToString(), "", MessageBoxButtons.OK, MessageBoxIcon.Hand)
        End Try
    End Function

End Class
