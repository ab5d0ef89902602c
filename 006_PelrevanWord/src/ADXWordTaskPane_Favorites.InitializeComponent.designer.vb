Partial Class ADXWordTaskPane_Favorites
    Inherits AddinExpress.WD.ADXWordTaskPane

    'Required by the Windows Form Designer

    Friend WithEvents MainBar As DevComponents.DotNetBar.Bar
    Friend WithEvents RefreshWebButton As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents FavoritesButton As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents LayoutPanel As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents PaneTabs As DevComponents.DotNetBar.TabControl
    Friend WithEvents PaneTabPanel As DevComponents.DotNetBar.TabControlPanel
    Friend WithEvents FavoritesTab As DevComponents.DotNetBar.TabItem
    Friend WithEvents CollectionTabPanel As DevComponents.DotNetBar.TabControlPanel
    Friend WithEvents WebCollectionTree As DevComponents.AdvTree.AdvTree
    Friend WithEvents NodeStyle As DevComponents.DotNetBar.ElementStyle
    Friend WithEvents CollectionTab As DevComponents.DotNetBar.TabItem
    Friend WithEvents SearchBox As DevComponents.DotNetBar.Controls.TextBoxX

    'NOTE: The following procedure is required by the Windows Form Designer
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me._components = New System.ComponentModel.Container()
        Dim Column1 As Reporting.Column = New Reporting.Column()
        Dim Column2 As Reporting.Column = New Reporting.Column()
        Dim Row1 As Reporting.Row = New Reporting.Row()
        Dim Cell1 As Reporting.Cell = New Reporting.Cell()
        Dim Cell2 As Reporting.Cell = New Reporting.Cell()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ADXWordTaskPane_Favorites))
        Me.MainBar = New DevComponents.DotNetBar.Bar()
        Me.RefreshWebButton = New DevComponents.DotNetBar.ButtonItem()
        Me.FavoritesButton = New DevComponents.DotNetBar.ButtonItem()
        Me.LayoutPanel = New System.Windows.Forms.TableLayoutPanel()
        Me.PaneTabs = New DevComponents.DotNetBar.TabControl()
        Me.PaneTabPanel = New DevComponents.DotNetBar.TabControlPanel()
        Me.CommonReport = New Reporting.Report()
        Me.FavoritesTab = New DevComponents.DotNetBar.TabItem(Me._components)
        Me.CollectionTabPanel = New DevComponents.DotNetBar.TabControlPanel()
        Me.WebCollectionTree = New DevComponents.AdvTree.AdvTree()
        Me.NodeConnector1 = New DevComponents.AdvTree.NodeConnector()
        Me.NodeStyle = New DevComponents.DotNetBar.ElementStyle()
        Me.CollectionTab = New DevComponents.DotNetBar.TabItem(Me._components)
        Me.SearchBox = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.StyleManager1 = New DevComponents.DotNetBar.StyleManager(Me._components)
        CType(Me.MainBar, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.LayoutPanel.SuspendLayout()
        CType(Me.PaneTabs, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PaneTabs.SuspendLayout()
        Me.PaneTabPanel.SuspendLayout()
        CType(Me.CommonReport, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.CollectionTabPanel.SuspendLayout()
        CType(Me.WebCollectionTree, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'MainBar
        '
        Me.MainBar.AntiAlias = True
        Me.MainBar.BackColor = System.Drawing.Color.White
        Me.MainBar.Dock = System.Windows.Forms.DockStyle.Top
        Me.MainBar.Font = New System.Drawing.Font("", 9.0!)
        Me.MainBar.IsMaximized = False
        Me.MainBar.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.RefreshWebButton, Me.FavoritesButton})
        Me.MainBar.Location = New System.Drawing.Point(0, 0)
        Me.MainBar.Name = ""
        Me.MainBar.Size = New System.Drawing.Size(248, 30)
        Me.MainBar.Stretch = True
        Me.MainBar.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.MainBar.TabIndex = 0
        Me.MainBar.TabStop = False
        Me.MainBar.Text = ""
        '
        'RefreshWebButton
        '
        Me.RefreshWebButton.Name = ""
        Me.RefreshWebButton.Symbol = ""
        Me.RefreshWebButton.SymbolColor = RefreshSymbolColor()
        Me.RefreshWebButton.SymbolSize = 10.0!
        Me.RefreshWebButton.Text = ""
        Me.RefreshWebButton.Tooltip = ""
        '
        'FavoritesButton
        '
        Me.FavoritesButton.Name = ""
        Me.FavoritesButton.Symbol = ""
        Me.FavoritesButton.SymbolColor = AccentColor()
        Me.FavoritesButton.SymbolSize = 10.0!
        Me.FavoritesButton.Text = ""
        Me.FavoritesButton.Tooltip = ""
        '
        'LayoutPanel
        '
        Me.LayoutPanel.ColumnCount = 1
        Me.LayoutPanel.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.LayoutPanel.Controls.Add(Me.PaneTabs, 0, 1)
        Me.LayoutPanel.Controls.Add(Me.SearchBox, 0, 0)
        Me.LayoutPanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LayoutPanel.Location = New System.Drawing.Point(0, 30)
        Me.LayoutPanel.Margin = New System.Windows.Forms.Padding(2)
        Me.LayoutPanel.Name = ""
        Me.LayoutPanel.RowCount = 2
        Me.LayoutPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 3.995006!))
        Me.LayoutPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 96.005!))
        Me.LayoutPanel.Size = New System.Drawing.Size(248, 667)
        Me.LayoutPanel.TabIndex = 1
        '
        'PaneTabs
        '
        Me.PaneTabs.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.PaneTabs.CanReorderTabs = True
        Me.PaneTabs.Controls.Add(Me.PaneTabPanel)
        Me.PaneTabs.Controls.Add(Me.CollectionTabPanel)
        Me.PaneTabs.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PaneTabs.Font = New System.Drawing.Font("", 8.0!)
        Me.PaneTabs.ForeColor = System.Drawing.Color.Black
        Me.PaneTabs.Location = New System.Drawing.Point(3, 29)
        Me.PaneTabs.Name = ""
        Me.PaneTabs.SelectedTabFont = New System.Drawing.Font("", 8.0!, System.Drawing.FontStyle.Bold)
        Me.PaneTabs.SelectedTabIndex = 0
        Me.PaneTabs.Size = New System.Drawing.Size(242, 635)
        Me.PaneTabs.Style = CType(11, DevComponents.DotNetBar.eTabStripStyle)
        Me.PaneTabs.TabAlignment = DevComponents.DotNetBar.eTabStripAlignment.Left
        Me.PaneTabs.TabIndex = 4
        Me.PaneTabs.TabLayoutType = DevComponents.DotNetBar.eTabLayoutType.FixedWithNavigationBox
        Me.PaneTabs.Tabs.Add(Me.FavoritesTab)
        Me.PaneTabs.Tabs.Add(Me.CollectionTab)
        Me.PaneTabs.Text = ""
        '
        'PaneTabPanel
        '
        Me.PaneTabPanel.Controls.Add(Me.CommonReport)
        Me.PaneTabPanel.DisabledBackColor = System.Drawing.Color.Empty
        Me.PaneTabPanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PaneTabPanel.Location = New System.Drawing.Point(31, 0)
        Me.PaneTabPanel.Name = ""
        Me.PaneTabPanel.Padding = New System.Windows.Forms.Padding(1)
        Me.PaneTabPanel.Size = New System.Drawing.Size(211, 635)
        Me.PaneTabPanel.Style.BackColor1.Color = System.Drawing.Color.White
        Me.PaneTabPanel.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.PaneTabPanel.Style.BorderColor.Color = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(204, Byte), Integer))
        Me.PaneTabPanel.Style.BorderSide = CType(((DevComponents.DotNetBar.eBorderSide.Right Or DevComponents.DotNetBar.eBorderSide.Top) Or DevComponents.DotNetBar.eBorderSide.Bottom), DevComponents.DotNetBar.eBorderSide)
        Me.PaneTabPanel.TabIndex = 1
        Me.PaneTabPanel.TabItem = Me.FavoritesTab
        '
        'CommonReport
        '
        Me.CommonReport.AllowColumnResize = False
        Me.CommonReport.AllowRowResize = False
        Me.CommonReport.BackColor = System.Drawing.Color.White
        Me.CommonReport.BorderColor = System.Drawing.Color.FromArgb(CType(CType(101, Byte), Integer), CType(CType(147, Byte), Integer), CType(CType(207, Byte), Integer))
        Column1.Name = ""
        Column1.Width = 308
        Column2.Name = ""
        Column2.Visible = False
        Column2.Width = 0
        Me.CommonReport.Columns.AddRange(New Reporting.Column() {Column1, Column2})
        Cell1.Expression = ""
        Cell1.Font = New System.Drawing.Font("", 9.0!)
        Cell1.TextFormat = CType(1, Reporting.TextFormat)
        Cell2.Expression = ""
        Cell2.Font = New System.Drawing.Font("", 8.0!)
        Cell2.TextFormat = CType(5, Reporting.TextFormat)
        Row1.Cells.AddRange(New Reporting.Cell() {Cell1, Cell2})
        Row1.Height = 30
        Me.CommonReport.Rows.AddRange(New Reporting.Row() {Row1})
        Me.CommonReport.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CommonReport.Font = New System.Drawing.Font("", 9.0!)
        Me.CommonReport.HKSelectType = CType(1, Reporting.HKSelectType)
        Me.CommonReport.HScrollVisible = False
        Me.CommonReport.Location = New System.Drawing.Point(1, 1)
        Me.CommonReport.Name = ""
        Me.CommonReport.PageLandscape = True
        Me.CommonReport.PageMargins = New System.Drawing.Printing.Margins(50, 50, 50, 50)
        Me.CommonReport.ReadOnly = True
        Me.CommonReport.ShowToolBar = False
        Me.CommonReport.Size = New System.Drawing.Size(209, 633)
        Me.CommonReport.TabIndex = 5
        Me.CommonReport.Text = ""
        '
        'FavoritesTab
        '
        Me.FavoritesTab.AttachedControl = Me.PaneTabPanel
        Me.FavoritesTab.Name = ""
        Me.FavoritesTab.Text = ""
        '
        'CollectionTabPanel
        '
        Me.CollectionTabPanel.Controls.Add(Me.WebCollectionTree)
        Me.CollectionTabPanel.DisabledBackColor = System.Drawing.Color.Empty
        Me.CollectionTabPanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CollectionTabPanel.Location = New System.Drawing.Point(31, 0)
        Me.CollectionTabPanel.Name = ""
        Me.CollectionTabPanel.Padding = New System.Windows.Forms.Padding(1)
        Me.CollectionTabPanel.Size = New System.Drawing.Size(211, 635)
        Me.CollectionTabPanel.Style.BackColor1.Color = System.Drawing.Color.White
        Me.CollectionTabPanel.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.CollectionTabPanel.Style.BorderColor.Color = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(204, Byte), Integer))
        Me.CollectionTabPanel.Style.BorderSide = CType(((DevComponents.DotNetBar.eBorderSide.Right Or DevComponents.DotNetBar.eBorderSide.Top) Or DevComponents.DotNetBar.eBorderSide.Bottom), DevComponents.DotNetBar.eBorderSide)
        Me.CollectionTabPanel.TabIndex = 5
        Me.CollectionTabPanel.TabItem = Me.CollectionTab
        '
        'WebCollectionTree
        '
        Me.WebCollectionTree.AccessibleRole = System.Windows.Forms.AccessibleRole.Outline
        Me.WebCollectionTree.BackColor = System.Drawing.SystemColors.Window
        Me.WebCollectionTree.BackgroundStyle.Class = ""
        Me.WebCollectionTree.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.WebCollectionTree.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WebCollectionTree.ExpandBorderColor = TreeExpandColor()
        Me.WebCollectionTree.ExpandButtonSize = New System.Drawing.Size(14, 14)
        Me.WebCollectionTree.Font = New System.Drawing.Font("", 9.0!)
        Me.WebCollectionTree.LicenseKey = ""
        Me.WebCollectionTree.Location = New System.Drawing.Point(1, 1)
        Me.WebCollectionTree.Name = ""
        Me.WebCollectionTree.NodesConnector = Me.NodeConnector1
        Me.WebCollectionTree.NodeStyle = Me.NodeStyle
        Me.WebCollectionTree.PathSeparator = ""
        Me.WebCollectionTree.Size = New System.Drawing.Size(209, 633)
        Me.WebCollectionTree.Styles.Add(Me.NodeStyle)
        Me.WebCollectionTree.TabIndex = 1
        Me.WebCollectionTree.Text = ""
        '
        'NodeConnector1
        '
        Me.NodeConnector1.LineColor = System.Drawing.SystemColors.ControlText
        '
        'NodeStyle
        '
        Me.NodeStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.NodeStyle.Name = ""
        Me.NodeStyle.TextColor = System.Drawing.SystemColors.ControlText
        '
        'CollectionTab
        '
        Me.CollectionTab.AttachedControl = Me.CollectionTabPanel
        Me.CollectionTab.Name = ""
        Me.CollectionTab.Text = ""
        '
        'SearchBox
        '
        Me.SearchBox.BackColor = System.Drawing.Color.White
        Me.SearchBox.Border.Class = ""
        Me.SearchBox.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.SearchBox.ButtonCustom.Symbol = ""
        Me.SearchBox.ButtonCustom.SymbolColor = AccentColor()
        Me.SearchBox.ButtonCustom.Visible = True
        Me.SearchBox.DisabledBackColor = System.Drawing.Color.White
        Me.SearchBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SearchBox.Font = New System.Drawing.Font("", 9.0!)
        Me.SearchBox.ForeColor = System.Drawing.Color.Black
        Me.SearchBox.Location = New System.Drawing.Point(2, 2)
        Me.SearchBox.Margin = New System.Windows.Forms.Padding(2)
        Me.SearchBox.Name = ""
        Me.SearchBox.PreventEnterBeep = True
        Me.SearchBox.Size = New System.Drawing.Size(244, 27)
        Me.SearchBox.TabIndex = 0
        Me.SearchBox.WatermarkText = ""
        '
        'StyleManager1
        '
        Me.StyleManager1.ManagerStyle = CType(13, DevComponents.DotNetBar.eStyle)
        Me.StyleManager1.MetroColorParameters = New DevComponents.DotNetBar.Metro.ColorTables.MetroColorGeneratorParameters(System.Drawing.Color.White, MetroBaseColor())
        '
        'ADXWordTaskPane_Favorites
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(120.0!, 120.0!)
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(248, 697)
        Me.Controls.Add(Me.LayoutPanel)
        Me.Controls.Add(Me.MainBar)
        Me.Icon = CType(resources.GetObject(""), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(0, 0)
        Me.Name = ""
        Me.Text = ""
        CType(Me.MainBar, System.ComponentModel.ISupportInitialize).EndInit()
        Me.LayoutPanel.ResumeLayout(False)
        CType(Me.PaneTabs, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PaneTabs.ResumeLayout(False)
        Me.PaneTabPanel.ResumeLayout(False)
        CType(Me.CommonReport, System.ComponentModel.ISupportInitialize).EndInit()
        Me.CollectionTabPanel.ResumeLayout(False)
        CType(Me.WebCollectionTree, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
