' The InitializeComponent of FPublicData_StocksCompany, which no file declares: it creates the
' controls the code reads (their layout is lost).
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
        Me.Name = "FPublicData_StocksCompany"
    End Sub
End Class
