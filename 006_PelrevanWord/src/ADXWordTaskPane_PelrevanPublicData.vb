' The designer half of a Word task pane built on Add-in Express's ADXWordTaskPane, holding the
' DotNetBar docking, styling and layout components and the controls for choosing dates and
' searching stocks. Every control is declared WithEvents, so handlers elsewhere in the partial
' class can attach to it with Handles clauses. Dispose releases the designer's component container
' before the base pane is torn down. The last two fields hold a public-data form and an array of
' reports for the rest of the class.
Imports Reporting.Report
Imports System.Windows
Imports DevComponents.AdvTree
Imports DevComponents.DotNetBar
Imports Pelrevan.Common
Imports Pelrevan.Tools
Imports Pelrevan.Word.Reports
Imports System.Text.RegularExpressions
<Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class ADXWordTaskPane_PelrevanPublicData
    Inherits AddinExpress.WD.ADXWordTaskPane

#Region " Component Designer generated code "

    ''' <summary>
    ''' Container for non-visual components the designer creates. It stays Nothing when none were
    ''' added, which is why Dispose checks it first.
    ''' </summary>
    Private _components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' disposing is False on the finalizer path, and managed components must only be released
        ' during an explicit Dispose.
        If disposing AndAlso _components IsNot Nothing Then
            _components.Dispose()
        End If
        ' The base call comes last, so the pane itself is torn down only after its child
        ' components are released.
        MyBase.Dispose(disposing)
    End Sub

    ''' <summary>
    ''' The DotNetBarManager lays out bars into the eight DockSite fields that follow.
    ''' </summary>
    Friend WithEvents DotNetBarManager1 As DevComponents.DotNetBar.DotNetBarManager
    Friend WithEvents DockSite4 As DevComponents.DotNetBar.DockSite
    Friend WithEvents DockSite1 As DevComponents.DotNetBar.DockSite
    Friend WithEvents DockSite2 As DevComponents.DotNetBar.DockSite
    Friend WithEvents DockSite3 As DevComponents.DotNetBar.DockSite
    Friend WithEvents DockSite5 As DevComponents.DotNetBar.DockSite
    Friend WithEvents DockSite6 As DevComponents.DotNetBar.DockSite
    Friend WithEvents DockSite7 As DevComponents.DotNetBar.DockSite
    Friend WithEvents DockSite8 As DevComponents.DotNetBar.DockSite
    Friend WithEvents StyleManager1 As DevComponents.DotNetBar.StyleManager
    Friend WithEvents ExpandablePanel1 As DevComponents.DotNetBar.ExpandablePanel
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TabControl1 As DevComponents.DotNetBar.TabControl
    Friend WithEvents TabControlPanel1 As DevComponents.DotNetBar.TabControlPanel
    Friend WithEvents DateSelectTab As DevComponents.DotNetBar.TabControl
    Friend WithEvents TabControlPanel5 As DevComponents.DotNetBar.TabControlPanel
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents SimpleDateListBox As DevComponents.DotNetBar.ListBoxAdv
    Friend WithEvents ListBoxItem1 As DevComponents.DotNetBar.ListBoxItem
    Friend WithEvents ListBoxItem2 As DevComponents.DotNetBar.ListBoxItem
    Friend WithEvents ListBoxItem3 As DevComponents.DotNetBar.ListBoxItem
    Friend WithEvents ListBoxItem4 As DevComponents.DotNetBar.ListBoxItem
    ''' <summary>
    ''' StartYear, EndYear and YearNums are integer-only editors, so code that reads them gets
    ''' numbers and never parses text.
    ''' </summary>
    Friend WithEvents EndYear As DevComponents.Editors.IntegerInput
    Friend WithEvents YearNums As DevComponents.Editors.IntegerInput
    Friend WithEvents YearCheck As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents StartYear As DevComponents.Editors.IntegerInput
    Friend WithEvents PeriodCheck As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents TabItem5 As DevComponents.DotNetBar.TabItem
    Friend WithEvents TabControlPanel6 As DevComponents.DotNetBar.TabControlPanel
    Friend WithEvents TableLayoutPanel5 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents ZidingyiDateListBox As DevComponents.DotNetBar.ListBoxAdv
    ''' <summary>
    ''' A date-time editor, so whatever is read from it arrives as a DateTime rather than a string.
    ''' </summary>
    Friend WithEvents AddNewDate As DevComponents.Editors.DateTimeAdv.DateTimeInput
    Friend WithEvents TabItem6 As DevComponents.DotNetBar.TabItem
    Friend WithEvents TabItem1 As DevComponents.DotNetBar.TabItem
    Friend WithEvents TabControlPanel2 As DevComponents.DotNetBar.TabControlPanel
    Friend WithEvents TabItem2 As DevComponents.DotNetBar.TabItem
    Friend WithEvents TableLayoutPanel3 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents SearchCompanyinfoRadio As Norneto.Windows.Forms.RadioButton
    Friend WithEvents SearchReportRadio As Norneto.Windows.Forms.RadioButton
    Friend WithEvents SearchStocksText As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents ButtonX1 As DevComponents.DotNetBar.ButtonX
#End Region
#Region "获取巨潮资讯内容"

#Region "股票简称搜索"
#End Region
#End Region
    ''' <summary>
    ''' Public, so code outside this class can reach the form. It has no initializer and stays
    ''' Nothing until assigned.
    ''' </summary>
    Public FPublicDataFrm As FPublicData_StocksCompany
    ''' <summary>
    ''' Has no initializer, so it is Nothing until code elsewhere in the class fills it.
    ''' </summary>
    Private _accountReports As Reporting.Report()
End Class
