' Handles clicks in the category tree by loading companies into it on demand. With no active
' session, an error notice is shown and nothing else happens. In the second search style, clicking
' a childless level-1 node runs the company loader in the background, then adds one checkable
' child node per company and expands the clicked node.
Imports Pelrevan.Common
Imports AddinExpress.WD
Imports Pelrevan.Tools
Imports Newtonsoft.Json
Imports Pelrevan.Update
Imports Microsoft.Office.Interop
Imports DevComponents
Imports DevComponents.AdvTree
Imports System.Threading.Tasks


Partial Public Class ADXWordTaskPane_PelrevanPublicData
    Inherits AddinExpress.WD.ADXWordTaskPane

    Friend NotInheritable Class ControlState
        Public Label As String

        ''' <summary>
        ''' Copies Label from another state; passing Nothing leaves Label unset.
        ''' </summary>
        Public Sub New(ByVal other As ControlState)
            If other IsNot Nothing Then
                Label = other.Label
            End If
        End Sub
    End Class

    Partial Friend NotInheritable Class SearchResultsContext
        Public Stocks As List(Of CHangyeData.CSearchStock)
        Public Owner As ADXWordTaskPane_PelrevanPublicData

        ''' <summary>
        ''' Copies only the Stocks reference, so both contexts share one list, and Owner is left
        ''' unset.
        ''' </summary>
        Public Sub New(ByVal other As SearchResultsContext)
            If other Is Nothing Then
                Return
            End If
            Stocks = other.Stocks
        End Sub
    End Class

    Private Async Sub HandleNodeClick(ByVal sender As Object, ByVal args As DevComponents.AdvTree.TreeNodeMouseEventArgs) Handles SECFenLeiTree.NodeClick
        If WordAddin.AppGlobals.ActiveSession Is Nothing Then
            CToolUtils.NotisFyShow(Nothing, "", ToolTipIcon.Error, 200)
            Return
        End If
        If Me.SearchStyle.SelectedIndex = 1 Then
            Dim holder As New NodeHolder(Nothing)
            holder.CurrentNode = args.Node
            ' Only childless level-1 nodes load, so once children are added, later clicks on the
            ' same node do not load them again.
            If holder.CurrentNode.Level = 1 AndAlso Not holder.CurrentNode.HasChildNodes Then
                Dim loader As New CompanyLoader(Nothing)
                loader.Holder = holder
                ' The load runs off the UI thread, and the handler then resumes on the captured UI
                ' context, where the tree nodes can be changed.
                Await Task.Run(New Action(AddressOf loader.LoadCompanies))
                If loader.Companies.Count > 0 Then
                    For Each company As CHangyeData.CCompany In loader.Companies
                        loader.Holder.CurrentNode.Nodes.Add(New DevComponents.AdvTree.Node() With {
                            .Name = String.Format("", company.serialNo, company.shortName),
                            .Text = String.Format("", company.serialNo, company.shortName),
                            .CheckBoxVisible = True
                        })
                    Next
                    loader.Holder.CurrentNode.Expanded = True
                Else
                    CToolUtils.NotisFyShow(Nothing, "", ToolTipIcon.Info, 200)
                End If
            End If
        End If
    End Sub
End Class
