Imports System.ComponentModel
Imports DevComponents.DotNetBar
Imports Reporting.Windows.Forms

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class ADXWordTaskPane_TableDetailEqualsTotal
    Inherits AddinExpress.WD.ADXWordTaskPane

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (_components Is Nothing) Then
                _components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private _components As IContainer

    Friend WithEvents Bar1 As Bar
    Friend WithEvents exportToExcel As ButtonItem
    Friend WithEvents DoCheck As ButtonItem
    Friend WithEvents Collapse As ButtonItem
    Friend WithEvents Explan As ButtonItem
    Friend WithEvents ContextMenuStrip1 As ContextMenuStrip
    Friend WithEvents 批注ToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents StyleManager1 As StyleManager
    Friend WithEvents 错误ToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents LabelItem1 As LabelItem
    Friend WithEvents SaveReport As ButtonItem
    Friend WithEvents AddRow As ButtonItem
    Friend WithEvents DelRow As ButtonItem
    Friend WithEvents LabelItem2 As LabelItem
    Friend WithEvents StyleSelect As ComboBox
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents FangAnName As ComboBox
    Friend WithEvents LabelX1 As LabelX
    Friend WithEvents LabelX2 As LabelX
    Friend WithEvents AddFangAn As DevComponents.DotNetBar.ButtonX
    Friend WithEvents DelFangAn As DevComponents.DotNetBar.ButtonX
    Friend WithEvents NavigationPane1 As NavigationPane
    Friend WithEvents NavigationPanePanel1 As NavigationPanePanel
    Friend WithEvents ButtonItem1 As ButtonItem
    Friend WithEvents NavigationPanePanel2 As NavigationPanePanel
    Friend WithEvents TableLayoutPanel2 As TableLayoutPanel
    Friend WithEvents ButtonItem2 As ButtonItem
    Friend WithEvents Report2 As Reporting.Report
    Friend WithEvents ImportComplexFormula As ButtonItem
    Friend WithEvents TabControl1 As DevComponents.DotNetBar.TabControl
    Friend WithEvents TabControlPanel1 As DevComponents.DotNetBar.TabControlPanel
    Friend WithEvents Report1 As Reporting.Report
    Friend WithEvents TabItem1 As DevComponents.DotNetBar.TabItem
    Friend WithEvents TabControlPanel2 As DevComponents.DotNetBar.TabControlPanel
    Friend WithEvents Report3 As Reporting.Report
    Friend WithEvents TabItem2 As DevComponents.DotNetBar.TabItem
    Friend WithEvents TableLayoutPanel3 As TableLayoutPanel
    Friend WithEvents LabelX3 As LabelX
    Friend WithEvents ProjectSelect As ComboBox
    Friend WithEvents DelProject As DevComponents.DotNetBar.ButtonX

    Private _flag As Boolean
End Class
