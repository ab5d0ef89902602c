' Pairs each document-map node with the tables starting inside its span, producing one table-title
' record per pair with the node's ID and level.
Imports Pelrevan.Word
Imports Pelrevan.Word.CSystem_Table

Namespace Global.TableTitles
Module TableTitleBuilder
    '添加章节相关的工具方法
    '通过章节获取表格相关信息
    Public Function BuildTableTitles(ByVal ls_cdocmaptree As List(Of CDocMapTree), ByVal ls_table As List(Of MT_TableLocation)) As List(Of BackWordTableTitleInfo)
        ' Every node is crossed with every table, so one table can yield several records.
        Return ls_cdocmaptree.SelectMany(Function(n) ls_table, Function(n, l) New With {n, .l = l}).
                Where(Function(n) n.l.StartLocation >= n.n.EndLocation And n.l.StartLocation <= n.n.NextEndLocation - 1).Select(Function(n) New BackWordTableTitleInfo With
                {.TableIndex = n.l.TableIndex, .TableText = n.l.TableTitle, .TableLevel = n.l.TitleLevel, .ParTitleid = n.n.NodeID, .ParLevel = n.n.Level}).ToList
    End Function
End Module
End Namespace
