' Holds the designer-side part of a DotNetBar Office2007-style form: control fields for a
' navigation pane, a four-tab SuperTabControl, dock sites and containers, a bar, three
' Reporting.Report views, a context menu and a tooltip, plus two style bytes, a regex and
' disposal. The regex uses a lookahead that matches a single line containing 年, then 月, then 日,
' then 期间 in that order, so "2020年1月1日至2020年3月31日期间" matches while "1-3季度" does not. The
' constructor must call InitializeComponent before the fields are used, and Dispose frees the
' component container before the base form.
Imports System.Text.RegularExpressions
Imports DevComponents.DotNetBar
Imports Microsoft.Office.Interop
Imports Pelrevan.Tools
Imports Pelrevan.Common
Imports Pelrevan.Common.FileType

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class FPublicData_StocksCompany
    Inherits DevComponents.DotNetBar.Office2007Form

    'Windows 窗体设计器所必需的
    Private _components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets Handles clauses elsewhere in this partial class bind to these controls, and
    ''' assigning a new object to a field moves those handlers to it.
    ''' </summary>
    Friend WithEvents _navigationPane As DevComponents.DotNetBar.NavigationPane
    Friend WithEvents _menuButton As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents _tabControl As DevComponents.DotNetBar.SuperTabControl
    Friend WithEvents _firstTabPanel As DevComponents.DotNetBar.SuperTabControlPanel
    Friend WithEvents _liabilityReport2 As Reporting.Report
    Friend WithEvents _firstTab As DevComponents.DotNetBar.SuperTabItem
    Friend WithEvents _fourthTabPanel As DevComponents.DotNetBar.SuperTabControlPanel
    Friend WithEvents _fourthTab As DevComponents.DotNetBar.SuperTabItem
    Friend WithEvents _thirdTabPanel As DevComponents.DotNetBar.SuperTabControlPanel
    Friend WithEvents _thirdTab As DevComponents.DotNetBar.SuperTabItem
    Friend WithEvents _secondTabPanel As DevComponents.DotNetBar.SuperTabControlPanel
    Friend WithEvents _secondTab As DevComponents.DotNetBar.SuperTabItem
    Friend WithEvents _secondMenuButton As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents _fourthDockSite As DevComponents.DotNetBar.DockSite
    Friend WithEvents _firstDockSite As DevComponents.DotNetBar.DockSite
    Friend WithEvents _thirdDockSite As DevComponents.DotNetBar.DockSite
    Friend WithEvents _fifthDockSite As DevComponents.DotNetBar.DockSite
    Friend WithEvents _sixthDockSite As DevComponents.DotNetBar.DockSite
    Friend WithEvents _seventhDockSite As DevComponents.DotNetBar.DockSite
    Friend WithEvents _eighthDockSite As DevComponents.DotNetBar.DockSite
    Friend WithEvents _secondDockSite As DevComponents.DotNetBar.DockSite
    Friend WithEvents _mainBar As DevComponents.DotNetBar.Bar
    Friend WithEvents _firstPanelDockContainer As DevComponents.DotNetBar.PanelDockContainer
    Friend WithEvents _firstDockContainerItem As DevComponents.DotNetBar.DockContainerItem
    Friend WithEvents _styleManager As DevComponents.DotNetBar.StyleManager
    Friend WithEvents _secondPanelDockContainer As DevComponents.DotNetBar.PanelDockContainer
    Friend WithEvents _secondDockContainerItem As DevComponents.DotNetBar.DockContainerItem
    Friend WithEvents _announcementReport2 As Reporting.Report
    Friend WithEvents _contextMenu As ContextMenuStrip
    Friend WithEvents _downloadMenuItem As ToolStripMenuItem
    Friend WithEvents _folderMenuItem As ToolStripMenuItem
    Friend WithEvents _expandMenuItem As ToolStripMenuItem
    Friend WithEvents _separatorItem As LiuZhenHong.Controls.WinForm.DockBar.SeparatorItem
    Friend WithEvents _collapseMenuItem As ToolStripMenuItem
    Friend WithEvents _disclosureMenuItem As ToolStripMenuItem
    Friend WithEvents _exportMenuItem As ToolStripMenuItem
    Friend WithEvents _companyInfoOtherReport As Reporting.Report
    Friend WithEvents _toolTip As ToolTip

    ''' <summary>
    ''' Byte fields hold values from 0 to 255; the private style is kept apart from the public
    ''' search style, which other code may set directly.
    ''' </summary>
    Private _currentStyle As Byte
    Public CurrentSearchStyle As Byte
    ' #C9LW033-649 -SEC-信披-财务分析-在拟稿列表列标题中“报表期间的判定规则调整”------两种情况会有情况2：2季报、3季报、4季报、年报、半年报描述为20XX年1-3季度；1-3季度；1-6月；1-12月；，改为：20XX年1月1日至20XX年3月31日期间。{开始日期采用“报表期间”的开始日期}---2
    Private _searchPattern As Regex = New Regex("^(?=.*年.*月.*日.*期间).*$")

    ''' <summary>
    ''' InitializeComponent must run first so that every control field above refers to a live
    ''' control.
    ''' </summary>
    Public Sub New()
        ' 此调用是设计器所必需的。
        InitializeComponent()
        ' 在 InitializeComponent() 调用之后添加任何初始化。
    End Sub

    'Form 重写 Dispose，以清理组件列表。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes the base form release its own resources even if disposing the
        ' component container throws.
        Try
            ' Managed components are released only on an explicit Dispose call (disposing True),
            ' not on the finalizer path, and the null check covers a form that never created a
            ' container.
            If disposing AndAlso _components IsNot Nothing Then
                _components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
