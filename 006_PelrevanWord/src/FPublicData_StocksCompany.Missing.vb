' The InitializeComponent of FPublicData_StocksCompany, which no file declares: it creates the
' controls the code reads (their layout is lost, so they stand in the plainest one).
Partial Public Class FPublicData_StocksCompany

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me._components = New System.ComponentModel.Container()
        Me.CompanyInfoReport = New Reporting.Report()
        Me.CompanyInfo_Other = New Reporting.Report()
        Me.liabilityReport = New Reporting.Report()
        Me.ProfitReport = New Reporting.Report()
        Me.CashReport = New Reporting.Report()
        Me.financialindexReport = New Reporting.Report()
        Me.announcementReport = New Reporting.Report()
        Me.FinancePanel = New DevComponents.DotNetBar.NavigationPanePanel()
        Me.Bar1 = New DevComponents.DotNetBar.Bar()
        Me.DockContainerItem1 = New DevComponents.DotNetBar.DockContainerItem()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me._components)
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me._components)
        Me.下载ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.导出ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.文件夹ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.展开ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.收缩ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.信披网ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.下载ToolStripMenuItem, Me.导出ToolStripMenuItem, Me.文件夹ToolStripMenuItem, Me.展开ToolStripMenuItem, Me.收缩ToolStripMenuItem, Me.信披网ToolStripMenuItem})
        ' The plainest layout that shows them: a navigation pane with the company page and the
        ' finance page (one tab per statement), the announcements and the company summary below.
        Me.NavigationPane1 = New DevComponents.DotNetBar.NavigationPane() With {.Dock = DockStyle.Fill}
        Me.CompanyInfoPanel = New DevComponents.DotNetBar.NavigationPanePanel() With {.Dock = DockStyle.Fill}
        Me.ButtonItem1 = New DevComponents.DotNetBar.ButtonItem() With {.Text = "CompanyInfoPanel"}
        Me.ButtonItem2 = New DevComponents.DotNetBar.ButtonItem() With {.Text = "FinancePanel"}
        Me.CompanyInfoPanel.ParentItem = Me.ButtonItem1
        Me.FinancePanel.ParentItem = Me.ButtonItem2
        Me.FinancePanel.Dock = DockStyle.Fill
        Me.SuperTabControl1 = New DevComponents.DotNetBar.SuperTabControl() With {.Dock = DockStyle.Fill}
        Me.FinancePanel.Controls.Add(Me.SuperTabControl1)
        Dim i As Integer = 0
        For Each report As Reporting.Report In {Me.liabilityReport, Me.ProfitReport, Me.CashReport, Me.financialindexReport}
            i += 1
            Dim page As New DevComponents.DotNetBar.SuperTabControlPanel()
            Dim tab As New DevComponents.DotNetBar.SuperTabItem() With {.Name = "SuperTabItem" & i, .Text = "SuperTabItem" & i, .AttachedControl = page}
            page.Controls.Add(report)
            Me.SuperTabControl1.Tabs.Add(tab)
        Next
        Me.CompanyInfoPanel.Controls.Add(Me.CompanyInfoReport)
        Me.NavigationPane1.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.ButtonItem1, Me.ButtonItem2})
        Me.NavigationPane1.Controls.Add(Me.CompanyInfoPanel)
        Me.NavigationPane1.Controls.Add(Me.FinancePanel)
        Me.PanelDockContainer1 = New DevComponents.DotNetBar.PanelDockContainer() With {.Dock = DockStyle.Right, .Width = 260}
        Me.PanelDockContainer1.Controls.Add(Me.CompanyInfo_Other)
        Me.DockContainerItem1.Control = Me.PanelDockContainer1
        Me.PanelDockContainer2 = New DevComponents.DotNetBar.PanelDockContainer() With {.Dock = DockStyle.Bottom, .Height = 200}
        Me.PanelDockContainer2.Controls.Add(Me.announcementReport)
        For Each report As Reporting.Report In {Me.CompanyInfoReport, Me.CompanyInfo_Other, Me.liabilityReport, Me.ProfitReport, Me.CashReport, Me.financialindexReport, Me.announcementReport}
            report.Dock = DockStyle.Fill
            report.ContextMenuStrip = Me.ContextMenuStrip1
        Next
        Me.Controls.Add(Me.NavigationPane1)
        Me.Controls.Add(Me.PanelDockContainer1)
        Me.Controls.Add(Me.PanelDockContainer2)
        Me.ClientSize = New System.Drawing.Size(900, 600)
        Me.Name = "FPublicData_StocksCompany"
    End Sub
End Class
