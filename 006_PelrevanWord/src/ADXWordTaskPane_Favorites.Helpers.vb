Imports Pelrevan.Common

' Helpers and small types the Favorites pane calls, in the style of ADXWordTaskPane_EWdiff.TableComparison.vb
' and of the nested classes of ADXWordTaskPane_Favorites.WebScraping.vb and .RefreshFavorites.vb.
Partial Public Class ADXWordTaskPane_Favorites

    ''' <summary>The pane's flags, stored as user settings (the pane's own Globals).</summary>
    Friend NotInheritable Class Globals
        Friend Shared Sub [Select](ByVal name As String, ByVal value As Boolean)
            ReportOptions.TaskPaneHelper.StoreTaskPaneVisibility(name, value)
        End Sub
    End Class

    ''' <summary>The ribbon check box that shows this pane (WebsCollection).</summary>
    Friend NotInheritable Class FavoritesRibbon
        Friend NotInheritable Class RibbonCheck
            Public Property Checked As Boolean
                Get
                    Return Addin.CurrentInstance.WebsCollection.Pressed
                End Get
                Set(value As Boolean)
                    Addin.CurrentInstance.WebsCollection.Pressed = value
                End Set
            End Property
        End Class

        Public ReadOnly Property Bar1 As New RibbonCheck()

        Public ReadOnly Property SearchChecked As Boolean
            Get
                Return Bar1.Checked
            End Get
        End Property
    End Class

    Private Shared ReadOnly Property CurrentRibbon As New FavoritesRibbon()

    Friend Shared Sub SetControlClickSearch(ByVal pane As Object, ByVal visible As Boolean)
        DirectCast(pane, AddinExpress.WD.ADXWordTaskPane).Visible = visible
    End Sub

    ' Colours of the designer: the blue of the pane's borders and of the ShareVBA style.
    Friend Shared Function RefreshSymbolColor() As Color
        Return Color.SteelBlue
    End Function

    Friend Shared Function AccentColor() As Color
        Return Color.SteelBlue
    End Function

    Friend Shared Function MetroBaseColor() As Color
        Return Color.SteelBlue
    End Function

    Friend Shared Function TreeExpandColor() As Color
        Return Color.FromArgb(101, 147, 207)
    End Function

    ''' <summary>The database of the often-used sites the report lists.</summary>
    Friend NotInheritable Class DealFavorites
        Friend Shared Function GetConnection() As String
            Return Pelrevan.Tools.CSqlconfig.Sqlite_SettingConnstr
        End Function
    End Class

    ''' <summary>
    ''' Reads the headings and links of the page at url, adds them to the stored collection and
    ''' reloads the tree (filtered by searchText).
    ''' </summary>
    Private Sub GetWebByUrllist(ByVal url As String, ByVal searchText As String)
        If String.IsNullOrEmpty(url) Then Return
        Dim state As New ScrapeState With {.PageUrl = url, .XPathSelector = "//*"}
        state.ScrapeFavorites()
        If state.Results IsNot Nothing AndAlso state.Results.Count > 0 Then
            WordAddin.AppGlobals.SqlClient.GetConnection("CONFIG_ID").Insertable(state.Results).ExecuteCommand()
        End If
        LoadFavorites(searchText)
    End Sub

    ''' <summary>Searches the stored collection: the tree lists the links whose text holds text.</summary>
    Private Sub 搜索常用(ByVal text As String)
        LoadFavorites(text)
    End Sub

End Class
