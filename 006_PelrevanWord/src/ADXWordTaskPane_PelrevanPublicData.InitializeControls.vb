Partial Class ADXWordTaskPane_PelrevanPublicData
    Inherits AddinExpress.WD.ADXWordTaskPane

    ''' <summary>
    ''' NoInlining keeps this method as its own stack frame. DebuggerStepThrough makes the debugger
    ''' step over it rather than into it.
    ''' </summary>
    <System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)>
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeControls()
        ' The report's columns, rows and cells are locals. After this method they are reachable
        ' only through AccountSearchReport's Columns, DetailRows and HeaderRows.
        Dim column1 As Reporting.Column
        Dim column2 As Reporting.Column
        Dim column3 As Reporting.Column
        Dim column4 As Reporting.Column
        Dim column5 As Reporting.Column
        ' row1 and row2 are the report's two row templates. row1 ends up holding cell1 to cell5 as
        ' the single detail row, and row2 holds cell6 to cell10 as the single header row.
        Dim row1 As Reporting.Row
        Dim cell1 As Reporting.Cell
        Dim cell2 As Reporting.Cell
        Dim cell3 As Reporting.Cell
        Dim cell4 As Reporting.Cell
        Dim cell5 As Reporting.Cell
        Dim row2 As Reporting.Row
        Dim cell6 As Reporting.Cell
        Dim cell7 As Reporting.Cell
        Dim cell8 As Reporting.Cell
        Dim cell9 As Reporting.Cell
        Dim cell10 As Reporting.Cell
        ' The resource manager is keyed on this class's own type, so it looks up names in the
        ' resource set that belongs to ADXWordTaskPane_PelrevanPublicData.
        Dim resources As System.ComponentModel.ComponentResourceManager
        ' Components constructed with this container are added to it and share its lifetime. These
        ' are the bar manager, style manager, tab items, context menu and tooltip.
        Me._components = New System.ComponentModel.Container()
        ' Every control and component is created before any property is set. That lets later
        ' assignments refer to objects whose own sections come further down. For example,
        ' TabControlPanel1.TabItem points at TabItem1 before TabItem1's section runs.
        column1 = New Reporting.Column()
        column2 = New Reporting.Column()
        column3 = New Reporting.Column()
        column4 = New Reporting.Column()
        column5 = New Reporting.Column()
        row1 = New Reporting.Row()
        cell1 = New Reporting.Cell()
        cell2 = New Reporting.Cell()
        cell3 = New Reporting.Cell()
        cell4 = New Reporting.Cell()
        cell5 = New Reporting.Cell()
        row2 = New Reporting.Row()
        cell6 = New Reporting.Cell()
        cell7 = New Reporting.Cell()
        cell8 = New Reporting.Cell()
        cell9 = New Reporting.Cell()
        cell10 = New Reporting.Cell()
        resources = New System.ComponentModel.ComponentResourceManager(GetType(ADXWordTaskPane_PelrevanPublicData))
        ' Passing _components to the constructor registers the bar manager in the container, so
        ' disposing that container also disposes the manager. Controls created without it, such as
        ' the dock sites, are tied to the pane through its Controls collection instead.
        Me.DotNetBarManager1 = New DevComponents.DotNetBar.DotNetBarManager(Me._components)
        ' The dock sites are created in the order 4, 1, 2, 8, 5, 6, 7, 3, but creation order has
        ' no effect on layout. What decides each site's place on its edge is the order in which
        ' they are added to the pane's Controls at the end.
        Me.DockSite4 = New DevComponents.DotNetBar.DockSite()
        Me.DockSite1 = New DevComponents.DotNetBar.DockSite()
        Me.DockSite2 = New DevComponents.DotNetBar.DockSite()
        Me.DockSite8 = New DevComponents.DotNetBar.DockSite()
        Me.DockSite5 = New DevComponents.DotNetBar.DockSite()
        Me.DockSite6 = New DevComponents.DotNetBar.DockSite()
        Me.DockSite7 = New DevComponents.DotNetBar.DockSite()
        Me.DockSite3 = New DevComponents.DotNetBar.DockSite()
        ' The style manager also joins the container, so it is disposed together with the bar
        ' manager and the other container members.
        Me.StyleManager1 = New DevComponents.DotNetBar.StyleManager(Me._components)
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel()
        ' StartSearchStock is a single-line box in the bottom row with its own custom button.
        ' SearchStocksText, further down, is the multi-line box in the middle row. The two share
        ' only their border class and font resource, at different point sizes.
        Me.StartSearchStock = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.SearchStyle = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.ComboItem1 = New DevComponents.Editors.ComboItem()
        Me.ComboItem2 = New DevComponents.Editors.ComboItem()
        Me.ComboItem3 = New DevComponents.Editors.ComboItem()
        Me.SearchCompanyInfoRadio = New Norneto.Windows.Forms.RadioButton()
        Me.SearchStocksText = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.ButtonX1 = New DevComponents.DotNetBar.ButtonX()
        Me.SearchReportRadio = New Norneto.Windows.Forms.RadioButton()
        Me.TimeFirst = New Norneto.Windows.Forms.CheckBox()
        Me.ClearText = New DevComponents.DotNetBar.ButtonX()
        Me.SearchInfo = New DevComponents.DotNetBar.ButtonX()
        Me.SearchAccountRadio = New Norneto.Windows.Forms.RadioButton()
        ' ExpandablePanel1 is the outer box of a nesting chain. It holds TableLayoutPanel1, which
        ' holds TabControl1. TabControl1's first page holds DateSelectTab with two pages of its
        ' own, and its second page holds the report grid and its toolbar.
        Me.ExpandablePanel1 = New DevComponents.DotNetBar.ExpandablePanel()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.TabControl1 = New DevComponents.DotNetBar.TabControl()
        Me.TabControlPanel1 = New DevComponents.DotNetBar.TabControlPanel()
        Me.DateSelectTab = New DevComponents.DotNetBar.TabControl()
        Me.TabControlPanel5 = New DevComponents.DotNetBar.TabControlPanel()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.SimpleDateListBox = New DevComponents.DotNetBar.ListBoxAdv()
        Me.ListBoxItem1 = New DevComponents.DotNetBar.ListBoxItem()
        Me.ListBoxItem2 = New DevComponents.DotNetBar.ListBoxItem()
        Me.ListBoxItem3 = New DevComponents.DotNetBar.ListBoxItem()
        Me.ListBoxItem4 = New DevComponents.DotNetBar.ListBoxItem()
        Me.EndYear = New DevComponents.Editors.IntegerInput()
        Me.YearNums = New DevComponents.Editors.IntegerInput()
        Me.YearCheck = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.StartYear = New DevComponents.Editors.IntegerInput()
        Me.PeriodCheck = New DevComponents.DotNetBar.Controls.CheckBoxX()
        ' Tab items are created with the container, while the pages they show, the
        ' TabControlPanels, are ordinary controls parented through Controls.Add.
        Me.TabItem5 = New DevComponents.DotNetBar.TabItem(Me._components)
        Me.TabControlPanel6 = New DevComponents.DotNetBar.TabControlPanel()
        Me.TableLayoutPanel5 = New System.Windows.Forms.TableLayoutPanel()
        Me.ZidingyiDateListBox = New DevComponents.DotNetBar.ListBoxAdv()
        Me.AddNewDate = New DevComponents.Editors.DateTimeAdv.DateTimeInput()
        Me.TabItem6 = New DevComponents.DotNetBar.TabItem(Me._components)
        Me.TabItem1 = New DevComponents.DotNetBar.TabItem(Me._components)
        Me.TabControlPanel2 = New DevComponents.DotNetBar.TabControlPanel()
        ' AccountSearchReport is the grid on the second page of TabControl1. Its columns and rows
        ' are built from the locals declared at the top and attached in its own section further
        ' down.
        Me.AccountSearchReport = New Reporting.Report()
        Me.Bar1 = New DevComponents.DotNetBar.Bar()
        Me.AddRow = New DevComponents.DotNetBar.ButtonItem()
        Me.DelRow = New DevComponents.DotNetBar.ButtonItem()
        Me.TabItem2 = New DevComponents.DotNetBar.TabItem(Me._components)
        ' The context menu is registered in the container and later assigned to SECFenLeiTree, the
        ' only control in this method that is given it.
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me._components)
        Me.CninfoMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me._components)
        Me.ExpandableSplitter1 = New DevComponents.DotNetBar.ExpandableSplitter()
        ' The tree is created and styled here but receives no nodes in this method, so it starts
        ' empty.
        Me.SECFenLeiTree = New DevComponents.AdvTree.AdvTree()
        Me.NodeConnector1 = New DevComponents.AdvTree.NodeConnector()
        Me.ElementStyle1 = New DevComponents.DotNetBar.ElementStyle()
        ' Each container and ISupportInitialize control is suspended or put into init here, before
        ' any property is set. Each one has a matching ResumeLayout or EndInit at the end of the
        ' method. Dropping one leaves that control's layout or initialisation pending.
        Me.TableLayoutPanel3.SuspendLayout()
        Me.ExpandablePanel1.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        ' For each control that is both a container and ISupportInitialize, BeginInit comes before
        ' SuspendLayout. At the end, EndInit likewise comes before ResumeLayout, so the same
        ' pairing order is used in both places.
        CType(Me.TabControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControl1.SuspendLayout()
        Me.TabControlPanel1.SuspendLayout()
        CType(Me.DateSelectTab, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.DateSelectTab.SuspendLayout()
        Me.TabControlPanel5.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        CType(Me.EndYear, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.YearNums, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.StartYear, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControlPanel6.SuspendLayout()
        Me.TableLayoutPanel5.SuspendLayout()
        CType(Me.AddNewDate, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControlPanel2.SuspendLayout()
        CType(Me.AccountSearchReport, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Bar1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContextMenuStrip1.SuspendLayout()
        CType(Me.SECFenLeiTree, System.ComponentModel.ISupportInitialize).BeginInit()
        ' The pane's own layout is suspended last and resumed last. Its suspension therefore
        ' covers every property set on the children and ends only after every child's EndInit and
        ' ResumeLayout call.
        Me.SuspendLayout()
        '
        'DotNetBarManager1
        '
        Me.DotNetBarManager1.AutoDispatchShortcuts.Add(DevComponents.DotNetBar.eShortcut.F1)
        ' Shortcuts in this list are passed on to the focused control even when a bar item also
        ' uses them. This keeps copy, paste, cut, undo, redo, select-all, Del and Ins reaching the
        ' text boxes and the grid.
        Me.DotNetBarManager1.AutoDispatchShortcuts.Add(DevComponents.DotNetBar.eShortcut.CtrlC)
        Me.DotNetBarManager1.AutoDispatchShortcuts.Add(DevComponents.DotNetBar.eShortcut.CtrlA)
        Me.DotNetBarManager1.AutoDispatchShortcuts.Add(DevComponents.DotNetBar.eShortcut.CtrlV)
        Me.DotNetBarManager1.AutoDispatchShortcuts.Add(DevComponents.DotNetBar.eShortcut.CtrlX)
        Me.DotNetBarManager1.AutoDispatchShortcuts.Add(DevComponents.DotNetBar.eShortcut.CtrlZ)
        Me.DotNetBarManager1.AutoDispatchShortcuts.Add(DevComponents.DotNetBar.eShortcut.CtrlY)
        Me.DotNetBarManager1.AutoDispatchShortcuts.Add(DevComponents.DotNetBar.eShortcut.Del)
        Me.DotNetBarManager1.AutoDispatchShortcuts.Add(DevComponents.DotNetBar.eShortcut.Ins)
        ' The manager maps edges to sites by property, not by name. DockSite4, 1, 2 and 3 are the
        ' bottom, left, right and top document sites. DockSite8, 5, 6 and 7 are the toolbar sites.
        ' Only the document sites get a DocumentDockContainer.
        Me.DotNetBarManager1.BottomDockSite = Me.DockSite4
        Me.DotNetBarManager1.EnableFullSizeDock = False
        Me.DotNetBarManager1.LeftDockSite = Me.DockSite1
        ' The same license-key resource entry is given to the bar manager, both list boxes and the
        ' tree. All licensed DotNetBar controls here therefore carry one key.
        Me.DotNetBarManager1.LicenseKey = CStr(GetResourceObject(47020))
        ' The manager is attached to the pane itself, which is also the parent that receives the
        ' eight dock sites at the end of this method.
        Me.DotNetBarManager1.ParentForm = Me
        Me.DotNetBarManager1.RightDockSite = Me.DockSite2
        ' Style 9 is shared by the manager, SearchStyle, the ButtonX controls, the CheckBoxX
        ' radios, AddNewDate and Bar1. Changing it on one alone makes that control render unlike
        ' the rest.
        Me.DotNetBarManager1.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.DotNetBarManager1.ToolbarBottomDockSite = Me.DockSite8
        Me.DotNetBarManager1.ToolbarLeftDockSite = Me.DockSite5
        Me.DotNetBarManager1.ToolbarRightDockSite = Me.DockSite6
        Me.DotNetBarManager1.ToolbarTopDockSite = Me.DockSite7
        ' Each of the eight edge properties gets a distinct site, so no site serves two edges.
        Me.DotNetBarManager1.TopDockSite = Me.DockSite3
        '
        'DockSite4
        '
        Me.DockSite4.AccessibleRole = System.Windows.Forms.AccessibleRole.Window
        Me.DockSite4.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.DockSite4.DocumentDockContainer = New DevComponents.DotNetBar.DocumentDockContainer()
        ' Zero height at y = 829, the bottom edge of the 829 px client area. The other sites
        ' likewise sit at x = 0 or 300 and y = 0 or 829 with one dimension 0.
        Me.DockSite4.Location = New System.Drawing.Point(0, 829)
        Me.DockSite4.Name = CStr(GetResourceObject(50506))
        Me.DockSite4.Size = New System.Drawing.Size(300, 0)
        Me.DockSite4.TabIndex = 6
        ' The eight sites carry tab indexes 3 to 10, but all of them have TabStop False, so Tab
        ' navigation passes over them.
        Me.DockSite4.TabStop = False
        '
        'DockSite1
        '
        Me.DockSite1.AccessibleRole = System.Windows.Forms.AccessibleRole.Window
        Me.DockSite1.Dock = System.Windows.Forms.DockStyle.Left
        Me.DockSite1.DocumentDockContainer = New DevComponents.DotNetBar.DocumentDockContainer()
        Me.DockSite1.Location = New System.Drawing.Point(0, 0)
        Me.DockSite1.Name = CStr(GetResourceObject(50528))
        ' The left and right sites are 0 px wide and span the full 829 px height. The top and
        ' bottom sites are 300 px wide and 0 px high.
        Me.DockSite1.Size = New System.Drawing.Size(0, 829)
        Me.DockSite1.TabIndex = 3
        Me.DockSite1.TabStop = False
        '
        'DockSite2
        '
        Me.DockSite2.AccessibleRole = System.Windows.Forms.AccessibleRole.Window
        Me.DockSite2.Dock = System.Windows.Forms.DockStyle.Right
        Me.DockSite2.DocumentDockContainer = New DevComponents.DotNetBar.DocumentDockContainer()
        ' x = 300 puts the right sites on the right edge of the 300 px wide client area.
        Me.DockSite2.Location = New System.Drawing.Point(300, 0)
        Me.DockSite2.Name = CStr(GetResourceObject(50550))
        Me.DockSite2.Size = New System.Drawing.Size(0, 829)
        Me.DockSite2.TabIndex = 4
        Me.DockSite2.TabStop = False
        '
        'DockSite8
        '
        Me.DockSite8.AccessibleRole = System.Windows.Forms.AccessibleRole.Window
        Me.DockSite8.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.DockSite8.Location = New System.Drawing.Point(0, 829)
        Me.DockSite8.Name = CStr(GetResourceObject(50572))
        Me.DockSite8.Size = New System.Drawing.Size(300, 0)
        Me.DockSite8.TabIndex = 10
        Me.DockSite8.TabStop = False
        '
        'DockSite5
        '
        Me.DockSite5.AccessibleRole = System.Windows.Forms.AccessibleRole.Window
        Me.DockSite5.Dock = System.Windows.Forms.DockStyle.Left
        Me.DockSite5.Location = New System.Drawing.Point(0, 0)
        Me.DockSite5.Name = CStr(GetResourceObject(50594))
        Me.DockSite5.Size = New System.Drawing.Size(0, 829)
        Me.DockSite5.TabIndex = 7
        Me.DockSite5.TabStop = False
        '
        'DockSite6
        '
        Me.DockSite6.AccessibleRole = System.Windows.Forms.AccessibleRole.Window
        Me.DockSite6.Dock = System.Windows.Forms.DockStyle.Right
        Me.DockSite6.Location = New System.Drawing.Point(300, 0)
        Me.DockSite6.Name = CStr(GetResourceObject(50616))
        Me.DockSite6.Size = New System.Drawing.Size(0, 829)
        Me.DockSite6.TabIndex = 8
        Me.DockSite6.TabStop = False
        '
        'DockSite7
        '
        Me.DockSite7.AccessibleRole = System.Windows.Forms.AccessibleRole.Window
        Me.DockSite7.Dock = System.Windows.Forms.DockStyle.Top
        Me.DockSite7.Location = New System.Drawing.Point(0, 0)
        Me.DockSite7.Name = CStr(GetResourceObject(50638))
        Me.DockSite7.Size = New System.Drawing.Size(300, 0)
        Me.DockSite7.TabIndex = 9
        Me.DockSite7.TabStop = False
        '
        'DockSite3
        '
        Me.DockSite3.AccessibleRole = System.Windows.Forms.AccessibleRole.Window
        Me.DockSite3.Dock = System.Windows.Forms.DockStyle.Top
        Me.DockSite3.DocumentDockContainer = New DevComponents.DotNetBar.DocumentDockContainer()
        Me.DockSite3.Location = New System.Drawing.Point(0, 0)
        Me.DockSite3.Name = CStr(GetResourceObject(50660))
        Me.DockSite3.Size = New System.Drawing.Size(300, 0)
        Me.DockSite3.TabIndex = 5
        Me.DockSite3.TabStop = False
        '
        'StyleManager1
        '
        Me.StyleManager1.ManagerStyle = CType(13, DevComponents.DotNetBar.eStyle)
        ' The Metro colours are generated from a white canvas colour and a SteelBlue base colour.
        Me.StyleManager1.MetroColorParameters = New DevComponents.DotNetBar.Metro.ColorTables.MetroColorGeneratorParameters(System.Drawing.Color.White, System.Drawing.Color.SteelBlue)
        '
        'TableLayoutPanel3
        '
        Me.TableLayoutPanel3.ColumnCount = 5
        ' The four absolute columns take 34+35+34+92 = 195 px, so the percent column gets 300-195
        ' = 105 px. A control spanning columns gets their summed width minus its 3 px margin on
        ' each side. SearchStyle over columns 0–2 is 103-6 = 97 px. StartSearchStock over columns
        ' 3–4 is 197-6 = 191 px.
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 34.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 35.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 34.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 92.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        ' Positions are (column, row). Rows 0 and 1 hold the mode radios and TimeFirst, and row 2
        ' holds the multi-line input. Row 3 holds the buttons, and row 4 holds SearchStyle and
        ' StartSearchStock.
        Me.TableLayoutPanel3.Controls.Add(Me.StartSearchStock, 3, 4)
        Me.TableLayoutPanel3.Controls.Add(Me.SearchStyle, 0, 4)
        Me.TableLayoutPanel3.Controls.Add(Me.SearchCompanyInfoRadio, 0, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.SearchStocksText, 0, 2)
        ' ButtonX1 and ClearText occupy columns 0 and 2 of row 3, and SearchInfo takes columns
        ' 3–4. Column 1 of that row, 35 px wide, holds no control, leaving a gap between the two
        ' small buttons.
        Me.TableLayoutPanel3.Controls.Add(Me.ButtonX1, 0, 3)
        Me.TableLayoutPanel3.Controls.Add(Me.SearchReportRadio, 0, 1)
        ' TimeFirst shares row 1 with SearchReportRadio and SearchAccountRadio and takes the
        ' percent column 4. Row 0 holds SearchCompanyInfoRadio alone.
        Me.TableLayoutPanel3.Controls.Add(Me.TimeFirst, 4, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.ClearText, 2, 3)
        Me.TableLayoutPanel3.Controls.Add(Me.SearchInfo, 3, 3)
        Me.TableLayoutPanel3.Controls.Add(Me.SearchAccountRadio, 3, 1)
        ' Docked Top, the panel keeps its 224 px height and stretches to the full 300 px width.
        ' Only its percent row absorbs the height left after the absolute rows.
        Me.TableLayoutPanel3.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel3.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel3.Name = CStr(GetResourceObject(50682))
        Me.TableLayoutPanel3.RowCount = 5
        ' With RowCount 5, the absolute rows take 34+34+39+30 = 137 px of the 224 px height. That
        ' leaves 87 px for the percent row holding SearchStocksText, which is 87-6 = 81 px high
        ' and starts at y = 34+34+3 = 71.
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 34.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 34.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 39.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel3.Size = New System.Drawing.Size(300, 224)
        Me.TableLayoutPanel3.TabIndex = 11
        '
        'StartSearchStock
        '
        Me.StartSearchStock.BackColor = System.Drawing.Color.White
        ' Border class resource 48114 is shared with SearchStocksText, and both use square
        ' corners, so the two text boxes draw the same border.
        Me.StartSearchStock.Border.Class = CStr(GetResourceObject(48114))
        Me.StartSearchStock.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        ' The box shows its own custom button, made visible and tinted dark red (192, 0, 0) by
        ' SymbolColor. Its symbol string is a resource entry.
        Me.StartSearchStock.ButtonCustom.Symbol = CStr(GetResourceObject(50720))
        Me.StartSearchStock.ButtonCustom.SymbolColor = System.Drawing.Color.FromArgb(192, 0, 0)
        Me.StartSearchStock.ButtonCustom.Visible = True
        Me.TableLayoutPanel3.SetColumnSpan(Me.StartSearchStock, 2)
        Me.StartSearchStock.DisabledBackColor = System.Drawing.Color.White
        Me.StartSearchStock.Dock = System.Windows.Forms.DockStyle.Fill
        ' Nearly every font in this method comes from resource 46974. Bar1 and ZidingyiDateListBox
        ' use different font resources.
        Me.StartSearchStock.Font = New System.Drawing.Font(CStr(GetResourceObject(46974)), 8.0!)
        Me.StartSearchStock.ForeColor = System.Drawing.Color.Black
        ' x = 34+35+34+3 = 106, which is the start of column 3 plus its left margin.
        Me.StartSearchStock.Location = New System.Drawing.Point(106, 197)
        Me.StartSearchStock.Name = CStr(GetResourceObject(50726))
        ' Pressing Enter in this single-line box does not produce the system beep.
        Me.StartSearchStock.PreventEnterBeep = True
        ' The height is row 4's 30 px less the 3 px margin above and below, giving 24. y = 34 + 34
        ' + 87 + 39 + 3 = 197, the top of row 4 plus the margin.
        Me.StartSearchStock.Size = New System.Drawing.Size(191, 24)
        Me.StartSearchStock.TabIndex = 16
        Me.StartSearchStock.WatermarkText = CStr(GetResourceObject(50762))
        '
        'SearchStyle
        '
        Me.TableLayoutPanel3.SetColumnSpan(Me.SearchStyle, 3)
        Me.SearchStyle.DisplayMember = CStr(GetResourceObject(48036))
        Me.SearchStyle.Dock = System.Windows.Forms.DockStyle.Fill
        ' With OwnerDrawFixed, the control draws the items itself rather than using the system's
        ' default item drawing, each at the fixed ItemHeight of 19 px.
        Me.SearchStyle.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        ' DropDownList means the value is always one of the three ComboItems and never typed text.
        Me.SearchStyle.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.SearchStyle.Font = New System.Drawing.Font(CStr(GetResourceObject(46974)), 8.0!)
        Me.SearchStyle.ForeColor = System.Drawing.Color.Black
        Me.SearchStyle.FormattingEnabled = True
        Me.SearchStyle.ItemHeight = 19
        ' Items are added in this order, so ComboItem1–ComboItem3 hold indexes 0–2.
        Me.SearchStyle.Items.AddRange(New Object() {Me.ComboItem1, Me.ComboItem2, Me.ComboItem3})
        ' SearchStyle has the same y = 197 as StartSearchStock because both sit in row 4. x = 3 is
        ' column 0's left margin.
        Me.SearchStyle.Location = New System.Drawing.Point(3, 197)
        Me.SearchStyle.Name = CStr(GetResourceObject(50802))
        Me.SearchStyle.Size = New System.Drawing.Size(97, 25)
        Me.SearchStyle.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.SearchStyle.TabIndex = 16
        '
        'ComboItem1
        '
        Me.ComboItem1.Text = CStr(GetResourceObject(50828))
        '
        'ComboItem2
        '
        Me.ComboItem2.Text = CStr(GetResourceObject(50842))
        '
        'ComboItem3
        '
        Me.ComboItem3.Text = CStr(GetResourceObject(50854))
        '
        'SearchCompanyInfoRadio
        '
        Me.SearchCompanyInfoRadio.AutoSize = True
        ' Row 0's 34 px, less 3 px margins top and bottom, gives the 28 px height in its Size. The
        ' three-column span gives the same 97 px width as SearchStyle.
        Me.TableLayoutPanel3.SetColumnSpan(Me.SearchCompanyInfoRadio, 3)
        Me.SearchCompanyInfoRadio.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SearchCompanyInfoRadio.Location = New System.Drawing.Point(3, 3)
        Me.SearchCompanyInfoRadio.Name = CStr(GetResourceObject(50868))
        Me.SearchCompanyInfoRadio.Size = New System.Drawing.Size(97, 28)
        Me.SearchCompanyInfoRadio.TabIndex = 6
        Me.SearchCompanyInfoRadio.Text = CStr(GetResourceObject(50916))
        '
        'SearchStocksText
        '
        Me.SearchStocksText.BackColor = System.Drawing.Color.White
        Me.SearchStocksText.Border.Class = CStr(GetResourceObject(48114))
        Me.SearchStocksText.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        ' This box spans all five columns, so it is 300-6 = 294 px wide.
        Me.TableLayoutPanel3.SetColumnSpan(Me.SearchStocksText, 5)
        Me.SearchStocksText.DisabledBackColor = System.Drawing.Color.White
        Me.SearchStocksText.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SearchStocksText.Font = New System.Drawing.Font(CStr(GetResourceObject(46974)), 9.0!)
        Me.SearchStocksText.ForeColor = System.Drawing.Color.Black
        Me.SearchStocksText.Location = New System.Drawing.Point(3, 71)
        ' Multiline lets the text run over several lines within the 81 px height. A single-line
        ' TextBox would take its height from its font instead.
        Me.SearchStocksText.Multiline = True
        Me.SearchStocksText.Name = CStr(GetResourceObject(50928))
        Me.SearchStocksText.PreventEnterBeep = True
        Me.SearchStocksText.Size = New System.Drawing.Size(294, 81)
        Me.SearchStocksText.TabIndex = 8
        Me.SearchStocksText.WatermarkText = CStr(GetResourceObject(50964))
        '
        'ButtonX1
        '
        Me.ButtonX1.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.ButtonX1.ColorTable = CType(8, DevComponents.DotNetBar.eButtonColor)
        ' ButtonX1 docks Left rather than Fill. Its 28 px width already equals column 0's 34 px
        ' less margins, so it still covers the cell's width. Its 33 px height is row 3's 39 px
        ' less 6.
        Me.ButtonX1.Dock = System.Windows.Forms.DockStyle.Left
        Me.ButtonX1.Location = New System.Drawing.Point(3, 158)
        Me.ButtonX1.Name = CStr(GetResourceObject(51062))
        Me.ButtonX1.Size = New System.Drawing.Size(28, 33)
        Me.ButtonX1.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.ButtonX1.Symbol = CStr(GetResourceObject(51082))
        Me.ButtonX1.SymbolColor = System.Drawing.Color.FromArgb(255, 128, 0)
        Me.ButtonX1.SymbolSize = 12.0!
        Me.ButtonX1.TabIndex = 9
        '
        'SearchReportRadio
        '
        Me.SearchReportRadio.AutoSize = True
        ' This is the only mode radio set Checked here, so report search is the starting mode.
        Me.SearchReportRadio.Checked = True
        Me.TableLayoutPanel3.SetColumnSpan(Me.SearchReportRadio, 3)
        Me.SearchReportRadio.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SearchReportRadio.Location = New System.Drawing.Point(3, 37)
        Me.SearchReportRadio.Name = CStr(GetResourceObject(51088))
        Me.SearchReportRadio.Size = New System.Drawing.Size(97, 28)
        Me.SearchReportRadio.TabIndex = 7
        Me.SearchReportRadio.TabStop = True
        Me.SearchReportRadio.Text = CStr(GetResourceObject(51126))
        '
        'TimeFirst
        '
        Me.TimeFirst.AutoSize = True
        Me.TimeFirst.Dock = System.Windows.Forms.DockStyle.Fill
        ' x = 195+3 = 198, where column 4 starts after the four absolute columns. Its width is
        ' 105-6 = 99 px.
        Me.TimeFirst.Location = New System.Drawing.Point(198, 37)
        Me.TimeFirst.Name = CStr(GetResourceObject(51138))
        Me.TimeFirst.Size = New System.Drawing.Size(99, 28)
        Me.TimeFirst.TabIndex = 17
        Me.TimeFirst.Text = CStr(GetResourceObject(51160))
        ' TimeFirst is the only control given a tooltip in this method. The tooltip text is a
        ' resource entry.
        Me.ToolTip1.SetToolTip(Me.TimeFirst, CStr(GetResourceObject(51172)))
        '
        'ClearText
        '
        Me.ClearText.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.ClearText.ColorTable = CType(8, DevComponents.DotNetBar.eButtonColor)
        Me.ClearText.Dock = System.Windows.Forms.DockStyle.Fill
        ' x = 34 + 35 + 3 = 72, the start of column 2 plus its margin. y = 158 matches ButtonX1,
        ' which is 34 + 34 + 87 + 3 for row 3.
        Me.ClearText.Location = New System.Drawing.Point(72, 158)
        Me.ClearText.Name = CStr(GetResourceObject(51204))
        Me.ClearText.Size = New System.Drawing.Size(28, 33)
        Me.ClearText.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.ClearText.Symbol = CStr(GetResourceObject(51226))
        Me.ClearText.SymbolColor = System.Drawing.Color.Maroon
        Me.ClearText.SymbolSize = 13.0!
        Me.ClearText.TabIndex = 18
        '
        'SearchInfo
        '
        Me.SearchInfo.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        ' Spanning columns 3 and 4 gives SearchInfo the same 191 px width and x = 106 as
        ' StartSearchStock in the row below. Its 33 px height matches the two small buttons in row
        ' 3.
        Me.TableLayoutPanel3.SetColumnSpan(Me.SearchInfo, 2)
        Me.SearchInfo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SearchInfo.Font = New System.Drawing.Font(CStr(GetResourceObject(46974)), 9.0!)
        Me.SearchInfo.Location = New System.Drawing.Point(106, 158)
        Me.SearchInfo.Name = CStr(GetResourceObject(51232))
        Me.SearchInfo.Size = New System.Drawing.Size(191, 33)
        Me.SearchInfo.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        ' This uses the same symbol resource as StartSearchStock's custom button, so both show the
        ' same glyph.
        Me.SearchInfo.Symbol = CStr(GetResourceObject(50720))
        Me.SearchInfo.SymbolSize = 12.0!
        Me.SearchInfo.TabIndex = 10
        Me.SearchInfo.Text = CStr(GetResourceObject(51256))
        '
        'SearchAccountRadio
        '
        Me.SearchAccountRadio.AutoSize = True
        Me.SearchAccountRadio.Dock = System.Windows.Forms.DockStyle.Fill
        ' SearchAccountRadio does not span, so its width is column 3's 92 px less 6, which is 86
        ' px. It starts at the same x = 106 as StartSearchStock and SearchInfo.
        Me.SearchAccountRadio.Location = New System.Drawing.Point(106, 37)
        Me.SearchAccountRadio.Name = CStr(GetResourceObject(51264))
        Me.SearchAccountRadio.Size = New System.Drawing.Size(86, 28)
        Me.SearchAccountRadio.TabIndex = 19
        Me.SearchAccountRadio.Text = CStr(GetResourceObject(51304))
        '
        'ExpandablePanel1
        '
        Me.ExpandablePanel1.CanvasColor = System.Drawing.SystemColors.Control
        Me.ExpandablePanel1.CollapseDirection = CType(1, DevComponents.DotNetBar.eCollapseDirection)
        Me.ExpandablePanel1.ColorSchemeStyle = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.ExpandablePanel1.Controls.Add(Me.TableLayoutPanel1)
        Me.ExpandablePanel1.DisabledBackColor = System.Drawing.Color.Empty
        Me.ExpandablePanel1.Dock = System.Windows.Forms.DockStyle.Bottom
        ' While the panel is collapsed, its child TableLayoutPanel1 and everything nested in it
        ' are hidden.
        Me.ExpandablePanel1.HideControlsWhenCollapsed = True
        Me.ExpandablePanel1.Location = New System.Drawing.Point(0, 574)
        Me.ExpandablePanel1.Name = CStr(GetResourceObject(47754))
        ' The 255 px height is the 26 px title plus the 229 px TableLayoutPanel1 placed at y = 26.
        Me.ExpandablePanel1.Size = New System.Drawing.Size(300, 255)
        Me.ExpandablePanel1.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanel1.Style.BackColor1.ColorSchemePart = CType(51, DevComponents.DotNetBar.eColorSchemePart)
        Me.ExpandablePanel1.Style.Border = CType(1, DevComponents.DotNetBar.eBorderType)
        Me.ExpandablePanel1.Style.ForeColor.ColorSchemePart = CType(40, DevComponents.DotNetBar.eColorSchemePart)
        Me.ExpandablePanel1.Style.GradientAngle = 90
        Me.ExpandablePanel1.TabIndex = 15
        Me.ExpandablePanel1.TitleStyle.Alignment = System.Drawing.StringAlignment.Center
        ' The title background is a fixed LightSteelBlue, while the title's border and fore
        ' colours come from colour-scheme parts.
        Me.ExpandablePanel1.TitleStyle.BackColor1.Color = System.Drawing.Color.LightSteelBlue
        Me.ExpandablePanel1.TitleStyle.Border = CType(7, DevComponents.DotNetBar.eBorderType)
        Me.ExpandablePanel1.TitleStyle.BorderColor.ColorSchemePart = CType(53, DevComponents.DotNetBar.eColorSchemePart)
        Me.ExpandablePanel1.TitleStyle.ForeColor.ColorSchemePart = CType(54, DevComponents.DotNetBar.eColorSchemePart)
        Me.ExpandablePanel1.TitleStyle.GradientAngle = 90
        Me.ExpandablePanel1.TitleText = CStr(GetResourceObject(51316))
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.BackColor = System.Drawing.Color.White
        Me.TableLayoutPanel1.ColumnCount = 1
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        ' TableLayoutPanel1 has a single 100 % column and TabControl1 as its only control, at cell
        ' (0, 0).
        Me.TableLayoutPanel1.Controls.Add(Me.TabControl1, 0, 0)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Font = New System.Drawing.Font(CStr(GetResourceObject(46974)), 9.0!)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 26)
        Me.TableLayoutPanel1.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.TableLayoutPanel1.Name = CStr(GetResourceObject(48898))
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 229.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(300, 229)
        Me.TableLayoutPanel1.TabIndex = 6
        '
        'TabControl1
        '
        Me.TabControl1.BackColor = System.Drawing.Color.White
        ' With reordering on, a user can drag TabItem1 and TabItem2 into a different order. Their
        ' positions in Tabs are therefore not fixed at run time, so refer to them by field rather
        ' than by index.
        Me.TabControl1.CanReorderTabs = True
        Me.TabControl1.Controls.Add(Me.TabControlPanel1)
        Me.TabControl1.Controls.Add(Me.TabControlPanel2)
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.ForeColor = System.Drawing.Color.Black
        ' The position (3, 3) and size 294 x 223 are TableLayoutPanel1's 300 x 229 area less
        ' TabControl1's default 3 px margin on each side.
        Me.TabControl1.Location = New System.Drawing.Point(3, 3)
        Me.TabControl1.Name = CStr(GetResourceObject(51334))
        ' The bold 9 pt font applies to the selected tab's caption. TabControl1 sets no Font of
        ' its own, so it inherits TableLayoutPanel1's regular 9 pt font.
        Me.TabControl1.SelectedTabFont = New System.Drawing.Font(CStr(GetResourceObject(46974)), 9.0!, System.Drawing.FontStyle.Bold)
        ' Index 0 is TabItem1, the first tab added to Tabs, so the page holding DateSelectTab is
        ' shown first.
        Me.TabControl1.SelectedTabIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(294, 223)
        Me.TabControl1.Style = CType(11, DevComponents.DotNetBar.eTabStripStyle)
        Me.TabControl1.TabAlignment = CType(3, DevComponents.DotNetBar.eTabStripAlignment)
        Me.TabControl1.TabIndex = 0
        Me.TabControl1.TabLayoutType = CType(1, DevComponents.DotNetBar.eTabLayoutType)
        Me.TabControl1.Tabs.Add(Me.TabItem1)
        Me.TabControl1.Tabs.Add(Me.TabItem2)
        Me.TabControl1.Text = CStr(GetResourceObject(51334))
        '
        'TabControlPanel1
        '
        Me.TabControlPanel1.Controls.Add(Me.DateSelectTab)
        Me.TabControlPanel1.DisabledBackColor = System.Drawing.Color.Empty
        Me.TabControlPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControlPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TabControlPanel1.Name = CStr(GetResourceObject(51360))
        ' The 1 px padding places DateSelectTab at (1, 1) and shrinks it to 292 x 189, which is
        ' 294 x 191 less one pixel on each side.
        Me.TabControlPanel1.Padding = New System.Windows.Forms.Padding(1)
        ' Each TabControl1 panel is 294x191, so the tab strip takes 223-191 = 32 px of the
        ' control's height.
        Me.TabControlPanel1.Size = New System.Drawing.Size(294, 191)
        Me.TabControlPanel1.Style.BackColor1.Color = System.Drawing.Color.White
        Me.TabControlPanel1.Style.Border = CType(1, DevComponents.DotNetBar.eBorderType)
        Me.TabControlPanel1.Style.BorderColor.Color = System.Drawing.Color.FromArgb(204, 204, 204)
        Me.TabControlPanel1.Style.BorderSide = CType(7, DevComponents.DotNetBar.eBorderSide)
        Me.TabControlPanel1.Style.GradientAngle = -90
        Me.TabControlPanel1.TabIndex = 1
        ' TabControlPanel.TabItem and TabItem.AttachedControl must point at each other. This pair
        ' is also linked from TabItem1 below.
        Me.TabControlPanel1.TabItem = Me.TabItem1
        '
        'DateSelectTab
        '
        Me.DateSelectTab.BackColor = System.Drawing.Color.White
        ' Reordering is off here but on for TabControl1. TabItem5 therefore stays at index 0 and
        ' TabItem6 at index 1, and SelectedTabIndex 0 always opens TabItem5.
        Me.DateSelectTab.CanReorderTabs = False
        Me.DateSelectTab.Controls.Add(Me.TabControlPanel5)
        Me.DateSelectTab.Controls.Add(Me.TabControlPanel6)
        Me.DateSelectTab.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DateSelectTab.Font = New System.Drawing.Font(CStr(GetResourceObject(46974)), 9.0!)
        Me.DateSelectTab.ForeColor = System.Drawing.Color.Black
        Me.DateSelectTab.Location = New System.Drawing.Point(1, 1)
        Me.DateSelectTab.Margin = New System.Windows.Forms.Padding(0)
        Me.DateSelectTab.Name = CStr(GetResourceObject(51396))
        ' The selected-tab font here is the same regular 9 pt as the control's Font. Unlike in
        ' TabControl1, the selected tab of DateSelectTab is therefore not shown in bold.
        Me.DateSelectTab.SelectedTabFont = New System.Drawing.Font(CStr(GetResourceObject(46974)), 9.0!)
        Me.DateSelectTab.SelectedTabIndex = 0
        Me.DateSelectTab.Size = New System.Drawing.Size(292, 189)
        Me.DateSelectTab.Style = CType(11, DevComponents.DotNetBar.eTabStripStyle)
        Me.DateSelectTab.TabAlignment = CType(1, DevComponents.DotNetBar.eTabStripAlignment)
        Me.DateSelectTab.TabIndex = 4
        Me.DateSelectTab.TabLayoutType = CType(1, DevComponents.DotNetBar.eTabLayoutType)
        Me.DateSelectTab.Tabs.Add(Me.TabItem5)
        Me.DateSelectTab.Tabs.Add(Me.TabItem6)
        Me.DateSelectTab.Text = CStr(GetResourceObject(51426))
        '
        'TabControlPanel5
        '
        Me.TabControlPanel5.Controls.Add(Me.TableLayoutPanel2)
        Me.TabControlPanel5.DisabledBackColor = System.Drawing.Color.Empty
        Me.TabControlPanel5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControlPanel5.Location = New System.Drawing.Point(0, 0)
        Me.TabControlPanel5.Margin = New System.Windows.Forms.Padding(4)
        Me.TabControlPanel5.Name = CStr(GetResourceObject(51452))
        Me.TabControlPanel5.Padding = New System.Windows.Forms.Padding(1)
        ' This panel is 261 px wide inside the 292 px DateSelectTab. The other 31 px go to the tab
        ' strip.
        Me.TabControlPanel5.Size = New System.Drawing.Size(261, 189)
        Me.TabControlPanel5.Style.BackColor1.Color = System.Drawing.Color.White
        Me.TabControlPanel5.Style.Border = CType(1, DevComponents.DotNetBar.eBorderType)
        Me.TabControlPanel5.Style.BorderColor.Color = System.Drawing.Color.FromArgb(204, 204, 204)
        Me.TabControlPanel5.Style.BorderSide = CType(13, DevComponents.DotNetBar.eBorderSide)
        Me.TabControlPanel5.Style.GradientAngle = 180
        Me.TabControlPanel5.TabIndex = 1
        Me.TabControlPanel5.TabItem = Me.TabItem5
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.BackColor = System.Drawing.Color.Transparent
        Me.TableLayoutPanel2.ColumnCount = 3
        ' One 82 px column is followed by two 50 % columns, splitting 259-82 = 177 px into 88.5 px
        ' each. StartYear sits at x = 82+4 = 86 and EndYear at x = 174. Each is about 80 px wide
        ' after its 4 px margins.
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 82.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        ' Row 0 holds YearCheck and YearNums, and row 1 holds PeriodCheck with StartYear and
        ' EndYear. Row 2 holds the list across columns 1–2. Column 2 of row 0 and column 0 of row
        ' 2 stay empty.
        Me.TableLayoutPanel2.Controls.Add(Me.SimpleDateListBox, 1, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.EndYear, 2, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.YearNums, 1, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.YearCheck, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.StartYear, 1, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.PeriodCheck, 0, 1)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Font = New System.Drawing.Font(CStr(GetResourceObject(46974)), 9.0!)
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(1, 1)
        Me.TableLayoutPanel2.Margin = New System.Windows.Forms.Padding(4)
        Me.TableLayoutPanel2.Name = CStr(GetResourceObject(47802))
        Me.TableLayoutPanel2.RowCount = 3
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 34.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 34.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(259, 187)
        Me.TableLayoutPanel2.TabIndex = 0
        '
        'SimpleDateListBox
        '
        Me.SimpleDateListBox.AutoScroll = True
        Me.SimpleDateListBox.BackgroundStyle.Class = CStr(GetResourceObject(46950))
        Me.SimpleDateListBox.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        ' CheckBoxesVisible puts a check box beside each item. The checked state is kept per item
        ' in its CheckState, apart from which item is selected.
        Me.SimpleDateListBox.CheckBoxesVisible = True
        ' This list spans both percent columns, making it 177-8 = 169 px wide. Below the two 34 px
        ' rows it is 187-68-4 = 115 px high.
        Me.TableLayoutPanel2.SetColumnSpan(Me.SimpleDateListBox, 2)
        Me.SimpleDateListBox.ContainerControlProcessDialogKey = True
        Me.SimpleDateListBox.Dock = System.Windows.Forms.DockStyle.Fill
        ' Drag-and-drop support is on for the items, so the order a user sees need not stay the
        ' order in which ListBoxItem1–4 are added.
        Me.SimpleDateListBox.DragDropSupport = True
        Me.SimpleDateListBox.Font = New System.Drawing.Font(CStr(GetResourceObject(46974)), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        ' The four items are added in numbered order, so ListBoxItem1 is at index 0 and
        ' ListBoxItem4 at index 3 when the list is first shown.
        Me.SimpleDateListBox.Items.Add(Me.ListBoxItem1)
        Me.SimpleDateListBox.Items.Add(Me.ListBoxItem2)
        Me.SimpleDateListBox.Items.Add(Me.ListBoxItem3)
        Me.SimpleDateListBox.Items.Add(Me.ListBoxItem4)
        Me.SimpleDateListBox.LicenseKey = CStr(GetResourceObject(47020))
        ' x = 82 + 4 = 86, past the fixed first column and the list's left margin. y = 34 + 34 + 2
        ' = 70, because its top margin is 2 px rather than 4.
        Me.SimpleDateListBox.Location = New System.Drawing.Point(86, 70)
        Me.SimpleDateListBox.Margin = New System.Windows.Forms.Padding(4, 2, 4, 2)
        Me.SimpleDateListBox.Name = CStr(GetResourceObject(51488))
        Me.SimpleDateListBox.Size = New System.Drawing.Size(169, 115)
        Me.SimpleDateListBox.TabIndex = 7
        Me.SimpleDateListBox.Text = CStr(GetResourceObject(51526))
        '
        'ListBoxItem1
        '
        Me.ListBoxItem1.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ListBoxItem1.Name = CStr(GetResourceObject(51552))
        Me.ListBoxItem1.Text = CStr(GetResourceObject(51580))
        '
        'ListBoxItem2
        '
        Me.ListBoxItem2.Name = CStr(GetResourceObject(51594))
        Me.ListBoxItem2.Text = CStr(GetResourceObject(51622))
        '
        'ListBoxItem3
        '
        Me.ListBoxItem3.Name = CStr(GetResourceObject(51636))
        Me.ListBoxItem3.Text = CStr(GetResourceObject(51664))
        '
        'ListBoxItem4
        '
        Me.ListBoxItem4.IsSelected = True
        Me.ListBoxItem4.Name = CStr(GetResourceObject(51678))
        Me.ListBoxItem4.Text = CStr(GetResourceObject(51706))
        '
        'EndYear
        '
        Me.EndYear.BackgroundStyle.Class = CStr(GetResourceObject(47840))
        Me.EndYear.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        ' Each of the three integer inputs binds F2 to its free-text button.
        Me.EndYear.ButtonFreeText.Shortcut = DevComponents.DotNetBar.eShortcut.F2
        Me.EndYear.Dock = System.Windows.Forms.DockStyle.Fill
        Me.EndYear.Font = New System.Drawing.Font(CStr(GetResourceObject(46974)), 9.0!)
        ' The 177 px of the two percent columns splits into 88 and 89, as the widths 80 and 81 of
        ' StartYear and EndYear show. Column 2 therefore starts at 82 + 88 = 170, and EndYear at
        ' 174 after its margin. y = 34 + 1 because the top margin is 1 px.
        Me.EndYear.Location = New System.Drawing.Point(174, 35)
        Me.EndYear.Margin = New System.Windows.Forms.Padding(4, 1, 4, 1)
        ' StartYear and EndYear both allow 1990 to 3000 and both start at 1990, the minimum. This
        ' method sets no relation between the two values.
        Me.EndYear.MaxValue = 3000
        Me.EndYear.MinValue = 1990
        Me.EndYear.Name = CStr(GetResourceObject(51720))
        Me.EndYear.ShowUpDown = True
        Me.EndYear.Size = New System.Drawing.Size(81, 27)
        Me.EndYear.TabIndex = 4
        Me.EndYear.Value = 1990
        '
        'YearNums
        '
        Me.YearNums.BackgroundStyle.Class = CStr(GetResourceObject(47840))
        Me.YearNums.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.YearNums.ButtonFreeText.Shortcut = DevComponents.DotNetBar.eShortcut.F2
        Me.YearNums.Dock = System.Windows.Forms.DockStyle.Fill
        Me.YearNums.Font = New System.Drawing.Font(CStr(GetResourceObject(46974)), 9.0!)
        ' YearNums is in the same column as StartYear but in row 0, and the 1 px top margin puts
        ' it at y = 1.
        Me.YearNums.Location = New System.Drawing.Point(86, 1)
        Me.YearNums.Margin = New System.Windows.Forms.Padding(4, 1, 4, 1)
        ' YearNums ranges from 1 to 1000 and starts at 1, its minimum.
        Me.YearNums.MaxValue = 1000
        Me.YearNums.MinValue = 1
        Me.YearNums.Name = CStr(GetResourceObject(51738))
        Me.YearNums.ShowUpDown = True
        Me.YearNums.Size = New System.Drawing.Size(80, 27)
        Me.YearNums.TabIndex = 2
        Me.YearNums.Value = 1
        '
        'YearCheck
        '
        Me.YearCheck.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        ' YearCheck and PeriodCheck both use the radio style in the same parent, so they act as
        ' one choice. YearCheck starts checked.
        Me.YearCheck.CheckBoxStyle = DevComponents.DotNetBar.eCheckBoxStyle.RadioButton
        ' Checked and CheckState are set together here and must agree.
        Me.YearCheck.Checked = True
        Me.YearCheck.CheckState = System.Windows.Forms.CheckState.Checked
        ' CheckValue is the value the control reports while checked. It is read from the resource
        ' table like the texts.
        Me.YearCheck.CheckValue = GetResourceObject(51758)
        Me.YearCheck.Dock = System.Windows.Forms.DockStyle.Fill
        ' The position (4, 4) and size 74 x 26 come from column 0's 82 px and row 0's 34 px, each
        ' less a 4 px margin on both sides.
        Me.YearCheck.Location = New System.Drawing.Point(4, 4)
        Me.YearCheck.Margin = New System.Windows.Forms.Padding(4)
        Me.YearCheck.Name = CStr(GetResourceObject(51764))
        Me.YearCheck.Size = New System.Drawing.Size(74, 26)
        Me.YearCheck.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.YearCheck.TabIndex = 0
        Me.YearCheck.Text = CStr(GetResourceObject(51786))
        '
        'StartYear
        '
        Me.StartYear.BackgroundStyle.Class = CStr(GetResourceObject(47840))
        Me.StartYear.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.StartYear.ButtonFreeText.Shortcut = DevComponents.DotNetBar.eShortcut.F2
        Me.StartYear.Dock = System.Windows.Forms.DockStyle.Fill
        Me.StartYear.Font = New System.Drawing.Font(CStr(GetResourceObject(46974)), 9.0!)
        Me.StartYear.Location = New System.Drawing.Point(86, 35)
        Me.StartYear.Margin = New System.Windows.Forms.Padding(4, 1, 4, 1)
        Me.StartYear.MaxValue = 3000
        Me.StartYear.MinValue = 1990
        Me.StartYear.Name = CStr(GetResourceObject(51796))
        Me.StartYear.ShowUpDown = True
        Me.StartYear.Size = New System.Drawing.Size(80, 27)
        Me.StartYear.TabIndex = 3
        Me.StartYear.Value = 1990
        '
        'PeriodCheck
        '
        Me.PeriodCheck.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.PeriodCheck.CheckBoxStyle = DevComponents.DotNetBar.eCheckBoxStyle.RadioButton
        Me.PeriodCheck.Dock = System.Windows.Forms.DockStyle.Fill
        ' y = 34 + 4 = 38, the start of row 1 plus the 4 px top margin.
        Me.PeriodCheck.Location = New System.Drawing.Point(4, 38)
        Me.PeriodCheck.Margin = New System.Windows.Forms.Padding(4)
        Me.PeriodCheck.Name = CStr(GetResourceObject(51818))
        Me.PeriodCheck.Size = New System.Drawing.Size(74, 26)
        Me.PeriodCheck.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.PeriodCheck.TabIndex = 1
        Me.PeriodCheck.Text = CStr(GetResourceObject(51844))
        '
        'TabItem5
        '
        Me.TabItem5.AttachedControl = Me.TabControlPanel5
        Me.TabItem5.Name = CStr(GetResourceObject(51854))
        Me.TabItem5.Text = CStr(GetResourceObject(51874))
        '
        'TabControlPanel6
        '
        Me.TabControlPanel6.Controls.Add(Me.TableLayoutPanel5)
        Me.TabControlPanel6.DisabledBackColor = System.Drawing.Color.Empty
        Me.TabControlPanel6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControlPanel6.Location = New System.Drawing.Point(0, 0)
        Me.TabControlPanel6.Margin = New System.Windows.Forms.Padding(4)
        Me.TabControlPanel6.Name = CStr(GetResourceObject(51882))
        Me.TabControlPanel6.Padding = New System.Windows.Forms.Padding(1)
        Me.TabControlPanel6.Size = New System.Drawing.Size(261, 189)
        Me.TabControlPanel6.Style.BackColor1.Color = System.Drawing.Color.White
        Me.TabControlPanel6.Style.Border = CType(1, DevComponents.DotNetBar.eBorderType)
        Me.TabControlPanel6.Style.BorderColor.Color = System.Drawing.Color.FromArgb(204, 204, 204)
        Me.TabControlPanel6.Style.BorderSide = CType(13, DevComponents.DotNetBar.eBorderSide)
        Me.TabControlPanel6.Style.GradientAngle = 180
        Me.TabControlPanel6.TabIndex = 5
        Me.TabControlPanel6.TabItem = Me.TabItem6
        '
        'TableLayoutPanel5
        '
        Me.TableLayoutPanel5.BackColor = System.Drawing.Color.White
        Me.TableLayoutPanel5.ColumnCount = 1
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        ' Positions are (column, row). AddNewDate sits in row 0, and the list starts in row 1 and
        ' spans three rows.
        Me.TableLayoutPanel5.Controls.Add(Me.ZidingyiDateListBox, 0, 1)
        Me.TableLayoutPanel5.Controls.Add(Me.AddNewDate, 0, 0)
        Me.TableLayoutPanel5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel5.Font = New System.Drawing.Font(CStr(GetResourceObject(46974)), 9.0!)
        Me.TableLayoutPanel5.Location = New System.Drawing.Point(1, 1)
        Me.TableLayoutPanel5.Margin = New System.Windows.Forms.Padding(4)
        Me.TableLayoutPanel5.Name = CStr(GetResourceObject(51918))
        Me.TableLayoutPanel5.RowCount = 2
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 34.0!))
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 87.0!))
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 23.0!))
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel5.Size = New System.Drawing.Size(259, 187)
        Me.TableLayoutPanel5.TabIndex = 1
        '
        'ZidingyiDateListBox
        '
        Me.ZidingyiDateListBox.AutoScroll = True
        Me.ZidingyiDateListBox.BackgroundStyle.Class = CStr(GetResourceObject(46950))
        Me.ZidingyiDateListBox.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        ' No items are added to this list here, so it starts empty. Like SimpleDateListBox, it
        ' shows check boxes and supports drag-and-drop.
        Me.ZidingyiDateListBox.CheckBoxesVisible = True
        Me.ZidingyiDateListBox.ContainerControlProcessDialogKey = True
        Me.ZidingyiDateListBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ZidingyiDateListBox.DragDropSupport = True
        ' This list uses a smaller 7.5 pt font from its own resource entry.
        Me.ZidingyiDateListBox.Font = New System.Drawing.Font(CStr(GetResourceObject(51956)), 7.5!)
        Me.ZidingyiDateListBox.LicenseKey = CStr(GetResourceObject(47020))
        ' y = 34 + 4 = 38, below the fixed first row. Its 145 px height spans rows 1–3 of 87, 23
        ' and 187 − 144 = 43 px, which is 153 px less 8 px of margins.
        Me.ZidingyiDateListBox.Location = New System.Drawing.Point(4, 38)
        Me.ZidingyiDateListBox.Margin = New System.Windows.Forms.Padding(4)
        Me.ZidingyiDateListBox.Name = CStr(GetResourceObject(51964))
        Me.TableLayoutPanel5.SetRowSpan(Me.ZidingyiDateListBox, 3)
        Me.ZidingyiDateListBox.Size = New System.Drawing.Size(251, 145)
        Me.ZidingyiDateListBox.TabIndex = 3
        Me.ZidingyiDateListBox.Text = CStr(GetResourceObject(47096))
        '
        'AddNewDate
        '
        Me.AddNewDate.BackgroundStyle.Class = CStr(GetResourceObject(47840))
        Me.AddNewDate.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        ' The clear button has its own symbol resource and is tinted red, like the custom button
        ' next to it.
        Me.AddNewDate.ButtonClear.Symbol = CStr(GetResourceObject(52006))
        Me.AddNewDate.ButtonClear.SymbolColor = System.Drawing.Color.Red
        Me.AddNewDate.ButtonClear.Visible = True
        ' The custom buttons reuse DelRow's and AddRow's symbol resources and colours, red and
        ' green. Removing and adding a date therefore looks the same as removing and adding a grid
        ' row.
        Me.AddNewDate.ButtonCustom.Symbol = CStr(GetResourceObject(46908))
        Me.AddNewDate.ButtonCustom.SymbolColor = System.Drawing.Color.Red
        Me.AddNewDate.ButtonCustom.Visible = True
        Me.AddNewDate.ButtonCustom2.Symbol = CStr(GetResourceObject(46850))
        Me.AddNewDate.ButtonCustom2.SymbolColor = System.Drawing.Color.Green
        Me.AddNewDate.ButtonCustom2.Visible = True
        ' Alt+Down is bound to the drop-down button, which also stays visible for the mouse.
        Me.AddNewDate.ButtonDropDown.Shortcut = DevComponents.DotNetBar.eShortcut.AltDown
        Me.AddNewDate.ButtonDropDown.Visible = True
        Me.AddNewDate.CustomFormat = CStr(GetResourceObject(52012))
        Me.AddNewDate.Dock = System.Windows.Forms.DockStyle.Fill
        Me.AddNewDate.Font = New System.Drawing.Font(CStr(GetResourceObject(46974)), 9.0!)
        ' The popup calendar starts closed.
        Me.AddNewDate.IsPopupCalendarOpen = False
        Me.AddNewDate.Location = New System.Drawing.Point(4, 4)
        Me.AddNewDate.Margin = New System.Windows.Forms.Padding(4)
        ' The input's MinDate is two years later than the MinDate of its popup calendar further
        ' down, so the two lower bounds differ.
        Me.AddNewDate.MinDate = New Date(1997, 1, 1, 0, 0, 0, 0)
        Me.AddNewDate.MonthCalendar.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        ' CalendarDimensions of 1 x 1 shows a single month grid in the popup.
        Me.AddNewDate.MonthCalendar.CalendarDimensions = New System.Drawing.Size(1, 1)
        Me.AddNewDate.MonthCalendar.ClearButtonVisible = True
        Me.AddNewDate.MonthCalendar.CommandsBackgroundStyle.BackColor2SchemePart = CType(1, DevComponents.DotNetBar.eColorSchemePart)
        Me.AddNewDate.MonthCalendar.CommandsBackgroundStyle.BackColorGradientAngle = 90
        Me.AddNewDate.MonthCalendar.CommandsBackgroundStyle.BackColorSchemePart = CType(0, DevComponents.DotNetBar.eColorSchemePart)
        Me.AddNewDate.MonthCalendar.CommandsBackgroundStyle.BorderTop = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.AddNewDate.MonthCalendar.CommandsBackgroundStyle.BorderTopColorSchemePart = CType(8, DevComponents.DotNetBar.eColorSchemePart)
        Me.AddNewDate.MonthCalendar.CommandsBackgroundStyle.BorderTopWidth = 1
        Me.AddNewDate.MonthCalendar.CommandsBackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        ' Each day cell in the popup is 50 x 15 px.
        Me.AddNewDate.MonthCalendar.DaySize = New System.Drawing.Size(50, 15)
        Me.AddNewDate.MonthCalendar.DisplayMonth = New Date(2022, 2, 1, 0, 0, 0, 0)
        ' Weeks in the popup start on Monday.
        Me.AddNewDate.MonthCalendar.FirstDayOfWeek = System.DayOfWeek.Monday
        Me.AddNewDate.MonthCalendar.MinDate = New Date(1995, 1, 1, 0, 0, 0, 0)
        Me.AddNewDate.MonthCalendar.MonthSelectionMode = True
        Me.AddNewDate.MonthCalendar.NavigationBackgroundStyle.BackColor2SchemePart = CType(52, DevComponents.DotNetBar.eColorSchemePart)
        Me.AddNewDate.MonthCalendar.NavigationBackgroundStyle.BackColorGradientAngle = 90
        Me.AddNewDate.MonthCalendar.NavigationBackgroundStyle.BackColorSchemePart = CType(51, DevComponents.DotNetBar.eColorSchemePart)
        Me.AddNewDate.MonthCalendar.NavigationBackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.AddNewDate.MonthCalendar.TodayButtonVisible = True
        ' Weekend days cannot be picked in the popup calendar. With Monday-first weeks, these are
        ' the last two columns of each week.
        Me.AddNewDate.MonthCalendar.WeekendDaysSelectable = False
        Me.AddNewDate.Name = CStr(GetResourceObject(52036))
        ' 251 = 259 − 8, the panel width less the 4 px margins on both sides.
        Me.AddNewDate.Size = New System.Drawing.Size(251, 27)
        Me.AddNewDate.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.AddNewDate.TabIndex = 0
        '
        'TabItem6
        '
        Me.TabItem6.AttachedControl = Me.TabControlPanel6
        Me.TabItem6.Name = CStr(GetResourceObject(52060))
        ' TabItem6 reads its caption from its own resource entry, separate from the caption shared
        ' by TabItem1 and TabItem5.
        Me.TabItem6.Text = CStr(GetResourceObject(4052))
        '
        'TabItem1
        '
        Me.TabItem1.AttachedControl = Me.TabControlPanel1
        Me.TabItem1.Name = CStr(GetResourceObject(52080))
        ' TabItem1 and TabItem5 read the same text resource, so both tabs show the same caption.
        Me.TabItem1.Text = CStr(GetResourceObject(51874))
        '
        'TabControlPanel2
        '
        Me.TabControlPanel2.Controls.Add(Me.AccountSearchReport)
        Me.TabControlPanel2.Controls.Add(Me.Bar1)
        Me.TabControlPanel2.DisabledBackColor = System.Drawing.Color.Empty
        Me.TabControlPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControlPanel2.Location = New System.Drawing.Point(0, 0)
        Me.TabControlPanel2.Name = CStr(GetResourceObject(52100))
        Me.TabControlPanel2.Padding = New System.Windows.Forms.Padding(1)
        Me.TabControlPanel2.Size = New System.Drawing.Size(294, 191)
        Me.TabControlPanel2.Style.BackColor1.Color = System.Drawing.Color.White
        Me.TabControlPanel2.Style.Border = CType(1, DevComponents.DotNetBar.eBorderType)
        Me.TabControlPanel2.Style.BorderColor.Color = System.Drawing.Color.FromArgb(204, 204, 204)
        Me.TabControlPanel2.Style.BorderSide = CType(7, DevComponents.DotNetBar.eBorderSide)
        Me.TabControlPanel2.Style.GradientAngle = -90
        Me.TabControlPanel2.TabIndex = 5
        Me.TabControlPanel2.TabItem = Me.TabItem2
        '
        'AccountSearchReport
        '
        Me.AccountSearchReport.AllowOrder = False
        Me.AccountSearchReport.BackColor = System.Drawing.Color.White
        ' Each detail row and header row holds exactly five cells, one per column, in the same
        ' order. cell1–cell5 sit under column1–column5, and cell6–cell10 head them. Adding or
        ' removing a column means adding or removing a cell in both rows.
        column1.CellValueType = CType(2, Reporting.ColumnValueType)
        column1.Name = CStr(GetResourceObject(47456))
        ' The five column widths total 27+83+134+52+125 = 421 px, against a report control 292 px
        ' wide.
        column1.Width = 27
        column2.Name = CStr(GetResourceObject(47474))
        column2.Width = 83
        column3.Name = CStr(GetResourceObject(47420))
        column3.Width = 134
        column4.Name = CStr(GetResourceObject(47384))
        column4.Width = 52
        column5.CellValueType = CType(2, Reporting.ColumnValueType)
        column5.Name = CStr(GetResourceObject(47402))
        column5.Width = 125
        Me.AccountSearchReport.Columns.AddRange(New Reporting.Column() {column1, column2, column3, column4, column5})
        ' cell1 is the only cell with a DrawMode set, and the other cells keep the default.
        cell1.DrawMode = CType(1, Reporting.CellDrawMode)
        ' Every detail cell is bound through DataField to a field named by a resource entry. Only
        ' cell2 and cell4 also set a DataSourceName and an EditType.
        cell1.DataField = CStr(GetResourceObject(52136))
        cell1.ReadOnly = False
        cell2.DataField = CStr(GetResourceObject(52160))
        cell2.DataSourceName = CStr(GetResourceObject(52184))
        ' cell2 and cell4 use the same edit type, but each names its own DataSourceName. Both
        ' therefore edit through one editor type bound to different sources.
        cell2.EditType = ToType(GetTypeHandleFromToken(16777597))
        cell2.FormatString = ""
        cell2.ReadOnly = False
        cell3.DataField = CStr(GetResourceObject(52212))
        cell3.FormatString = ""
        cell3.ReadOnly = False
        ' cell3 is the only cell with a TextFormat set.
        cell3.TextFormat = CType(3, Reporting.TextFormat)
        cell4.DataField = CStr(GetResourceObject(52232))
        cell4.DataSourceName = CStr(GetResourceObject(52256))
        cell4.EditType = ToType(GetTypeHandleFromToken(16777597))
        cell4.ReadOnly = False
        cell5.Alignment = System.Drawing.StringAlignment.Far
        cell5.DataField = CStr(GetResourceObject(52280))
        cell5.FormatString = ""
        cell5.ReadOnly = False
        ' The default value is a Double zero (0.0R). Far alignment right-aligns it in the cell.
        cell5.Value = 0.0R
        row1.Cells.AddRange(New Reporting.Cell() {cell1, cell2, cell3, cell4, cell5})
        ' The detail row and the header row are both 25 px high.
        row1.Height = 25
        ' Only row1 is added, so the report has a single detail-row template.
        Me.AccountSearchReport.DetailRows.AddRange(New Reporting.Row() {row1})
        Me.AccountSearchReport.Dock = System.Windows.Forms.DockStyle.Fill
        ' The report uses the shared font resource at 8 pt, smaller than the 9 pt used on the
        ' surrounding tab controls.
        Me.AccountSearchReport.Font = New System.Drawing.Font(CStr(GetResourceObject(46974)), 8.0!)
        ' cell6 has no Value, so the header above column1 stays blank.
        cell6.BackColor = System.Drawing.Color.Azure
        cell7.Alignment = System.Drawing.StringAlignment.Center
        cell7.BackColor = System.Drawing.Color.Azure
        ' Header captions are stored as Value objects read from resources without CStr, unlike
        ' most strings here. cell7 to cell10 are centred, while cell6 has no alignment set.
        cell7.Value = GetResourceObject(52314)
        cell8.Alignment = System.Drawing.StringAlignment.Center
        cell8.BackColor = System.Drawing.Color.Azure
        cell8.Value = GetResourceObject(52320)
        cell9.Alignment = System.Drawing.StringAlignment.Center
        cell9.BackColor = System.Drawing.Color.Azure
        cell9.Value = GetResourceObject(52332)
        cell10.Alignment = System.Drawing.StringAlignment.Center
        cell10.BackColor = System.Drawing.Color.Azure
        cell10.Value = GetResourceObject(52342)
        row2.Cells.AddRange(New Reporting.Cell() {cell6, cell7, cell8, cell9, cell10})
        row2.Height = 25
        Me.AccountSearchReport.HeaderRows.AddRange(New Reporting.Row() {row2})
        ' y = 32 because Bar1 starts at y = 1, inside the panel's 1 px padding, and is 31 px high.
        Me.AccountSearchReport.Location = New System.Drawing.Point(1, 32)
        Me.AccountSearchReport.Name = CStr(GetResourceObject(52350))
        ' Margins are in hundredths of an inch, so 50 on each side is half an inch all round when
        ' printing.
        Me.AccountSearchReport.PrintMargins = New System.Drawing.Printing.Margins(50, 50, 50, 50)
        ' ReadOnly is cleared here at report level and also on every detail cell above.
        Me.AccountSearchReport.ReadOnly = False
        Me.AccountSearchReport.ShowSeriesHeader = False
        Me.AccountSearchReport.Size = New System.Drawing.Size(292, 158)
        Me.AccountSearchReport.TabIndex = 4
        Me.AccountSearchReport.Text = ""
        '
        'Bar1
        '
        Me.Bar1.AntiAlias = True
        Me.Bar1.BackColor = System.Drawing.Color.White
        Me.Bar1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Bar1.DockSide = CType(5, DevComponents.DotNetBar.eDockSide)
        Me.Bar1.Font = New System.Drawing.Font(CStr(GetResourceObject(46644)), 9.0!)
        Me.Bar1.IsMaximized = False
        ' AddRow is added before DelRow, so it comes first in the bar.
        Me.Bar1.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.AddRow, Me.DelRow})
        Me.Bar1.Location = New System.Drawing.Point(1, 1)
        Me.Bar1.Name = CStr(GetResourceObject(46684))
        Me.Bar1.Size = New System.Drawing.Size(292, 31)
        ' Stretch makes the bar span the full width of its dock edge rather than sizing to its two
        ' items, which fits its 292 px width.
        Me.Bar1.Stretch = True
        Me.Bar1.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.Bar1.TabIndex = 3
        Me.Bar1.TabStop = False
        ' Name and Text both read resource 46684.
        Me.Bar1.Text = CStr(GetResourceObject(46684))
        '
        'AddRow
        '
        Me.AddRow.Name = CStr(GetResourceObject(46834))
        Me.AddRow.Symbol = CStr(GetResourceObject(46850))
        Me.AddRow.SymbolColor = System.Drawing.Color.Green
        ' Both bar buttons use an 11 px symbol size, smaller than the 12 and 13 used on the
        ' ButtonX controls.
        Me.AddRow.SymbolSize = 11.0!
        Me.AddRow.Text = CStr(GetResourceObject(52392))
        '
        'DelRow
        '
        Me.DelRow.Name = CStr(GetResourceObject(46892))
        Me.DelRow.Symbol = CStr(GetResourceObject(46908))
        Me.DelRow.SymbolColor = System.Drawing.Color.Red
        Me.DelRow.SymbolSize = 11.0!
        Me.DelRow.Text = CStr(GetResourceObject(52400))
        '
        'TabItem2
        '
        Me.TabItem2.AttachedControl = Me.TabControlPanel2
        Me.TabItem2.Name = CStr(GetResourceObject(52408))
        Me.TabItem2.Text = CStr(GetResourceObject(52428))
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Font = New System.Drawing.Font(CStr(GetResourceObject(46974)), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        ' Menu item images are scaled to 20 x 20.
        Me.ContextMenuStrip1.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CninfoMenuItem})
        Me.ContextMenuStrip1.Name = CStr(GetResourceObject(47158))
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(128, 30)
        '
        'CninfoMenuItem
        '
        Me.CninfoMenuItem.Image = CType(GetResolvedObject(), System.Drawing.Image)
        Me.CninfoMenuItem.Name = CStr(GetResourceObject(52436))
        Me.CninfoMenuItem.Size = New System.Drawing.Size(127, 26)
        Me.CninfoMenuItem.Text = CStr(GetResourceObject(52482))
        '
        'ExpandableSplitter1
        '
        Me.ExpandableSplitter1.BackColor = System.Drawing.SystemColors.ControlLight
        Me.ExpandableSplitter1.BackColor2 = System.Drawing.Color.Empty
        Me.ExpandableSplitter1.BackColor2SchemePart = CType(62, DevComponents.DotNetBar.eColorSchemePart)
        Me.ExpandableSplitter1.BackColorSchemePart = CType(62, DevComponents.DotNetBar.eColorSchemePart)
        Me.ExpandableSplitter1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ExpandableSplitter1.ExpandFillColor = System.Drawing.Color.FromArgb(254, 142, 75)
        Me.ExpandableSplitter1.ExpandFillColorSchemePart = CType(34, DevComponents.DotNetBar.eColorSchemePart)
        Me.ExpandableSplitter1.ExpandLineColor = System.Drawing.Color.FromArgb(0, 0, 128)
        Me.ExpandableSplitter1.ExpandLineColorSchemePart = CType(36, DevComponents.DotNetBar.eColorSchemePart)
        Me.ExpandableSplitter1.ForeColor = System.Drawing.Color.Black
        Me.ExpandableSplitter1.GripDarkColor = System.Drawing.Color.FromArgb(0, 0, 128)
        Me.ExpandableSplitter1.GripDarkColorSchemePart = CType(36, DevComponents.DotNetBar.eColorSchemePart)
        Me.ExpandableSplitter1.GripLightColor = System.Drawing.Color.FromArgb(246, 246, 246)
        Me.ExpandableSplitter1.GripLightColorSchemePart = CType(41, DevComponents.DotNetBar.eColorSchemePart)
        ' Only the background differs between the normal and hot sets. The hot expand, line and
        ' grip colours repeat the normal ones, so the hot state changes just the background, to
        ' (255, 213, 140).
        Me.ExpandableSplitter1.HotBackColor = System.Drawing.Color.FromArgb(255, 213, 140)
        Me.ExpandableSplitter1.HotBackColor2 = System.Drawing.Color.Empty
        Me.ExpandableSplitter1.HotBackColor2SchemePart = CType(62, DevComponents.DotNetBar.eColorSchemePart)
        Me.ExpandableSplitter1.HotBackColorSchemePart = CType(18, DevComponents.DotNetBar.eColorSchemePart)
        Me.ExpandableSplitter1.HotExpandFillColor = System.Drawing.Color.FromArgb(254, 142, 75)
        Me.ExpandableSplitter1.HotExpandFillColorSchemePart = CType(34, DevComponents.DotNetBar.eColorSchemePart)
        Me.ExpandableSplitter1.HotExpandLineColor = System.Drawing.Color.FromArgb(0, 0, 128)
        Me.ExpandableSplitter1.HotExpandLineColorSchemePart = CType(36, DevComponents.DotNetBar.eColorSchemePart)
        Me.ExpandableSplitter1.HotGripDarkColor = System.Drawing.Color.FromArgb(0, 0, 128)
        Me.ExpandableSplitter1.HotGripDarkColorSchemePart = CType(36, DevComponents.DotNetBar.eColorSchemePart)
        Me.ExpandableSplitter1.HotGripLightColor = System.Drawing.Color.FromArgb(246, 246, 246)
        Me.ExpandableSplitter1.HotGripLightColorSchemePart = CType(41, DevComponents.DotNetBar.eColorSchemePart)
        Me.ExpandableSplitter1.Location = New System.Drawing.Point(0, 569)
        Me.ExpandableSplitter1.Name = CStr(GetResourceObject(52492))
        Me.ExpandableSplitter1.Size = New System.Drawing.Size(300, 5)
        Me.ExpandableSplitter1.Style = CType(1, DevComponents.DotNetBar.eSplitterStyle)
        Me.ExpandableSplitter1.TabIndex = 24
        Me.ExpandableSplitter1.TabStop = False
        '
        'SECFenLeiTree
        '
        Me.SECFenLeiTree.AccessibleRole = System.Windows.Forms.AccessibleRole.Outline
        Me.SECFenLeiTree.BackColor = System.Drawing.SystemColors.Window
        Me.SECFenLeiTree.BackgroundStyle.Class = CStr(GetResourceObject(52534))
        Me.SECFenLeiTree.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        ' Right-clicking the tree opens ContextMenuStrip1, whose only entry is CninfoMenuItem.
        Me.SECFenLeiTree.ContextMenuStrip = Me.ContextMenuStrip1
        Me.SECFenLeiTree.Dock = System.Windows.Forms.DockStyle.Fill
        ' Node dragging is off for the tree, while both date list boxes have drag-and-drop support
        ' on.
        Me.SECFenLeiTree.DragDropEnabled = False
        Me.SECFenLeiTree.ExpandBackColor = System.Drawing.Color.Teal
        Me.SECFenLeiTree.ExpandButtonSize = New System.Drawing.Size(14, 14)
        Me.SECFenLeiTree.Font = New System.Drawing.Font(CStr(GetResourceObject(46974)), 9.0!)
        Me.SECFenLeiTree.LicenseKey = CStr(GetResourceObject(47020))
        ' y = 224 places the tree directly under TableLayoutPanel3, which takes the top 224 px.
        Me.SECFenLeiTree.Location = New System.Drawing.Point(0, 224)
        ' Several nodes can be selected at once, so any code reading the selection must handle
        ' more than one node.
        Me.SECFenLeiTree.MultiSelect = True
        Me.SECFenLeiTree.MultiSelectRule = CType(1, DevComponents.AdvTree.eMultiSelectRule)
        Me.SECFenLeiTree.Name = CStr(GetResourceObject(52564))
        ' Lines between nodes are drawn by NodeConnector1, whose colour is set to ControlText in
        ' its own section.
        Me.SECFenLeiTree.NodesConnector = Me.NodeConnector1
        ' ElementStyle1 is the default node style and is also registered in the tree's Styles
        ' collection. Keep both references when replacing it.
        Me.SECFenLeiTree.NodeStyle = Me.ElementStyle1
        ' PathSeparator is the string placed between node texts when a node's full path is built,
        ' and it is read from a resource entry.
        Me.SECFenLeiTree.PathSeparator = CStr(GetResourceObject(52594))
        Me.SECFenLeiTree.Size = New System.Drawing.Size(300, 345)
        Me.SECFenLeiTree.Styles.Add(Me.ElementStyle1)
        Me.SECFenLeiTree.TabIndex = 26
        '
        'NodeConnector1
        '
        Me.NodeConnector1.LineColor = System.Drawing.SystemColors.ControlText
        '
        'ElementStyle1
        '
        Me.ElementStyle1.CornerType = DevComponents.DotNetBar.eCornerType.Rounded
        Me.ElementStyle1.Name = CStr(GetResourceObject(52600))
        Me.ElementStyle1.TextColor = System.Drawing.SystemColors.ControlText
        '
        'ADXWordTaskPane_PelrevanPublicData
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(120.0!, 120.0!)
        Me.BackColor = System.Drawing.Color.White
        ' All the dock-site positions and the layout sums above derive from this 300x829 client
        ' size.
        Me.ClientSize = New System.Drawing.Size(300, 829)
        ' Controls are docked in reverse order of addition, so the tree, added first, is laid out
        ' last and fills whatever the other docked controls leave. In the 300x829 client area,
        ' TableLayoutPanel3 takes the top 224 px. ExpandablePanel1 takes the bottom 255 px,
        ' starting at 829-255 = 574, and the splitter takes the 5 px above it, starting at 569.
        ' That leaves the tree 569-224 = 345 px, which matches its size. Changing the add order
        ' changes which edge each control claims.
        Me.Controls.Add(Me.SECFenLeiTree)
        ' The splitter is added after the tree but before ExpandablePanel1. The panel therefore
        ' takes the very bottom edge and the splitter sits directly above it.
        Me.Controls.Add(Me.ExpandableSplitter1)
        Me.Controls.Add(Me.ExpandablePanel1)
        ' Among the content controls, only TableLayoutPanel3 docks Top, so it starts at y = 0.
        ' DockSite3 and DockSite7 dock Top before it, but with 0 height they push it down by
        ' nothing.
        Me.Controls.Add(Me.TableLayoutPanel3)
        ' The eight dock sites are added last, so they dock before everything else. While their
        ' width or height stays 0 they take no space from the content.
        Me.Controls.Add(Me.DockSite2)
        Me.Controls.Add(Me.DockSite1)
        Me.Controls.Add(Me.DockSite3)
        Me.Controls.Add(Me.DockSite4)
        Me.Controls.Add(Me.DockSite5)
        Me.Controls.Add(Me.DockSite6)
        Me.Controls.Add(Me.DockSite7)
        Me.Controls.Add(Me.DockSite8)
        ' The pane's 8 pt font is inherited by TableLayoutPanel3, which sets none, and through it
        ' by its children that set none: the three mode radios, TimeFirst, ButtonX1 and ClearText.
        ' Controls given their own Font keep it.
        Me.Font = New System.Drawing.Font(CStr(GetResourceObject(46974)), 8.0!)
        ' Only the icon is read through the ComponentResourceManager. Every other value here comes
        ' from GetResourceObject.
        Me.Icon = CType(resources.GetObject(CStr(GetResourceObject(49388))), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(0, 0)
        Me.Name = CStr(GetResourceObject(42578))
        Me.Text = CStr(GetResourceObject(14138))
        ' These calls mirror the SuspendLayout and BeginInit calls made before the properties were
        ' set. Keep the pairs matched when a control is added or removed. Only TableLayoutPanel3
        ' gets an immediate PerformLayout here.
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.TableLayoutPanel3.PerformLayout()
        Me.ExpandablePanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        CType(Me.TabControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControl1.ResumeLayout(False)
        Me.TabControlPanel1.ResumeLayout(False)
        CType(Me.DateSelectTab, System.ComponentModel.ISupportInitialize).EndInit()
        Me.DateSelectTab.ResumeLayout(False)
        Me.TabControlPanel5.ResumeLayout(False)
        Me.TableLayoutPanel2.ResumeLayout(False)
        CType(Me.EndYear, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.YearNums, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.StartYear, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControlPanel6.ResumeLayout(False)
        Me.TableLayoutPanel5.ResumeLayout(False)
        CType(Me.AddNewDate, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControlPanel2.ResumeLayout(False)
        CType(Me.AccountSearchReport, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Bar1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuStrip1.ResumeLayout(False)
        CType(Me.SECFenLeiTree, System.ComponentModel.ISupportInitialize).EndInit()
        ' Passing False means ResumeLayout does not force a layout pass at once, and pending
        ' layout runs on the next layout request.
        Me.ResumeLayout(False)

    End Sub
End Class
