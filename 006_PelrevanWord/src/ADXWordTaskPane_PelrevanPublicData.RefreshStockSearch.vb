' Reloads stock search results when the search button is clicked: the list is fetched
' asynchronously and then passed to the display routine.
Imports Pelrevan.Word.PelrevanPublicData
Imports Microsoft.Office.Interop
Imports AddinExpress.WD
Imports AddinExpress.MSO
Imports System.Windows.Forms

Partial Public Class ADXWordTaskPane_PelrevanPublicData
    Inherits AddinExpress.WD.ADXWordTaskPane

    Private Sub BtnSearchHangye_search111_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.RefreshStockSearch()
    End Sub

    Private Async Sub RefreshStockSearch()
        ' Being an Async Sub, the click handler returns at once, and the results are shown only
        ' after loading completes.
        Dim stocks As List(Of Pelrevan.Common.CHangyeData.CSearchStock) = Await Me.LoadStocksAsync()
        Me.ShowSearchResults(stocks)
    End Sub

End Class
