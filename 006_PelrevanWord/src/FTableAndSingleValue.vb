Imports Pelrevan.Common

''' <summary>
''' The document's linked tables and single values (DocVariable fields) that the navigation form
''' (FTableAndSingleValue_TableNav.UpdateTreeView) lists.
''' </summary>
Public NotInheritable Class FTableAndSingleValue
    Public Shared WordTableTitleInfos As New List(Of CWordTableTitleInfo)
    Public Shared Variables As New List(Of CDocVariable)
End Class
