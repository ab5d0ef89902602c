' Designer-side part of a Word task pane class that declares its DotNetBar buttons, labels, text
' box and report as event-bound fields, holds some private working state, and frees the component
' container on disposal.
<Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class ADXWordTaskPane_ZhangjieYinyong
    Inherits AddinExpress.WD.ADXWordTaskPane

    'Required by the Component Designer

    Friend WithEvents FindText As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents RefreshList As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents LabelItem2 As DevComponents.DotNetBar.LabelItem
    Friend WithEvents TipLabel2 As DevComponents.DotNetBar.LabelItem
    Friend WithEvents AfterUpdateText As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents Report1 As Reporting.Report

    Private _bookmarkRange As (Microsoft.Office.Interop.Word.Range, Integer)

    Private _treeNode As System.Windows.Forms.TreeNode

    Private AllQicao_List As List(Of String)

    Private CurrentIndex As Integer

    Private ItemCount As Integer

    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The container is disposed only on an explicit Dispose call, not during finalization, and
        ' is skipped when null; the base pane is always disposed afterwards.
        If disposing AndAlso _components IsNot Nothing Then
            _components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

End Class
