' On a Refresh click, when the network is up, a list is fetched, every stored CWebCollectionAll
' row is replaced with it through SqlSugar, and CheckFavoriteAsync is awaited. PageExists then
' runs whether or not a connection was found. LinkOpener starts a process for a URL unless it is
' silent.
Imports AddinExpress.WD
Imports Pelrevan.Common
Imports WordAddin
Imports SqlSugar

Partial Public Class ADXWordTaskPane_Favorites
    Inherits ADXWordTaskPane

    Public Async Function BackUrlSourceCodes(Url As String, xpath As String) As Task(Of List(Of CWebCollectionAll))

        Dim list As List(Of CWebCollectionAll) = Nothing

        Await Task.Run(Sub()
                       End Sub)

        Return list
    End Function

    Private Async Sub HandleLoadFavorites(ByVal sender As Object, ByVal e As EventArgs) Handles RefreshWeb.Click

        Try
            If Pelrevan.Common.CToolUtils.CheckNetwork.IsNetworkConnected Then
                Dim list As List(Of CWebCollectionAll) = Await BackUrlSourceCodes("FAVORITES_URL", "FAVORITES_XPATH")
                Dim connn As SqlSugarProvider = SqlClient.GetConnection("CONFIG_ID")
                ' A Nothing list leaves the stored rows as they are; otherwise the delete runs
                ' first, so the table holds only the new list.
                If list IsNot Nothing Then
                    connn.Deleteable(Of CWebCollectionAll)().ExecuteCommand()
                    connn.Storageable(Of CWebCollectionAll)(list).ExecuteCommand()
                End If
                connn = Nothing
                Await CheckFavoriteAsync(Nothing)
            End If
            PageExists(Nothing)
        Catch ex As Exception
            ' Errors from the fetch, the database or the awaited calls are shown here instead of
            ' leaving this Async Sub.
            MessageBox.Show(ex.ToString, "CAPTION", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Friend NotInheritable Class LinkOpener

        Public IsSilent As Boolean
        Public Url As String

        Friend Sub OpenUrl()

            ' Nothing starts when IsSilent is set or no URL is given.
            If Not IsSilent AndAlso Url IsNot Nothing Then
                Process.Start(String.Format("{0}", Url))
            End If

        End Sub

    End Class

End Class
