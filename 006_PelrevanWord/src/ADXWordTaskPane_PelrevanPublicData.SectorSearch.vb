' Runs a sector and stock search from the task pane's search box and shows the results as a
' three-level tree: major category, sector, then stock. The click handler reads the search text
' and the selected search style, then awaits the loader's search. It either reports an empty
' result or passes the list to ShowSearchResults. ShowSearchResults rebuilds SECFenLeiTree from
' scratch and uses one dictionary so that later rows reuse parent nodes that earlier rows already
' created.
Imports Pelrevan.Common
Partial Public Class ADXWordTaskPane_PelrevanPublicData
    Inherits AddinExpress.WD.ADXWordTaskPane
    ''' <summary>
    ''' 板块搜索到的内容
    ''' </summary>
    ''' <param name="resList"></param>
    Private Sub ShowSearchResults(resList As List(Of CHangyeData.CSearchStock))

        Dim subroot As DevComponents.AdvTree.Node
        Dim newnode As DevComponents.AdvTree.Node
        ' Maps each computed key to its tree node, so rows that share a key attach under the
        ' existing node instead of creating a duplicate.
        Dim NodeDic As Dictionary(Of String, DevComponents.AdvTree.Node) = New Dictionary(Of String, DevComponents.AdvTree.Node)()

        Dim bDunyijiContains, bBankuaiContains, bRet, bStockNew As Boolean
        ' The tree is cleared first so each search replaces the previous results, and BeginUpdate
        ' holds back redrawing until EndUpdate runs after the loop.
        SECFenLeiTree.Nodes.Clear()
        SECFenLeiTree.BeginUpdate()
        For Each row In resList
            With row
                '大类是否添加
                bDunyijiContains = NodeDic.ContainsKey(String.Format($"{128416}", .MenLeiIndex, .DaLeiName))
                If Not bDunyijiContains Then
                    newnode = New DevComponents.AdvTree.Node With {
                        .Name = String.Format($"{128416}", row.MenLeiIndex, row.DaLeiName),
                        .Text = String.Format($"{128416}", row.MenLeiIndex, row.DaLeiName)
                    }
                    NodeDic.Add(String.Format($"{128416}", .MenLeiIndex, .DaLeiName), newnode)
                    SECFenLeiTree.Nodes.Add(newnode)
                End If

                '找到大类对应的节点
                newnode = NodeDic(String.Format($"{128416}", .MenLeiIndex, .DaLeiName))

                '添加板块名称到大类下
                bBankuaiContains = NodeDic.ContainsKey(String.Format($"{128416}", .DaLeiIndex, .ZhongLeiName))
                If Not bBankuaiContains Then
                    subroot = New DevComponents.AdvTree.Node With {
                        .Name = String.Format($"{128416}", row.DaLeiIndex, row.ZhongLeiName),
                        .Text = String.Format($"{128416}", row.DaLeiIndex, row.ZhongLeiName),
                        .CheckBoxVisible = True,
                        .Tag = String.Format($"{53110}", row.DaLeiName, row.ZhongLeiName)
                    }
                    newnode.Nodes.Add(subroot)
                    NodeDic.Add(String.Format($"{128416}", row.DaLeiIndex, row.ZhongLeiName), subroot)
                End If
                subroot = NodeDic(String.Format($"{128416}", .DaLeiIndex, .ZhongLeiName))

                ' Rows with no serialNo still create their category and sector nodes but add no
                ' stock leaf.
                bRet = .serialNo IsNot Nothing
                If bRet Then
                    bStockNew = Not NodeDic.ContainsKey(String.Format($"{128416}", .serialNo, .shortName))
                    If bStockNew Then
                        '添加股票名称到板块下
                        subroot.Nodes.Add(New DevComponents.AdvTree.Node With {
                            .Name = String.Format($"{128416}", row.serialNo, row.shortName),
                            .Text = String.Format($"{128416}", row.serialNo, row.shortName),
                            .CheckBoxVisible = True
                        })
                        ' The stock key is stored with Nothing because it is only checked with
                        ' ContainsKey to stop the same stock being added twice, and it is never
                        ' read back as a node.
                        NodeDic.Add(String.Format($"{128416}", .serialNo, .shortName), Nothing)
                    End If
                End If
            End With
        Next

        SECFenLeiTree.EndUpdate()
    End Sub
    ''' <summary>
    ''' 板块搜索
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Async Sub ToolStripMenuItemSearchShankuai_Click(sender As Object, e As EventArgs) Handles StartSearchStock.ButtonCustomClick
        Dim searchText As String = StartSearchStock.Text
        If Not String.IsNullOrEmpty(searchText) Then
            ' The search style is passed as the selected index of SearchStyle, converted to Byte.
            Dim reser = Await CompanyFinance.ReportLoader.SearchStocksAsync(searchText, CByte(SearchStyle.SelectedIndex))
            ' On zero results a notice is shown and the method returns before the tree is touched,
            ' so the previous results stay on screen.
            If reser.Count = 0 Then
                CToolUtils.NotisFyShow(Nothing, (Global.Pelrevan.Word.My.Resources.PubResource.ZWSJ), ToolTipIcon.Info, 200)
                Return
            End If
            ShowSearchResults(reser)
            ' Small result sets are fully expanded: 12 rows are expanded, while 31 rows leave the
            ' tree collapsed.
            If reser.Count <= 30 Then
                SECFenLeiTree.ExpandAll()
            End If
        Else
            ' Empty search text calls RefreshStockSearch instead of running a search.
            RefreshStockSearch()
        End If
    End Sub
End Class
