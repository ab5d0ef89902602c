' Asks for a URL on a background thread, passes it with the search text to GetWebByUrllist, and
' then reports True. A nested state holder loads a page with HtmlAgilityPack, selects nodes by an
' XPath held in its fields, and flattens them into a list of CWebCollectionAll records.
' Heading-like nodes become parent entries, and qualifying links found two levels below matching
' nodes become children of the most recent heading. PageUrl and XPathSelector must be set before
' ScrapeFavorites runs. If the XPath selects nothing, Results is left as it was.
Imports System.Text.RegularExpressions
Imports Pelrevan.Common
Imports HtmlAgilityPack

Partial Public Class ADXWordTaskPane_Favorites
    Inherits AddinExpress.WD.ADXWordTaskPane

    ''' <summary>
    ''' 添加网页集
    ''' </summary>
    ''' <param name="SearchText"></param>
    ''' <returns></returns>
    Private Async Function CheckFavoriteAsync(SearchText As String) As Task(Of Boolean)
        Dim IsActive As Boolean = True
        ' The prompt and the collection run off the calling thread, so awaiting this does not
        ' block the caller.
        Await Task.Run(Sub()
                           Dim url As String = InputBox("请输入你要收集网址的网址！")
                           GetWebByUrllist(url, SearchText)

                       End Sub)
        ' IsActive is never reassigned, so the result is True whenever the awaited work finishes
        ' without an exception.
        Return IsActive
    End Function

    ''' <summary>
    ''' Holds the inputs and the output of one scrape.
    ''' </summary>
    Friend NotInheritable Class ScrapeState
        Public PageUrl As String
        Public XPathSelector As String
        Public Results As List(Of CWebCollectionAll)

        Friend Sub ScrapeFavorites()
            Dim web As HtmlWeb
            Dim doc As HtmlDocument
            Dim root As HtmlNode
            Dim nodes As HtmlNodeCollection
            Dim headingId As String = Nothing
            Dim idMap As Dictionary(Of String, String)
            Dim headingPattern As Regex
            Dim linkIndex As Integer
            Dim headingIndex As Integer

            web = New HtmlWeb()
            doc = web.Load(PageUrl)
            root = doc.DocumentNode
            nodes = root.SelectNodes(XPathSelector)
            If nodes IsNot Nothing Then
                Results = New List(Of CWebCollectionAll)
                idMap = New Dictionary(Of String, String)
                headingPattern = New Regex("")
                For Each node As HtmlNode In nodes.Nodes()
                    Dim nodeName As String = node.Name
                    If headingPattern.IsMatch(nodeName) Then
                        headingIndex += 1
                        headingId = "" & CStr(headingIndex)
                        ' Only the latest id per node name is kept, so a later heading with the
                        ' same name replaces an earlier one.
                        idMap(nodeName) = headingId
                        ' The parent is found from the last character of the node name minus one:
                        ' a name ending in "3" looks up the entry for level 2. The parent is
                        ' Nothing when no such entry exists, and CDbl throws if that character is
                        ' not numeric.
                        Dim parentId As String = If(idMap.ContainsKey("" & CStr(CDbl(Strings.Right(nodeName, 1)) - 1)), idMap("" & CStr(CDbl(Strings.Right(nodeName, 1)) - 1)), Nothing)
                        Results.Add(New CWebCollectionAll With {
                            .ParentID = parentId,
                            .nodeid = headingId,
                            .innText = node.InnerText.Replace("", ""),
                            .href = Nothing
                        })
                    End If
                    If nodeName Like "" Then
                        For Each child As HtmlNode In node.ChildNodes
                            For Each item As HtmlNode In child.ChildNodes
                                ' The attribute is checked for Nothing before its Value is read.
                                If item.Attributes("") IsNot Nothing AndAlso item.Attributes("").Value Like "" Then
                                    ' linkIndex is never reset per heading, so link ids stay
                                    ' unique across the whole page. headingId is Nothing until the
                                    ' first heading is seen.
                                    linkIndex += 1
                                    Results.Add(New CWebCollectionAll With {
                                        .ParentID = headingId,
                                        .nodeid = String.Format("", linkIndex),
                                        .innText = item.InnerText,
                                        .href = item.Attributes("").Value
                                    })
                                End If
                            Next
                        Next
                    End If
                Next
            End If
        End Sub
    End Class

End Class
