' Builds the whole task pane in code: a toolbar at the top, a one-row scheme selector under it,
' and a two-page navigation pane that fills the rest. The first page has a project selector above
' a tab control with two grid reports, one with nine grouped columns and one with two columns. The
' second page has a style selector above a six-column report. Each control is first created and
' stored on the pane through a Set call, then read back through Get calls and configured while its
' layout and initialization are suspended. The closing resume calls must come after every property
' change.
Partial Public Class ADXWordTaskPane_TableDetailEqualsTotal
    Inherits AddinExpress.WD.ADXWordTaskPane

    ''' <summary>
    ''' DebuggerStepThrough makes the debugger step over this long, flat setup routine. Report
    ''' columns, rows and cells are locals. Once the method returns, they can only be reached
    ''' through the report collections they were added to, so other code has to find them through
    ''' the reports.
    ''' </summary>
    <DebuggerStepThrough()>
    Private Sub InitializeTableDetailLayout()
        ' Locals are grouped by report: main* for the nine-column report, total* for the
        ' two-column one, second* for the six-column one. Each row's cell array below holds
        ' exactly one cell per column of its report (nine, two or six), in the same order as that
        ' report's column array.
        Dim mainColumn1, mainColumn2, mainColumn3, mainColumn4, mainColumn5, mainColumn6, mainColumn7, mainColumn8, mainColumn9 As Reporting.Column
        Dim mainDetailRow As Reporting.Row
        Dim mainDetailCell1, mainDetailCell2, mainDetailCell3, mainDetailCell4, mainDetailCell5, mainDetailCell6, mainDetailCell7, mainDetailCell8, mainDetailCell9 As Reporting.Cell
        Dim mainGroupRow As Reporting.Row
        Dim mainGroupCell1, mainGroupCell2, mainGroupCell3, mainGroupCell4, mainGroupCell5, mainGroupCell6, mainGroupCell7, mainGroupCell8, mainGroupCell9 As Reporting.Cell
        Dim mainGroupInfo As Reporting.GroupInfo
        Dim mainHeaderRow As Reporting.Row
        Dim mainHeaderCell1, mainHeaderCell2, mainHeaderCell3, mainHeaderCell4, mainHeaderCell5, mainHeaderCell6, mainHeaderCell7, mainHeaderCell8, mainHeaderCell9 As Reporting.Cell
        Dim totalColumn1, totalColumn2 As Reporting.Column
        Dim totalDetailRow As Reporting.Row
        Dim totalDetailCell1, totalDetailCell2 As Reporting.Cell
        Dim totalHeaderRow As Reporting.Row
        Dim totalHeaderCell1, totalHeaderCell2 As Reporting.Cell
        Dim resources As System.ComponentModel.ComponentResourceManager
        Dim secondColumn1, secondColumn2, secondColumn3, secondColumn4, secondColumn5, secondColumn6 As Reporting.Column
        Dim secondDetailRow As Reporting.Row
        Dim secondDetailCell1, secondDetailCell2, secondDetailCell3, secondDetailCell4, secondDetailCell5, secondDetailCell6 As Reporting.Cell
        Dim secondHeaderRow As Reporting.Row
        Dim secondHeaderCell1, secondHeaderCell2, secondHeaderCell3, secondHeaderCell4, secondHeaderCell5, secondHeaderCell6 As Reporting.Cell

        ' Components built with this container are added to it: the context menu, the style
        ' manager and both tab items. Disposing the container disposes them too, so it has to
        ' exist before those constructors run.
        _components = New System.ComponentModel.Container()
        mainColumn1 = New Reporting.Column()
        mainColumn2 = New Reporting.Column()
        mainColumn3 = New Reporting.Column()
        mainColumn4 = New Reporting.Column()
        mainColumn5 = New Reporting.Column()
        mainColumn6 = New Reporting.Column()
        mainColumn7 = New Reporting.Column()
        mainColumn8 = New Reporting.Column()
        mainColumn9 = New Reporting.Column()
        mainDetailRow = New Reporting.Row()
        mainDetailCell1 = New Reporting.Cell()
        mainDetailCell2 = New Reporting.Cell()
        mainDetailCell3 = New Reporting.Cell()
        mainDetailCell4 = New Reporting.Cell()
        mainDetailCell5 = New Reporting.Cell()
        mainDetailCell6 = New Reporting.Cell()
        mainDetailCell7 = New Reporting.Cell()
        mainDetailCell8 = New Reporting.Cell()
        mainDetailCell9 = New Reporting.Cell()
        mainGroupRow = New Reporting.Row()
        mainGroupCell1 = New Reporting.Cell()
        mainGroupCell2 = New Reporting.Cell()
        mainGroupCell3 = New Reporting.Cell()
        mainGroupCell4 = New Reporting.Cell()
        mainGroupCell5 = New Reporting.Cell()
        mainGroupCell6 = New Reporting.Cell()
        mainGroupCell7 = New Reporting.Cell()
        mainGroupCell8 = New Reporting.Cell()
        mainGroupCell9 = New Reporting.Cell()
        mainGroupInfo = New Reporting.GroupInfo()
        mainHeaderRow = New Reporting.Row()
        mainHeaderCell1 = New Reporting.Cell()
        mainHeaderCell2 = New Reporting.Cell()
        mainHeaderCell3 = New Reporting.Cell()
        mainHeaderCell4 = New Reporting.Cell()
        mainHeaderCell5 = New Reporting.Cell()
        mainHeaderCell6 = New Reporting.Cell()
        mainHeaderCell7 = New Reporting.Cell()
        mainHeaderCell8 = New Reporting.Cell()
        mainHeaderCell9 = New Reporting.Cell()
        totalColumn1 = New Reporting.Column()
        totalColumn2 = New Reporting.Column()
        totalDetailRow = New Reporting.Row()
        totalDetailCell1 = New Reporting.Cell()
        totalDetailCell2 = New Reporting.Cell()
        totalHeaderRow = New Reporting.Row()
        totalHeaderCell1 = New Reporting.Cell()
        totalHeaderCell2 = New Reporting.Cell()
        ' This resource manager is used only for three binary resources further down: the two
        ' navigation button images and the pane icon. All names, texts and font names come from
        ' the integer-keyed GetResourceObject overload instead.
        resources = New System.ComponentModel.ComponentResourceManager(ResolveType(ResolveTypeHandle(33554555)))
        secondColumn1 = New Reporting.Column()
        secondColumn2 = New Reporting.Column()
        secondColumn3 = New Reporting.Column()
        secondColumn4 = New Reporting.Column()
        secondColumn5 = New Reporting.Column()
        secondColumn6 = New Reporting.Column()
        secondDetailRow = New Reporting.Row()
        secondDetailCell1 = New Reporting.Cell()
        secondDetailCell2 = New Reporting.Cell()
        secondDetailCell3 = New Reporting.Cell()
        secondDetailCell4 = New Reporting.Cell()
        secondDetailCell5 = New Reporting.Cell()
        secondDetailCell6 = New Reporting.Cell()
        secondHeaderRow = New Reporting.Row()
        secondHeaderCell1 = New Reporting.Cell()
        secondHeaderCell2 = New Reporting.Cell()
        secondHeaderCell3 = New Reporting.Cell()
        secondHeaderCell4 = New Reporting.Cell()
        secondHeaderCell5 = New Reporting.Cell()
        secondHeaderCell6 = New Reporting.Cell()
        ' Every control is created and stored on the pane before any of them is configured. This
        ' is needed because later steps cross-reference them: the toolbar takes its items, the
        ' layouts take their child controls, and each navigation panel names its button.
        SetToolBar(Me, New DevComponents.DotNetBar.Bar())
        SetExportToExcel(Me, New DevComponents.DotNetBar.ButtonItem())
        SetCheckItem(Me, New DevComponents.DotNetBar.ButtonItem())
        SetTitleLabel(Me, New DevComponents.DotNetBar.LabelItem())
        SetImportFormulaItem(Me, New DevComponents.DotNetBar.ButtonItem())
        SetSaveReportItem(Me, New DevComponents.DotNetBar.ButtonItem())
        SetAddRowItem(Me, New DevComponents.DotNetBar.ButtonItem())
        SetDeleteRowItem(Me, New DevComponents.DotNetBar.ButtonItem())
        SetSubtitleLabel(Me, New DevComponents.DotNetBar.LabelItem())
        SetCollapseItem(Me, New DevComponents.DotNetBar.ButtonItem())
        SetExplanationItem(Me, New DevComponents.DotNetBar.ButtonItem())
        SetContextMenu(Me, New System.Windows.Forms.ContextMenuStrip(_components))
        SetCommentMenuItem(Me, New System.Windows.Forms.ToolStripMenuItem())
        SetErrorMenuItem(Me, New System.Windows.Forms.ToolStripMenuItem())
        ApplyStyleManager(Me, New DevComponents.DotNetBar.StyleManager(_components))
        SetMainLayout(Me, New System.Windows.Forms.TableLayoutPanel())
        SetFangAnComboBox(Me, New System.Windows.Forms.ComboBox())
        SetFangAnLabel(Me, New DevComponents.DotNetBar.LabelX())
        SetAddFangAnButton(Me, New DevComponents.DotNetBar.ButtonX())
        SetDeleteFangAnButton(Me, New DevComponents.DotNetBar.ButtonX())
        SetStyleComboBox(Me, New System.Windows.Forms.ComboBox())
        SetStyleLabel(Me, New DevComponents.DotNetBar.LabelX())
        SetNavigationPane(Me, New DevComponents.DotNetBar.NavigationPane())
        SetReportPanel(Me, New DevComponents.DotNetBar.NavigationPanePanel())
        SetTabControl(Me, New DevComponents.DotNetBar.TabControl())
        SetReportTabPanel(Me, New DevComponents.DotNetBar.TabControlPanel())
        SetMainReport(Me, New Reporting.Report())
        SetReportTab(Me, New DevComponents.DotNetBar.TabItem(_components))
        SetDetailTabPanel(Me, New DevComponents.DotNetBar.TabControlPanel())
        SetTotalReport(Me, New Reporting.Report())
        SetDetailTab(Me, New DevComponents.DotNetBar.TabItem(_components))
        SetThirdLayout(Me, New System.Windows.Forms.TableLayoutPanel())
        SetProjectLabel(Me, New DevComponents.DotNetBar.LabelX())
        SetProjectComboBox(Me, New System.Windows.Forms.ComboBox())
        SetDeleteProjectButton(Me, New DevComponents.DotNetBar.ButtonX())
        SetItemButton(Me, New DevComponents.DotNetBar.ButtonItem())
        SetSecondPanel(Me, New DevComponents.DotNetBar.NavigationPanePanel())
        SetSecondReport(Me, New Reporting.Report())
        SetSecondLayout(Me, New System.Windows.Forms.TableLayoutPanel())
        SetSecondItemButton(Me, New DevComponents.DotNetBar.ButtonItem())
        ' Each control configured below is first put into a suspended state. BeginInitialize is
        ' used for the toolbar, the tab control and the three reports, and layout suspension for
        ' the containers. The closing block ends these in the same sequence, and every suspend
        ' here has exactly one matching end or resume there. The tab control gets both kinds, so
        ' it also gets both closing calls.
        BeginInitialize(GetToolBar(Me))
        SuspendControlLayout(GetContextMenu(Me))
        SuspendControlLayout(GetMainLayout(Me))
        SuspendNavigationPaneLayout(GetNavigationPane(Me))
        SuspendControlLayout(GetReportPanel(Me))
        BeginInitialize(GetTabControl(Me))
        SuspendControlLayout(GetTabControl(Me))
        SuspendControlLayout(GetReportTabPanel(Me))
        BeginInitialize(GetMainReport(Me))
        SuspendControlLayout(GetDetailTabPanel(Me))
        BeginInitialize(GetTotalReport(Me))
        SuspendControlLayout(GetThirdLayout(Me))
        SuspendControlLayout(GetSecondPanel(Me))
        BeginInitialize(GetSecondReport(Me))
        SuspendControlLayout(GetSecondLayout(Me))
        ' The pane itself is suspended last, so adding its three top-level children near the end
        ' triggers no layout until the final resume.
        SuspendPaneLayout(Me)
        '
        'tool bar
        '
        SetBarAntiAlias(GetToolBar(Me), True)
        ' The toolbar docks to the top and stretches across the pane. Its 578 by 39 size matches
        ' the pane's 578 client width, and its 39-pixel height is exactly the y position given to
        ' the main layout below it.
        SetBarDock(GetToolBar(Me), System.Windows.Forms.DockStyle.Top)
        SetBarFont(GetToolBar(Me), New System.Drawing.Font(CStr(GetResourceObject(46644)), 9.0!))
        SetBarMaximized(GetToolBar(Me), False)
        ' Item order in this array is the order on the toolbar. Five of the ten items are set
        ' invisible below: the title label, import formula, save report, add row and delete row.
        ' Nothing in this method shows them again, so at start the bar shows only export, check,
        ' subtitle, collapse and explanation.
        AddSubItems(GetBarItems(GetToolBar(Me)), New DevComponents.DotNetBar.BaseItem() {GetExportToExcel(Me), GetCheckItem(Me), GetTitleLabel(Me), GetImportFormulaItem(Me), GetSaveReportItem(Me), GetAddRowItem(Me), GetDeleteRowItem(Me), GetSubtitleLabel(Me), GetCollapseItem(Me), GetExplanationItem(Me)})
        SetBarLocation(GetToolBar(Me), New System.Drawing.Point(0, 0))
        SetBarName(GetToolBar(Me), GetResourceObject(46684))
        SetBarSize(GetToolBar(Me), New System.Drawing.Size(578, 39))
        SetBarStretch(GetToolBar(Me), True)
        ' Style value 9 is also given to the three ButtonX popup styles and to the navigation pane
        ' style. Changing it in one place alone makes those controls differ.
        SetBarStyle(GetToolBar(Me), CType(9, DevComponents.DotNetBar.eDotNetBarStyle))
        SetBarTabIndex(GetToolBar(Me), 0)
        SetBarTabStop(GetToolBar(Me), False)
        SetBarText(GetToolBar(Me), GetResourceObject(46684))
        '
        'export to Excel
        '
        SetItemName(GetExportToExcel(Me), GetResourceObject(58130))
        ' Toolbar buttons draw a symbol named by a resource string, at size 14, rather than a
        ' bitmap. Symbol colors differ: the default color for export and check, teal for import,
        ' save and add row, and red for delete row. Export and check use the same resource for
        ' their text and tooltip.
        SetButtonSymbol(GetExportToExcel(Me), GetResourceObject(54978))
        SetButtonSymbolColor(GetExportToExcel(Me), DefaultSymbolColor())
        SetButtonSymbolSize(GetExportToExcel(Me), 14.0!)
        SetButtonText(GetExportToExcel(Me), GetResourceObject(58160))
        SetItemTooltip(GetExportToExcel(Me), GetResourceObject(58160))
        '
        'check item
        '
        SetItemName(GetCheckItem(Me), GetResourceObject(58188))
        SetButtonSymbol(GetCheckItem(Me), GetResourceObject(54338))
        SetButtonSymbolColor(GetCheckItem(Me), DefaultSymbolColor())
        SetButtonSymbolSize(GetCheckItem(Me), 14.0!)
        SetButtonText(GetCheckItem(Me), GetResourceObject(35170))
        SetItemTooltip(GetCheckItem(Me), GetResourceObject(35170))
        '
        'title label
        '
        SetItemName(GetTitleLabel(Me), GetResourceObject(58206))
        ' The title label starts hidden, while the subtitle label gets the same text resource and
        ' stays visible. At start, only the subtitle's copy of that text shows on the bar.
        SetLabelItemText(GetTitleLabel(Me), GetResourceObject(13740))
        SetItemVisible(GetTitleLabel(Me), False)
        '
        'import formula
        '
        SetButtonItemImage(GetImportFormulaItem(Me), GetImageResource())
        ' The import item gets both an image and a symbol but no button text, so only its tooltip
        ' describes it. Like the next three items, it starts hidden.
        SetItemName(GetImportFormulaItem(Me), GetResourceObject(58230))
        SetButtonSymbol(GetImportFormulaItem(Me), GetResourceObject(58274))
        SetButtonSymbolColor(GetImportFormulaItem(Me), GetTealColor())
        SetButtonSymbolSize(GetImportFormulaItem(Me), 14.0!)
        SetItemTooltip(GetImportFormulaItem(Me), GetResourceObject(58280))
        SetItemVisible(GetImportFormulaItem(Me), False)
        '
        'save report
        '
        SetItemName(GetSaveReportItem(Me), GetResourceObject(58298))
        ' Save, add row and delete row use separate resources for text and tooltip, unlike export
        ' and check, which reuse one resource for both.
        SetButtonSymbol(GetSaveReportItem(Me), GetResourceObject(46714))
        SetButtonSymbolColor(GetSaveReportItem(Me), GetTealColor())
        SetButtonSymbolSize(GetSaveReportItem(Me), 14.0!)
        SetButtonText(GetSaveReportItem(Me), GetResourceObject(58322))
        SetItemTooltip(GetSaveReportItem(Me), GetResourceObject(58330))
        SetItemVisible(GetSaveReportItem(Me), False)
        '
        'add row
        '
        SetItemName(GetAddRowItem(Me), GetResourceObject(46834))
        SetButtonSymbol(GetAddRowItem(Me), GetResourceObject(46850))
        SetButtonSymbolColor(GetAddRowItem(Me), GetTealColor())
        SetButtonSymbolSize(GetAddRowItem(Me), 14.0!)
        SetButtonText(GetAddRowItem(Me), GetResourceObject(58346))
        SetItemTooltip(GetAddRowItem(Me), GetResourceObject(58354))
        SetItemVisible(GetAddRowItem(Me), False)
        '
        'delete row
        '
        SetItemName(GetDeleteRowItem(Me), GetResourceObject(46892))
        SetButtonSymbol(GetDeleteRowItem(Me), GetResourceObject(52006))
        SetButtonSymbolColor(GetDeleteRowItem(Me), GetRedColor())
        SetButtonSymbolSize(GetDeleteRowItem(Me), 14.0!)
        SetButtonText(GetDeleteRowItem(Me), GetResourceObject(58382))
        SetItemTooltip(GetDeleteRowItem(Me), GetResourceObject(58390))
        SetItemVisible(GetDeleteRowItem(Me), False)
        '
        'subtitle label
        '
        SetItemName(GetSubtitleLabel(Me), GetResourceObject(58424))
        SetLabelItemText(GetSubtitleLabel(Me), GetResourceObject(13740))
        '
        'collapse
        '
        SetButtonItemImage(GetCollapseItem(Me), GetAltImageResource())
        ' Collapse and explanation use fixed 28 by 28 images and no symbol, unlike the other
        ' buttons. 28 leaves room inside the 39-pixel bar height.
        SetButtonItemImageFixedSize(GetCollapseItem(Me), New System.Drawing.Size(28, 28))
        SetItemName(GetCollapseItem(Me), GetResourceObject(58448))
        SetButtonText(GetCollapseItem(Me), GetResourceObject(58468))
        SetItemTooltip(GetCollapseItem(Me), GetResourceObject(58476))
        '
        'explanation
        '
        SetButtonItemImage(GetExplanationItem(Me), GetIconResource())
        SetButtonItemImageFixedSize(GetExplanationItem(Me), New System.Drawing.Size(28, 28))
        SetItemName(GetExplanationItem(Me), GetResourceObject(58492))
        SetButtonText(GetExplanationItem(Me), GetResourceObject(58508))
        SetItemTooltip(GetExplanationItem(Me), GetResourceObject(58516))
        '
        'context menu
        '
        SetToolStripDropDownFont(GetContextMenu(Me), New System.Drawing.Font(CStr(GetResourceObject(46974)), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte)))
        ' Both the main report and the second report get this context menu later, so its two items
        ' appear on both grids. Its 113 by 56 size holds two 26-pixel-high items, which take 52 of
        ' the 56 pixels.
        SetToolStripImageScalingSize(GetContextMenu(Me), New System.Drawing.Size(20, 20))
        AddToolStripItems(GetToolStripItems(GetContextMenu(Me)), New System.Windows.Forms.ToolStripItem() {GetCommentMenuItem(Me), GetErrorMenuItem(Me)})
        SetControlName2(GetContextMenu(Me), GetResourceObject(47158))
        SetControlSize(GetContextMenu(Me), New System.Drawing.Size(113, 56))
        '
        'comment menu item
        '
        SetToolStripItemImage(GetCommentMenuItem(Me), GetMenuIconResource())
        ' The comment item is a plain command item with an image. Only the error item below keeps
        ' a checked state.
        SetToolStripItemName(GetCommentMenuItem(Me), GetResourceObject(58532))
        SetToolStripItemSize(GetCommentMenuItem(Me), New System.Drawing.Size(112, 26))
        SetToolStripItemText(GetCommentMenuItem(Me), GetResourceObject(58574))
        '
        'error menu item
        '
        SetMenuItemCheckOnClick(GetErrorMenuItem(Me), True)
        ' CheckOnClick makes the error item flip its own Checked state on every click, so its
        ' state can be read back as an on/off switch rather than as a one-shot command.
        SetToolStripItemImage(GetErrorMenuItem(Me), GetCheckedIconResource())
        SetToolStripItemName(GetErrorMenuItem(Me), GetResourceObject(58582))
        SetToolStripItemSize(GetErrorMenuItem(Me), New System.Drawing.Size(112, 26))
        SetToolStripItemText(GetErrorMenuItem(Me), GetResourceObject(13264))
        '
        'style manager
        '
        SetManagerStyle(GetStyleSourceObject(Me), CType(13, DevComponents.DotNetBar.eStyle))
        ' The style manager applies one global style value (13) and a metro color pair. The color
        ' pair passes GetWhiteColor as the canvas color and GetSteelBlueColor as the base color.
        SetMetroColorParameters(GetStyleSourceObject(Me), New DevComponents.DotNetBar.Metro.ColorTables.MetroColorGeneratorParameters(GetWhiteColor(), GetSteelBlueColor()))
        '
        'main layout
        '
        SetColumnCount(GetMainLayout(Me), 5)
        ' The main layout is one row of five columns: 72, 223, 40 and 40 pixels fixed, plus a
        ' fifth that takes whatever is left. At the 578 width, the fifth column gets 578 − 375 =
        ' 203 empty pixels. Each child fills its cell inside the default 3-pixel margin, which is
        ' why the controls sit at x = 3, 75 (72+3), 298 (72+223+3) and 338 (72+223+40+3).
        AddColumnStyle(GetColumnStyles(GetMainLayout(Me)), New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 72.0!))
        AddColumnStyle(GetColumnStyles(GetMainLayout(Me)), New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 223.0!))
        AddColumnStyle(GetColumnStyles(GetMainLayout(Me)), New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        AddColumnStyle(GetColumnStyles(GetMainLayout(Me)), New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        AddColumnStyle(GetColumnStyles(GetMainLayout(Me)), New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        ' The table Add call takes the column before the row, so the grid position comes from
        ' those arguments, not from call order. The scheme combo lands in column 1 even though it
        ' is added before the label in column 0.
        AddControlToTable(GetTableLayoutControls(GetMainLayout(Me)), GetFangAnNameControl(Me), 1, 0)
        AddControlToTable(GetTableLayoutControls(GetMainLayout(Me)), GetLabelX1Control(Me), 0, 0)
        AddControlToTable(GetTableLayoutControls(GetMainLayout(Me)), GetAddFangAnControl(Me), 2, 0)
        AddControlToTable(GetTableLayoutControls(GetMainLayout(Me)), GetDelFangAnControl(Me), 3, 0)
        SetControlDock(GetMainLayout(Me), System.Windows.Forms.DockStyle.Top)
        SetControlFont(GetMainLayout(Me), New System.Drawing.Font(CStr(GetResourceObject(46974)), 9.0!))
        SetControlLocation(GetMainLayout(Me), New System.Drawing.Point(0, 39))
        SetControlName2(GetMainLayout(Me), GetResourceObject(48898))
        SetRowCount(GetMainLayout(Me), 1)
        ' A single percent-sized row takes the whole height whatever its percentage, because
        ' percent rows share the leftover space among themselves. Here 50 behaves like 100.
        AddRowStyle(GetRowStyles(GetMainLayout(Me)), New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        ' Height 34 decides where the navigation pane starts: 39 for the toolbar plus 34 gives the
        ' pane's y position of 73.
        SetControlSize(GetMainLayout(Me), New System.Drawing.Size(578, 34))
        SetControlTabIndex(GetMainLayout(Me), 8)
        '
        'scheme name
        '
        SetControlDock(GetFangAnNameControl(Me), System.Windows.Forms.DockStyle.Fill)
        ' The scheme combo keeps the default editable drop-down style, unlike the style and
        ' project combos, which are DropDownList, so text can be typed here. Its 217 width is the
        ' 223 column minus a 3-pixel margin on each side.
        SetListFormattingEnabled(GetFangAnNameControl(Me), True)
        SetControlLocation(GetFangAnNameControl(Me), New System.Drawing.Point(75, 3))
        SetControlName2(GetFangAnNameControl(Me), GetResourceObject(58624))
        SetControlSize(GetFangAnNameControl(Me), New System.Drawing.Size(217, 27))
        SetControlTabIndex(GetFangAnNameControl(Me), 0)
        '
        'scheme label
        '
        SetElementCornerType(GetBackgroundStyle(GetLabelX1Control(Me)), CType(1, DevComponents.DotNetBar.eCornerType))
        ' The label's 66 width is the 72-pixel column minus 6 pixels of margin. The other two
        ' labels in 72-pixel columns get the same width.
        SetControlDock(GetLabelX1Control(Me), System.Windows.Forms.DockStyle.Fill)
        SetControlLocation(GetLabelX1Control(Me), New System.Drawing.Point(3, 3))
        SetControlName2(GetLabelX1Control(Me), GetResourceObject(48366))
        SetControlSize(GetLabelX1Control(Me), New System.Drawing.Size(66, 28))
        SetControlTabIndex(GetLabelX1Control(Me), 6)
        SetLabelXText(GetLabelX1Control(Me), GetResourceObject(58648))
        '
        'add scheme
        '
        SetControlAccessibleRole(GetAddFangAnControl(Me), System.Windows.Forms.AccessibleRole.PushButton)
        ' The add and delete scheme buttons are 34 wide (the 40-pixel columns minus margins) and
        ' draw a 12-point symbol. Add uses the default symbol color; delete uses the same red as
        ' the toolbar's delete row item.
        SetButtonXColorTable(GetAddFangAnControl(Me), CType(8, DevComponents.DotNetBar.eButtonColor))
        SetControlDock(GetAddFangAnControl(Me), System.Windows.Forms.DockStyle.Fill)
        SetControlLocation(GetAddFangAnControl(Me), New System.Drawing.Point(298, 3))
        SetControlName2(GetAddFangAnControl(Me), GetResourceObject(58658))
        SetControlSize(GetAddFangAnControl(Me), New System.Drawing.Size(34, 28))
        SetPopupItemStyle(GetAddFangAnControl(Me), CType(9, DevComponents.DotNetBar.eDotNetBarStyle))
        SetButtonXSymbol(GetAddFangAnControl(Me), GetResourceObject(57342))
        SetButtonXSymbolColor(GetAddFangAnControl(Me), DefaultSymbolColor())
        SetButtonXSymbolSize(GetAddFangAnControl(Me), 12.0!)
        SetControlTabIndex(GetAddFangAnControl(Me), 8)
        '
        'delete scheme
        '
        SetControlAccessibleRole(GetDelFangAnControl(Me), System.Windows.Forms.AccessibleRole.PushButton)
        SetButtonXColorTable(GetDelFangAnControl(Me), CType(8, DevComponents.DotNetBar.eButtonColor))
        SetControlDock(GetDelFangAnControl(Me), System.Windows.Forms.DockStyle.Fill)
        SetControlLocation(GetDelFangAnControl(Me), New System.Drawing.Point(338, 3))
        SetControlName2(GetDelFangAnControl(Me), GetResourceObject(48936))
        SetControlSize(GetDelFangAnControl(Me), New System.Drawing.Size(34, 28))
        SetPopupItemStyle(GetDelFangAnControl(Me), CType(9, DevComponents.DotNetBar.eDotNetBarStyle))
        SetButtonXSymbol(GetDelFangAnControl(Me), GetResourceObject(48958))
        SetButtonXSymbolColor(GetDelFangAnControl(Me), GetRedColor())
        SetButtonXSymbolSize(GetDelFangAnControl(Me), 12.0!)
        SetControlTabIndex(GetDelFangAnControl(Me), 9)
        '
        'style select
        '
        SetControlDock(GetStyleSelectControl(Me), System.Windows.Forms.DockStyle.Left)
        ' The style combo is a DropDownList with exactly two fixed items, so its selection can
        ' only be one of those two resource strings, or nothing before a choice is made. It docks
        ' Left instead of Fill, so it keeps its 217 width inside a column that stretches to 576 −
        ' 72 = 504.
        SetComboBoxDropDownStyle(GetStyleSelectControl(Me), System.Windows.Forms.ComboBoxStyle.DropDownList)
        SetListFormattingEnabled(GetStyleSelectControl(Me), True)
        AddComboBoxItems(GetComboBoxItems(GetStyleSelectControl(Me)), New Object() {GetResourceObject(58680), GetResourceObject(58692)})
        SetControlLocation(GetStyleSelectControl(Me), New System.Drawing.Point(75, 3))
        SetControlName2(GetStyleSelectControl(Me), GetResourceObject(58704))
        SetControlSize(GetStyleSelectControl(Me), New System.Drawing.Size(217, 27))
        SetControlTabIndex(GetStyleSelectControl(Me), 5)
        '
        'style label
        '
        SetElementCornerType(GetBackgroundStyle(GetLabelX2Control(Me)), CType(1, DevComponents.DotNetBar.eCornerType))
        ' This label and the style combo above are configured here but only placed later, into the
        ' second page's style layout.
        SetControlDock(GetLabelX2Control(Me), System.Windows.Forms.DockStyle.Fill)
        SetControlLocation(GetLabelX2Control(Me), New System.Drawing.Point(3, 3))
        SetControlName2(GetLabelX2Control(Me), GetResourceObject(48522))
        SetControlSize(GetLabelX2Control(Me), New System.Drawing.Size(66, 26))
        SetControlTabIndex(GetLabelX2Control(Me), 7)
        SetLabelXText(GetLabelX2Control(Me), GetResourceObject(58730))
        '
        'navigation pane
        '
        SetControlBackColor(GetNavigationPane(Me), GetWhiteColor())
        ' The pane's four configure options are all hidden. It holds exactly two pages, the report
        ' panel and the second panel, each tied to one of the two navigation buttons added below.
        SetConfigureAddRemoveVisible(GetNavigationPane(Me), False)
        SetConfigureItemVisible(GetNavigationPane(Me), False)
        SetConfigureNavOptionsVisible(GetNavigationPane(Me), False)
        SetConfigureShowHideVisible(GetNavigationPane(Me), False)
        AddControlToCollection(GetControlControls(GetNavigationPane(Me)), GetReportPanel(Me))
        AddControlToCollection(GetControlControls(GetNavigationPane(Me)), GetSecondPanel(Me))
        SetControlDock(GetNavigationPane(Me), System.Windows.Forms.DockStyle.Fill)
        SetControlFont(GetNavigationPane(Me), New System.Drawing.Font(CStr(GetResourceObject(46974)), 9.0!))
        SetControlForeColor(GetNavigationPane(Me), GetBlackColor())
        SetItemPaddingBottom(GetNavigationPane(Me), 2)
        SetItemPaddingTop(GetNavigationPane(Me), 2)
        AddSubItems(GetNavigationPaneItems(GetNavigationPane(Me)), New DevComponents.DotNetBar.BaseItem() {GetButtonItem1Control(Me), GetButtonItem2Control(Me)})
        SetControlLocation(GetNavigationPane(Me), New System.Drawing.Point(0, 73))
        SetControlName2(GetNavigationPane(Me), GetResourceObject(47254))
        ' 116 is reserved for the navigation button area. The pane's 766 height is 839 − 73, the
        ' client height left under the toolbar (39) and the main layout (34).
        SetNavigationBarHeight(GetNavigationPane(Me), 116)
        SetControlPadding(GetNavigationPane(Me), New System.Windows.Forms.Padding(1))
        SetControlSize(GetNavigationPane(Me), New System.Drawing.Size(578, 766))
        SetNavigationPaneStyle(GetNavigationPane(Me), CType(9, DevComponents.DotNetBar.eDotNetBarStyle))
        SetControlTabIndex(GetNavigationPane(Me), 12)
        '
        'navigation pane title panel
        '
        SetPanelColorSchemeStyle(GetTitlePanel(GetNavigationPane(Me)), CType(7, DevComponents.DotNetBar.eDotNetBarStyle))
        ' The title panel is fully styled but set invisible at the end of this block. Its text
        ' reuses the resource used by the check item and the first navigation button.
        SetPanelDisabledBackColor(GetTitlePanel(GetNavigationPane(Me)), System.Drawing.Color.Empty)
        SetControlDock(GetTitlePanel(GetNavigationPane(Me)), System.Windows.Forms.DockStyle.Top)
        SetControlFont(GetTitlePanel(GetNavigationPane(Me)), New System.Drawing.Font(CStr(GetResourceObject(47288)), 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte)))
        SetControlLocation(GetTitlePanel(GetNavigationPane(Me)), New System.Drawing.Point(1, 1))
        SetControlName2(GetTitlePanel(GetNavigationPane(Me)), GetResourceObject(47304))
        SetControlSize(GetTitlePanel(GetNavigationPane(Me)), New System.Drawing.Size(389, 24))
        SetColorExSchemePart(GetItemStyleBackColor1(GetPanelStyle(GetTitlePanel(GetNavigationPane(Me)))), CType(51, DevComponents.DotNetBar.eColorSchemePart))
        SetColorExColor(GetItemStyleBackColor2(GetPanelStyle(GetTitlePanel(GetNavigationPane(Me)))), GetColorFromArgb(3, 56, 148))
        SetItemStyleBorder(GetPanelStyle(GetTitlePanel(GetNavigationPane(Me))), CType(7, DevComponents.DotNetBar.eBorderType))
        SetColorExSchemePart(GetItemStyleBorderColor(GetPanelStyle(GetTitlePanel(GetNavigationPane(Me)))), CType(53, DevComponents.DotNetBar.eColorSchemePart))
        SetItemStyleBorderSide(GetPanelStyle(GetTitlePanel(GetNavigationPane(Me))), CType(8, DevComponents.DotNetBar.eBorderSide))
        SetColorExSchemePart(GetItemStyleForeColor(GetPanelStyle(GetTitlePanel(GetNavigationPane(Me)))), CType(54, DevComponents.DotNetBar.eColorSchemePart))
        SetItemStyleGradientAngle(GetPanelStyle(GetTitlePanel(GetNavigationPane(Me))), 90)
        SetItemStyleMarginLeft(GetPanelStyle(GetTitlePanel(GetNavigationPane(Me))), 4)
        SetControlTabIndex(GetTitlePanel(GetNavigationPane(Me)), 0)
        SetPanelText(GetTitlePanel(GetNavigationPane(Me)), GetResourceObject(35170))
        SetControlVisible(GetTitlePanel(GetNavigationPane(Me)), False)
        '
        'report panel
        '
        SetPanelColorSchemeStyle(GetReportPanel(Me), CType(7, DevComponents.DotNetBar.eDotNetBarStyle))
        ' The report page holds the tab control (Fill), added first, and the project layout (Top),
        ' added second. The 648 page height splits into 32 for the project row and 616 for the
        ' tabs, matching the tab control's y = 32 and height 616.
        AddControlToCollection(GetControlControls(GetReportPanel(Me)), GetTabControl(Me))
        AddControlToCollection(GetControlControls(GetReportPanel(Me)), GetThirdLayout(Me))
        SetPanelDisabledBackColor(GetReportPanel(Me), System.Drawing.Color.Empty)
        SetControlDock(GetReportPanel(Me), System.Windows.Forms.DockStyle.Fill)
        SetControlLocation(GetReportPanel(Me), New System.Drawing.Point(1, 1))
        SetControlName2(GetReportPanel(Me), GetResourceObject(47340))
        ' This ties the report page to the first navigation button, which is the button set
        ' Checked further down, so this page is the one shown at start.
        SetNavigationPanePanelParentItem(GetReportPanel(Me), GetButtonItem1Control(Me))
        SetControlSize(GetReportPanel(Me), New System.Drawing.Size(576, 648))
        SetItemStyleAlignment(GetPanelStyle(GetReportPanel(Me)), System.Drawing.StringAlignment.Center)
        SetColorExSchemePart(GetItemStyleBackColor1(GetPanelStyle(GetReportPanel(Me))), CType(51, DevComponents.DotNetBar.eColorSchemePart))
        SetColorExSchemePart(GetItemStyleBorderColor(GetPanelStyle(GetReportPanel(Me))), CType(53, DevComponents.DotNetBar.eColorSchemePart))
        SetColorExSchemePart(GetItemStyleForeColor(GetPanelStyle(GetReportPanel(Me))), CType(54, DevComponents.DotNetBar.eColorSchemePart))
        SetItemStyleGradientAngle(GetPanelStyle(GetReportPanel(Me)), 90)
        SetControlTabIndex(GetReportPanel(Me), 5)
        '
        'tab control
        '
        SetTabControlBackColor(GetTabControl(Me), GetWhiteColor())
        ' CanReorderTabs lets the tabs be dragged into a new order, so a tab's position can change
        ' at run time.
        SetTabControlCanReorderTabs(GetTabControl(Me), True)
        AddControlToCollection(GetControlControls(GetTabControl(Me)), GetReportTabPanel(Me))
        AddControlToCollection(GetControlControls(GetTabControl(Me)), GetDetailTabPanel(Me))
        SetControlDock(GetTabControl(Me), System.Windows.Forms.DockStyle.Fill)
        SetControlForeColor(GetTabControl(Me), GetBlackColor())
        SetControlLocation(GetTabControl(Me), New System.Drawing.Point(0, 32))
        SetControlName2(GetTabControl(Me), GetResourceObject(51334))
        SetTabControlSelectedTabFont(GetTabControl(Me), New System.Drawing.Font(CStr(GetResourceObject(57408)), 8.25!, System.Drawing.FontStyle.Bold))
        ' Index 0 selects the report tab at start, because that tab is added to the tab collection
        ' first below.
        SetTabControlSelectedTabIndex(GetTabControl(Me), 0)
        SetControlSize(GetTabControl(Me), New System.Drawing.Size(576, 616))
        SetTabControlStyle(GetTabControl(Me), CType(11, DevComponents.DotNetBar.eTabStripStyle))
        SetTabControlAlignment(GetTabControl(Me), CType(0, DevComponents.DotNetBar.eTabStripAlignment))
        SetControlTabIndex(GetTabControl(Me), 13)
        SetTabControlLayoutType(GetTabControl(Me), CType(1, DevComponents.DotNetBar.eTabLayoutType))
        AddTabItem(GetTabControlTabs(GetTabControl(Me)), GetTabItem1Control(Me))
        AddTabItem(GetTabControlTabs(GetTabControl(Me)), GetTabItem2Control(Me))
        SetControlText(GetTabControl(Me), GetResourceObject(51334))
        '
        'report tab panel
        '
        AddControlToCollection(GetControlControls(GetReportTabPanel(Me)), GetMainReport(Me))
        ' Both tab panels sit at x = 31 with width 545, which leaves 31 of the tab control's 576
        ' pixels beside them for the tab strip. The 1-pixel padding is why the report inside sits
        ' at (1, 1) at 543 by 614, two pixels smaller each way than the 545 by 616 panel.
        SetPanelDisabledBackColor(GetReportTabPanel(Me), System.Drawing.Color.Empty)
        SetTabPanelDock(GetReportTabPanel(Me), System.Windows.Forms.DockStyle.Fill)
        SetControlLocation(GetReportTabPanel(Me), New System.Drawing.Point(31, 0))
        SetControlName2(GetReportTabPanel(Me), GetResourceObject(51360))
        SetControlPadding(GetReportTabPanel(Me), New System.Windows.Forms.Padding(1))
        SetControlSize(GetReportTabPanel(Me), New System.Drawing.Size(545, 616))
        SetColorExColor(GetItemStyleBackColor1(GetPanelStyle(GetReportTabPanel(Me))), GetWhiteColor())
        SetItemStyleBorder(GetPanelStyle(GetReportTabPanel(Me)), CType(1, DevComponents.DotNetBar.eBorderType))
        SetColorExColor(GetItemStyleBorderColor(GetPanelStyle(GetReportTabPanel(Me))), GetColorFromArgb(204, 204, 204))
        SetItemStyleBorderSide(GetPanelStyle(GetReportTabPanel(Me)), CType(14, DevComponents.DotNetBar.eBorderSide))
        SetControlTabIndex(GetReportTabPanel(Me), 1)
        ' Panel and tab are linked both ways: here the panel names its tab item, and further down
        ' the tab item names this panel as its attached control. Both links name the same pair.
        SetTabPanelTabItem(GetReportTabPanel(Me), GetTabItem1Control(Me))
        '
        'main report
        '
        SetReportBackColor(GetMainReport(Me), GetWhiteColor())
        ' The first three columns are hidden at width 0, yet their detail cells are still bound to
        ' data fields, so each row carries those values without showing them. The visible widths
        ' add up to 34 + 26 + 53 + 132 + 136 + 133 = 514 pixels, which fits inside the 543-pixel
        ' report.
        SetColumnName(mainColumn1, GetResourceObject(47420))
        SetColumnVisible(mainColumn1, False)
        SetColumnWidth(mainColumn1, 0)
        SetColumnName(mainColumn2, GetResourceObject(47456))
        SetColumnVisible(mainColumn2, False)
        SetColumnWidth(mainColumn2, 0)
        SetColumnName(mainColumn3, GetResourceObject(47474))
        SetColumnVisible(mainColumn3, False)
        SetColumnWidth(mainColumn3, 0)
        SetColumnName(mainColumn4, GetResourceObject(53702))
        SetColumnWidth(mainColumn4, 34)
        SetColumnName(mainColumn5, GetResourceObject(47384))
        SetColumnWidth(mainColumn5, 26)
        SetColumnName(mainColumn6, GetResourceObject(53666))
        SetColumnWidth(mainColumn6, 53)
        ' Only columns seven and nine get a value type, value 2. Column nine's detail cell also
        ' gets a format string.
        SetColumnCellValueType(mainColumn7, CType(2, Reporting.ColumnValueType))
        SetColumnName(mainColumn7, GetResourceObject(47402))
        SetColumnWidth(mainColumn7, 132)
        SetColumnName(mainColumn8, GetResourceObject(47438))
        SetColumnWidth(mainColumn8, 136)
        SetColumnCellValueType(mainColumn9, CType(2, Reporting.ColumnValueType))
        SetColumnName(mainColumn9, GetResourceObject(53684))
        SetColumnWidth(mainColumn9, 133)
        ' This array fixes the column positions. Each cell array below lists one cell per column
        ' in the same order, so inserting a column means inserting a cell at the same index in the
        ' detail, group and header rows.
        AddColumnsToCollection(GetReportColumns(GetMainReport(Me)), New Reporting.Column() {mainColumn1, mainColumn2, mainColumn3, mainColumn4, mainColumn5, mainColumn6, mainColumn7, mainColumn8, mainColumn9})
        ' The same context menu goes on the second report later, so both grids share the comment
        ' and error items.
        SetControlContextMenu(GetMainReport(Me), GetContextMenu(Me))
        ' Detail cell one is centered, 8-point and uses a format string. The total report's first
        ' detail cell uses the same data field and the same format string.
        SetCellAlignment(mainDetailCell1, System.Drawing.StringAlignment.Center)
        SetCellDataField(mainDetailCell1, GetResourceObject(54370))
        SetCellFont(mainDetailCell1, New System.Drawing.Font(CStr(GetResourceObject(46974)), 8.0!))
        SetCellFormatString(mainDetailCell1, GetResourceObject(58740))
        SetCellDataField(mainDetailCell2, GetResourceObject(58750))
        SetCellDataField(mainDetailCell3, GetResourceObject(58778))
        ' Cell four is the only detail cell with a background color, the same azure as the
        ' headers. Its text format value 3 is also given to the total report's first detail cell.
        SetCellBackColor(mainDetailCell4, GetAzureColor())
        SetCellDataField(mainDetailCell4, GetResourceObject(58798))
        SetCellFont(mainDetailCell4, New System.Drawing.Font(CStr(GetResourceObject(46974)), 8.0!))
        SetCellTextFormat(mainDetailCell4, CType(3, Reporting.TextFormat))
        ' Cell five has an empty data field and a formula expression, with draw mode 1, so its
        ' content comes from that formula rather than from a bound field.
        SetCellAlignment(mainDetailCell5, System.Drawing.StringAlignment.Center)
        SetCellDrawMode(mainDetailCell5, CType(1, Reporting.CellDrawMode))
        SetCellDataField(mainDetailCell5, "")
        SetCellFont(mainDetailCell5, New System.Drawing.Font(CStr(GetResourceObject(46974)), 8.0!))
        SetCellFormulaExpression(mainDetailCell5, GetResourceObject(58812))
        SetCellAlignment(mainDetailCell6, System.Drawing.StringAlignment.Center)
        SetCellDataField(mainDetailCell6, GetResourceObject(58866))
        ' Cells six to nine use a different font resource at 9 points. The cells before them use
        ' the 8-point font from the resource shared with the pane's other controls.
        SetCellFont(mainDetailCell6, New System.Drawing.Font(CStr(GetResourceObject(58886)), 9.0!))
        SetCellDataField(mainDetailCell7, GetResourceObject(2244))
        SetCellFont(mainDetailCell7, New System.Drawing.Font(CStr(GetResourceObject(58886)), 9.0!))
        SetCellDataField(mainDetailCell8, GetResourceObject(58914))
        SetCellFont(mainDetailCell8, New System.Drawing.Font(CStr(GetResourceObject(58886)), 9.0!))
        SetCellDataField(mainDetailCell9, GetResourceObject(58936))
        SetCellFont(mainDetailCell9, New System.Drawing.Font(CStr(GetResourceObject(58886)), 9.0!))
        SetCellFormatString(mainDetailCell9, GetResourceObject(58946))
        AddCellsToCollection(GetRowCells(mainDetailRow), New Reporting.Cell() {mainDetailCell1, mainDetailCell2, mainDetailCell3, mainDetailCell4, mainDetailCell5, mainDetailCell6, mainDetailCell7, mainDetailCell8, mainDetailCell9})
        ' Detail, group and header rows of this report are all 28 pixels high.
        SetRowHeight(mainDetailRow, 28)
        AddRowsToCollection(GetReportDetailRows(GetMainReport(Me)), New Reporting.Row() {mainDetailRow})
        SetControlDock(GetMainReport(Me), System.Windows.Forms.DockStyle.Fill)
        ' Five fixed columns means the three hidden ones plus the visible 34- and 26-pixel
        ' columns, so 60 visible pixels stay fixed at the left edge.
        SetReportFixedColumnCount(GetMainReport(Me), 5)
        SetReportFont(GetMainReport(Me), New System.Drawing.Font(CStr(GetResourceObject(46974)), 9.0!))
        ' In the group header row, cells one, four and five only get the azure background and no
        ' content. Cells two and three are left as created; they sit under the hidden columns.
        SetCellBackColor(mainGroupCell1, GetAzureColor())
        SetCellBackColor(mainGroupCell4, GetAzureColor())
        SetCellBackColor(mainGroupCell5, GetAzureColor())
        SetCellBackColor(mainGroupCell6, GetAzureColor())
        SetCellFont(mainGroupCell6, New System.Drawing.Font(CStr(GetResourceObject(46974)), 8.0!))
        SetCellFormulaExpression(mainGroupCell6, GetResourceObject(53968))
        ' Cells six to nine share one formula, and each declares a merge whose offsets are
        ' relative to its own position. Cell six spans from itself (+0) to three to the right,
        ' which is cells six to nine. Cell eight starts two to the left (8 − 2 = 6) and ends one
        ' to the right (9). Cell nine starts three to the left (6) and ends on itself. Changing
        ' the merged block therefore means editing the offsets on every one of these cells. Row
        ' offsets are 0, so the merge stays within one row.
        SetCellIsMerge(mainGroupCell6, True)
        SetCellMergeEndColumnIndexDiffer(mainGroupCell6, 3)
        SetCellMergeEndRowIndexDiffer(mainGroupCell6, 0)
        SetCellMergeStartColumnIndexDiffer(mainGroupCell6, 0)
        SetCellMergeStartRowIndexDiffer(mainGroupCell6, 0)
        SetCellBackColor(mainGroupCell7, GetAzureColor())
        SetCellFont(mainGroupCell7, New System.Drawing.Font(CStr(GetResourceObject(46974)), 8.0!))
        SetCellFormulaExpression(mainGroupCell7, GetResourceObject(53968))
        SetCellIsMerge(mainGroupCell7, True)
        ' Cell seven's end offset of 2 also lands on cell nine (7 + 2).
        SetCellMergeEndColumnIndexDiffer(mainGroupCell7, 2)
        SetCellMergeEndRowIndexDiffer(mainGroupCell7, 0)
        SetCellMergeStartRowIndexDiffer(mainGroupCell7, 0)
        SetCellBackColor(mainGroupCell8, GetAzureColor())
        SetCellFormulaExpression(mainGroupCell8, GetResourceObject(53968))
        SetCellIsMerge(mainGroupCell8, True)
        SetCellMergeEndColumnIndexDiffer(mainGroupCell8, 1)
        SetCellMergeEndRowIndexDiffer(mainGroupCell8, 0)
        SetCellMergeStartColumnIndexDiffer(mainGroupCell8, -2)
        SetCellMergeStartRowIndexDiffer(mainGroupCell8, 0)
        SetCellBackColor(mainGroupCell9, GetAzureColor())
        SetCellFormulaExpression(mainGroupCell9, GetResourceObject(53968))
        SetCellIsMerge(mainGroupCell9, True)
        SetCellMergeEndColumnIndexDiffer(mainGroupCell9, 0)
        SetCellMergeEndRowIndexDiffer(mainGroupCell9, 0)
        SetCellMergeStartColumnIndexDiffer(mainGroupCell9, -3)
        SetCellMergeStartRowIndexDiffer(mainGroupCell9, 0)
        AddCellsToCollection(GetRowCells(mainGroupRow), New Reporting.Cell() {mainGroupCell1, mainGroupCell2, mainGroupCell3, mainGroupCell4, mainGroupCell5, mainGroupCell6, mainGroupCell7, mainGroupCell8, mainGroupCell9})
        ' The group row's name and the GroupInfo's name come from the same resource. That shared
        ' name is what pairs this header row with the grouping set up below, so both must change
        ' together.
        SetRowGroupName(mainGroupRow, GetResourceObject(54024))
        SetRowHeight(mainGroupRow, 28)
        AddRowsToCollection(GetReportGroupHeaderRows(GetMainReport(Me)), New Reporting.Row() {mainGroupRow})
        ' The GroupInfo holds the grouping expression, with IncludeHeader set, under the name
        ' shared with the group header row above.
        SetGroupInfoExpression(mainGroupInfo, GetResourceObject(58992))
        SetGroupInfoIncludeHeader(mainGroupInfo, True)
        SetGroupInfoName(mainGroupInfo, GetResourceObject(54024))
        ' GroupInfos is reached through a cast to Reporting.ReportBase.
        CType(GetMainReport(Me), Reporting.ReportBase).GroupInfos.Add(mainGroupInfo)
        ' Tree-style grouping is given column index 5 here and in the total report. The second
        ' report uses 3.
        SetReportGroupTreeStyleColumnIndex(GetMainReport(Me), 5)
        ' Every header cell here is centered on the azure background, and the first three head the
        ' hidden columns. Header one shares its text with the total report's first header, and
        ' header four shares its text with the second report's second header.
        SetCellAlignment(mainHeaderCell1, System.Drawing.StringAlignment.Center)
        SetCellBackColor(mainHeaderCell1, GetAzureColor())
        SetCellValue(mainHeaderCell1, GetResourceObject(59020))
        SetCellAlignment(mainHeaderCell2, System.Drawing.StringAlignment.Center)
        SetCellBackColor(mainHeaderCell2, GetAzureColor())
        SetCellValue(mainHeaderCell2, GetResourceObject(59030))
        SetCellAlignment(mainHeaderCell3, System.Drawing.StringAlignment.Center)
        SetCellBackColor(mainHeaderCell3, GetAzureColor())
        SetCellValue(mainHeaderCell3, GetResourceObject(59042))
        SetCellAlignment(mainHeaderCell4, System.Drawing.StringAlignment.Center)
        SetCellBackColor(mainHeaderCell4, GetAzureColor())
        SetCellFont(mainHeaderCell4, New System.Drawing.Font(CStr(GetResourceObject(46974)), 8.0!))
        SetCellValue(mainHeaderCell4, GetResourceObject(59054))
        SetCellAlignment(mainHeaderCell5, System.Drawing.StringAlignment.Center)
        SetCellBackColor(mainHeaderCell5, GetAzureColor())
        SetCellValue(mainHeaderCell5, GetResourceObject(59062))
        SetCellAlignment(mainHeaderCell6, System.Drawing.StringAlignment.Center)
        SetCellBackColor(mainHeaderCell6, GetAzureColor())
        ' Header six is the only header cell in the pane with a tooltip.
        SetCellToolTipText(mainHeaderCell6, GetResourceObject(59068))
        SetCellValue(mainHeaderCell6, GetResourceObject(59104))
        SetCellAlignment(mainHeaderCell7, System.Drawing.StringAlignment.Center)
        SetCellBackColor(mainHeaderCell7, GetAzureColor())
        SetCellDataField(mainHeaderCell7, "")
        SetCellValue(mainHeaderCell7, GetResourceObject(59114))
        SetCellAlignment(mainHeaderCell8, System.Drawing.StringAlignment.Center)
        SetCellBackColor(mainHeaderCell8, GetAzureColor())
        SetCellValue(mainHeaderCell8, GetResourceObject(59124))
        SetCellAlignment(mainHeaderCell9, System.Drawing.StringAlignment.Center)
        SetCellBackColor(mainHeaderCell9, GetAzureColor())
        SetCellValue(mainHeaderCell9, GetResourceObject(59134))
        AddCellsToCollection(GetRowCells(mainHeaderRow), New Reporting.Cell() {mainHeaderCell1, mainHeaderCell2, mainHeaderCell3, mainHeaderCell4, mainHeaderCell5, mainHeaderCell6, mainHeaderCell7, mainHeaderCell8, mainHeaderCell9})
        SetRowHeight(mainHeaderRow, 28)
        AddRowsToCollection(GetReportHeaderRows(GetMainReport(Me)), New Reporting.Row() {mainHeaderRow})
        SetControlLocation(GetMainReport(Me), New System.Drawing.Point(1, 1))
        SetControlName2(GetMainReport(Me), GetResourceObject(47736))
        ' All three reports print with 50 on every side. System.Drawing.Printing.Margins counts in
        ' hundredths of an inch, so that is half an inch per side.
        SetReportPrintMargins(GetMainReport(Me), New System.Drawing.Printing.Margins(50, 50, 50, 50))
        SetReportShowSeriesHeader(GetMainReport(Me), False)
        SetControlSize(GetMainReport(Me), New System.Drawing.Size(543, 614))
        SetControlTabIndex(GetMainReport(Me), 2)
        SetReportText(GetMainReport(Me), GetResourceObject(47736))
        '
        'report tab
        '
        SetTabItemAttachedControl(GetTabItem1Control(Me), GetReportTabPanel(Me))
        ' This tab item shows the report tab panel, completing the two-way link set on the panel
        ' above.
        SetTabItemName(GetTabItem1Control(Me), GetResourceObject(52080))
        SetTabItemText(GetTabItem1Control(Me), GetResourceObject(59142))
        '
        'detail tab panel
        '
        AddControlToCollection(GetControlControls(GetDetailTabPanel(Me)), GetTotalReport(Me))
        ' The second tab's panel holds the total report and repeats the first panel's 31-pixel
        ' offset, 1-pixel padding and border settings, so the report inside is again 543 by 614 at
        ' (1, 1).
        SetPanelDisabledBackColor(GetDetailTabPanel(Me), System.Drawing.Color.Empty)
        SetTabPanelDock(GetDetailTabPanel(Me), System.Windows.Forms.DockStyle.Fill)
        SetControlLocation(GetDetailTabPanel(Me), New System.Drawing.Point(31, 0))
        SetControlName2(GetDetailTabPanel(Me), GetResourceObject(52100))
        SetControlPadding(GetDetailTabPanel(Me), New System.Windows.Forms.Padding(1))
        SetControlSize(GetDetailTabPanel(Me), New System.Drawing.Size(545, 616))
        SetColorExColor(GetItemStyleBackColor1(GetPanelStyle(GetDetailTabPanel(Me))), GetWhiteColor())
        SetItemStyleBorder(GetPanelStyle(GetDetailTabPanel(Me)), CType(1, DevComponents.DotNetBar.eBorderType))
        SetColorExColor(GetItemStyleBorderColor(GetPanelStyle(GetDetailTabPanel(Me))), GetColorFromArgb(204, 204, 204))
        SetItemStyleBorderSide(GetPanelStyle(GetDetailTabPanel(Me)), CType(14, DevComponents.DotNetBar.eBorderSide))
        SetControlTabIndex(GetDetailTabPanel(Me), 5)
        SetTabPanelTabItem(GetDetailTabPanel(Me), GetTabItem2Control(Me))
        '
        'total report
        '
        SetReportAllowOrder(GetTotalReport(Me), False)
        ' Ordering is turned off here and in the second report; the main report keeps its default.
        ' The two columns reuse the names of the main report's first two columns, and the detail
        ' cells reuse those cells' data fields. So this report shows, at 60 + 434 = 494 pixels,
        ' the two values the main report keeps hidden.
        SetReportBackColor(GetTotalReport(Me), GetWhiteColor())
        SetColumnName(totalColumn1, GetResourceObject(47420))
        SetColumnWidth(totalColumn1, 60)
        SetColumnName(totalColumn2, GetResourceObject(47456))
        SetColumnWidth(totalColumn2, 434)
        AddColumnsToCollection(GetReportColumns(GetTotalReport(Me)), New Reporting.Column() {totalColumn1, totalColumn2})
        SetCellAlignment(totalDetailCell1, System.Drawing.StringAlignment.Center)
        SetCellDataField(totalDetailCell1, GetResourceObject(54370))
        SetCellFont(totalDetailCell1, New System.Drawing.Font(CStr(GetResourceObject(46974)), 8.0!))
        SetCellFormatString(totalDetailCell1, GetResourceObject(58740))
        SetCellTextFormat(totalDetailCell1, CType(3, Reporting.TextFormat))
        SetCellDataField(totalDetailCell2, GetResourceObject(58750))
        SetCellFont(totalDetailCell2, New System.Drawing.Font(CStr(GetResourceObject(46974)), 8.0!))
        AddCellsToCollection(GetRowCells(totalDetailRow), New Reporting.Cell() {totalDetailCell1, totalDetailCell2})
        SetRowHeight(totalDetailRow, 28)
        AddRowsToCollection(GetReportDetailRows(GetTotalReport(Me)), New Reporting.Row() {totalDetailRow})
        SetControlDock(GetTotalReport(Me), System.Windows.Forms.DockStyle.Fill)
        ' One fixed column: the 60-pixel first column stays put while the 434-pixel second column
        ' is the rest of the grid.
        SetReportFixedColumnCount(GetTotalReport(Me), 1)
        SetReportFont(GetTotalReport(Me), New System.Drawing.Font(CStr(GetResourceObject(46974)), 9.0!))
        SetReportGroupTreeStyleColumnIndex(GetTotalReport(Me), 5)
        SetCellAlignment(totalHeaderCell1, System.Drawing.StringAlignment.Center)
        SetCellBackColor(totalHeaderCell1, GetAzureColor())
        SetCellFont(totalHeaderCell1, New System.Drawing.Font(CStr(GetResourceObject(46974)), 8.0!))
        SetCellValue(totalHeaderCell1, GetResourceObject(59020))
        SetCellAlignment(totalHeaderCell2, System.Drawing.StringAlignment.Center)
        SetCellBackColor(totalHeaderCell2, GetAzureColor())
        SetCellFont(totalHeaderCell2, New System.Drawing.Font(CStr(GetResourceObject(46974)), 8.0!))
        ' The second header's text is shared with the second report's fifth header.
        SetCellValue(totalHeaderCell2, GetResourceObject(59152))
        AddCellsToCollection(GetRowCells(totalHeaderRow), New Reporting.Cell() {totalHeaderCell1, totalHeaderCell2})
        SetRowHeight(totalHeaderRow, 28)
        AddRowsToCollection(GetReportHeaderRows(GetTotalReport(Me)), New Reporting.Row() {totalHeaderRow})
        SetControlLocation(GetTotalReport(Me), New System.Drawing.Point(1, 1))
        SetControlName2(GetTotalReport(Me), GetResourceObject(54868))
        SetReportPrintMargins(GetTotalReport(Me), New System.Drawing.Printing.Margins(50, 50, 50, 50))
        SetReportShowSeriesHeader(GetTotalReport(Me), False)
        SetControlSize(GetTotalReport(Me), New System.Drawing.Size(543, 614))
        SetControlTabIndex(GetTotalReport(Me), 3)
        SetReportText(GetTotalReport(Me), GetResourceObject(54868))
        '
        'detail tab
        '
        SetTabItemAttachedControl(GetTabItem2Control(Me), GetDetailTabPanel(Me))
        ' This second tab item shows the detail tab panel, matching the panel's own link to it.
        SetTabItemName(GetTabItem2Control(Me), GetResourceObject(52408))
        SetTabItemText(GetTabItem2Control(Me), GetResourceObject(59166))
        '
        'project layout
        '
        SetColumnCount(GetThirdLayout(Me), 3)
        ' The project row has a 72-pixel label column, a stretching middle column and a 51-pixel
        ' button column. At width 576 the middle column is 576 − 72 − 51 = 453, and minus 3-pixel
        ' margins on each side that gives the combo its 447 width. The button sits at 576 − 51 + 3
        ' = 528 and is 51 − 6 = 45 wide.
        AddColumnStyle(GetColumnStyles(GetThirdLayout(Me)), New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 72.0!))
        AddColumnStyle(GetColumnStyles(GetThirdLayout(Me)), New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        AddColumnStyle(GetColumnStyles(GetThirdLayout(Me)), New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 51.0!))
        AddControlToTable(GetTableLayoutControls(GetThirdLayout(Me)), GetLabelX3(Me), 0, 0)
        AddControlToTable(GetTableLayoutControls(GetThirdLayout(Me)), GetProjectSelect(Me), 1, 0)
        AddControlToTable(GetTableLayoutControls(GetThirdLayout(Me)), GetDeleteProjectControl(Me), 2, 0)
        SetControlDock(GetThirdLayout(Me), System.Windows.Forms.DockStyle.Top)
        SetControlLocation(GetThirdLayout(Me), New System.Drawing.Point(0, 0))
        SetControlName2(GetThirdLayout(Me), GetResourceObject(50682))
        SetRowCount(GetThirdLayout(Me), 1)
        AddRowStyle(GetRowStyles(GetThirdLayout(Me)), New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        SetControlSize(GetThirdLayout(Me), New System.Drawing.Size(576, 32))
        SetControlTabIndex(GetThirdLayout(Me), 12)
        '
        'project label
        '
        SetElementCornerType(GetBackgroundStyle(GetLabelX3(Me)), CType(1, DevComponents.DotNetBar.eCornerType))
        SetControlDock(GetLabelX3(Me), System.Windows.Forms.DockStyle.Fill)
        SetControlLocation(GetLabelX3(Me), New System.Drawing.Point(3, 3))
        SetControlName2(GetLabelX3(Me), GetResourceObject(56946))
        SetControlSize(GetLabelX3(Me), New System.Drawing.Size(66, 26))
        SetControlTabIndex(GetLabelX3(Me), 0)
        SetLabelXText(GetLabelX3(Me), GetResourceObject(59176))
        '
        'project select
        '
        SetControlDock(GetProjectSelect(Me), System.Windows.Forms.DockStyle.Fill)
        ' As a DropDownList, the project combo only accepts entries from its item list. No items
        ' are added here, so it starts empty.
        SetComboBoxDropDownStyle(GetProjectSelect(Me), System.Windows.Forms.ComboBoxStyle.DropDownList)
        SetListFormattingEnabled(GetProjectSelect(Me), True)
        SetControlLocation(GetProjectSelect(Me), New System.Drawing.Point(75, 3))
        SetControlName2(GetProjectSelect(Me), GetResourceObject(59186))
        SetControlSize(GetProjectSelect(Me), New System.Drawing.Size(447, 27))
        SetControlTabIndex(GetProjectSelect(Me), 1)
        '
        'delete project
        '
        SetControlAccessibleRole(GetDeleteProjectControl(Me), System.Windows.Forms.AccessibleRole.PushButton)
        ' Delete project reuses the delete-scheme symbol resource, red color and 12-point size, so
        ' the two delete buttons look the same.
        SetButtonXColorTable(GetDeleteProjectControl(Me), CType(8, DevComponents.DotNetBar.eButtonColor))
        SetControlDock(GetDeleteProjectControl(Me), System.Windows.Forms.DockStyle.Fill)
        SetControlLocation(GetDeleteProjectControl(Me), New System.Drawing.Point(528, 3))
        SetControlName2(GetDeleteProjectControl(Me), GetResourceObject(59216))
        SetControlSize(GetDeleteProjectControl(Me), New System.Drawing.Size(45, 26))
        SetPopupItemStyle(GetDeleteProjectControl(Me), CType(9, DevComponents.DotNetBar.eDotNetBarStyle))
        SetButtonXSymbol(GetDeleteProjectControl(Me), GetResourceObject(48958))
        SetButtonXSymbolColor(GetDeleteProjectControl(Me), GetRedColor())
        SetButtonXSymbolSize(GetDeleteProjectControl(Me), 12.0!)
        SetControlTabIndex(GetDeleteProjectControl(Me), 2)
        '
        'first navigation button
        '
        SetButtonItemStyle(GetButtonItem1Control(Me), CType(2, DevComponents.DotNetBar.eButtonStyle))
        ' Style 2 with Checked True makes this the navigation button selected at start. Both
        ' navigation buttons share the same option group resource, so checking one unchecks the
        ' other. Its image is read from the resource manager under a name taken from the
        ' integer-keyed resources.
        SetButtonItemChecked(GetButtonItem1Control(Me), True)
        SetButtonItemImage(GetButtonItem1Control(Me), CType(GetResourceObject(resources, GetResourceObject(54512)), System.Drawing.Image))
        SetItemName(GetButtonItem1Control(Me), GetResourceObject(54550))
        SetButtonItemOptionGroup(GetButtonItem1Control(Me), GetResourceObject(48664))
        SetButtonSymbol(GetButtonItem1Control(Me), GetResourceObject(59240))
        SetButtonSymbolColor(GetButtonItem1Control(Me), GetColorFromArgb(0, 64, 64))
        SetButtonSymbolSize(GetButtonItem1Control(Me), 13.0!)
        SetButtonText(GetButtonItem1Control(Me), GetResourceObject(35170))
        '
        'second panel
        '
        SetPanelColorSchemeStyle(GetSecondPanel(Me), CType(7, DevComponents.DotNetBar.eDotNetBarStyle))
        ' The second page repeats the report page's arrangement. The report fills from y = 32 at
        ' height 616, under the 32-pixel style layout, and 616 + 32 = 648.
        AddControlToCollection(GetControlControls(GetSecondPanel(Me)), GetSecondReport(Me))
        AddControlToCollection(GetControlControls(GetSecondPanel(Me)), GetSecondLayout(Me))
        SetPanelDisabledBackColor(GetSecondPanel(Me), System.Drawing.Color.Empty)
        SetControlDock(GetSecondPanel(Me), System.Windows.Forms.DockStyle.Fill)
        SetControlLocation(GetSecondPanel(Me), New System.Drawing.Point(1, 1))
        SetControlName2(GetSecondPanel(Me), GetResourceObject(48686))
        SetNavigationPanePanelParentItem(GetSecondPanel(Me), GetButtonItem2Control(Me))
        SetControlSize(GetSecondPanel(Me), New System.Drawing.Size(576, 648))
        SetItemStyleAlignment(GetPanelStyle(GetSecondPanel(Me)), System.Drawing.StringAlignment.Center)
        SetColorExSchemePart(GetItemStyleBackColor1(GetPanelStyle(GetSecondPanel(Me))), CType(51, DevComponents.DotNetBar.eColorSchemePart))
        SetColorExSchemePart(GetItemStyleBorderColor(GetPanelStyle(GetSecondPanel(Me))), CType(53, DevComponents.DotNetBar.eColorSchemePart))
        SetColorExSchemePart(GetItemStyleForeColor(GetPanelStyle(GetSecondPanel(Me))), CType(54, DevComponents.DotNetBar.eColorSchemePart))
        SetItemStyleGradientAngle(GetPanelStyle(GetSecondPanel(Me)), 90)
        SetControlTabIndex(GetSecondPanel(Me), 9)
        '
        'second report
        '
        SetReportAllowOrder(GetSecondReport(Me), False)
        ' Three hidden zero-width columns come first, then 36, 242 and 147 pixels visible (425 in
        ' all). The column names reuse the main report's names in a different order. For example,
        ' the fourth column here carries the main report's fifth column name, and the fifth
        ' carries the name of the main report's hidden third.
        SetReportBackColor(GetSecondReport(Me), GetWhiteColor())
        SetColumnName(secondColumn1, GetResourceObject(47420))
        SetColumnVisible(secondColumn1, False)
        SetColumnWidth(secondColumn1, 0)
        SetColumnName(secondColumn2, GetResourceObject(47456))
        SetColumnVisible(secondColumn2, False)
        SetColumnWidth(secondColumn2, 0)
        SetColumnName(secondColumn3, GetResourceObject(47402))
        SetColumnVisible(secondColumn3, False)
        SetColumnWidth(secondColumn3, 0)
        SetColumnName(secondColumn4, GetResourceObject(47384))
        SetColumnWidth(secondColumn4, 36)
        SetColumnName(secondColumn5, GetResourceObject(47474))
        SetColumnWidth(secondColumn5, 242)
        SetColumnName(secondColumn6, GetResourceObject(53666))
        SetColumnWidth(secondColumn6, 147)
        AddColumnsToCollection(GetReportColumns(GetSecondReport(Me)), New Reporting.Column() {secondColumn1, secondColumn2, secondColumn3, secondColumn4, secondColumn5, secondColumn6})
        SetControlContextMenu(GetSecondReport(Me), GetContextMenu(Me))
        SetCellAlignment(secondDetailCell1, System.Drawing.StringAlignment.Center)
        ' Cell one explicitly clears its format string and formula, so it shows its bound field
        ' unformatted. Cells two and three feed the hidden columns, and cell two uses the same
        ' data field as the main report's fourth detail cell.
        SetCellDataField(secondDetailCell1, GetResourceObject(59246))
        SetCellFont(secondDetailCell1, New System.Drawing.Font(CStr(GetResourceObject(46974)), 8.0!))
        SetCellFormatString(secondDetailCell1, "")
        SetCellFormulaExpression(secondDetailCell1, "")
        SetCellDataField(secondDetailCell2, GetResourceObject(58798))
        SetCellDataField(secondDetailCell3, GetResourceObject(58624))
        SetCellAlignment(secondDetailCell4, System.Drawing.StringAlignment.Center)
        ' Cell four uses draw mode 1 like the main report's fifth cell. Here, though, it is bound
        ' to a data field and its formula is empty.
        SetCellDrawMode(secondDetailCell4, CType(1, Reporting.CellDrawMode))
        SetCellDataField(secondDetailCell4, GetResourceObject(59270))
        SetCellFont(secondDetailCell4, New System.Drawing.Font(CStr(GetResourceObject(46974)), 8.0!))
        SetCellFormulaExpression(secondDetailCell4, "")
        ' Cells four, five and six, the three visible columns, are set not read-only, together
        ' with the report itself. Hidden cells one to three are left at their defaults.
        SetCellReadOnly(secondDetailCell4, False)
        SetCellDataField(secondDetailCell5, GetResourceObject(58750))
        SetCellFont(secondDetailCell5, New System.Drawing.Font(CStr(GetResourceObject(46974)), 8.0!))
        SetCellReadOnly(secondDetailCell5, False)
        SetCellDataField(secondDetailCell6, GetResourceObject(48818))
        SetCellFont(secondDetailCell6, New System.Drawing.Font(CStr(GetResourceObject(46974)), 8.0!))
        SetCellReadOnly(secondDetailCell6, False)
        AddCellsToCollection(GetRowCells(secondDetailRow), New Reporting.Cell() {secondDetailCell1, secondDetailCell2, secondDetailCell3, secondDetailCell4, secondDetailCell5, secondDetailCell6})
        ' Detail rows here are 35 pixels high, taller than the 28 used by every other row in the
        ' pane.
        SetRowHeight(secondDetailRow, 35)
        AddRowsToCollection(GetReportDetailRows(GetSecondReport(Me)), New Reporting.Row() {secondDetailRow})
        SetControlDock(GetSecondReport(Me), System.Windows.Forms.DockStyle.Fill)
        ' A fixed count of 3 covers only the three hidden columns, so none of the 36-, 242- or
        ' 147-pixel visible columns is held fixed.
        SetReportFixedColumnCount(GetSecondReport(Me), 3)
        SetReportFont(GetSecondReport(Me), New System.Drawing.Font(CStr(GetResourceObject(46974)), 9.0!))
        ' The tree column index here is 3, compared with 5 in the other two reports.
        SetReportGroupTreeStyleColumnIndex(GetSecondReport(Me), 3)
        SetCellAlignment(secondHeaderCell1, System.Drawing.StringAlignment.Center)
        SetCellBackColor(secondHeaderCell1, GetAzureColor())
        SetCellFont(secondHeaderCell1, New System.Drawing.Font(CStr(GetResourceObject(46974)), 8.0!))
        SetCellValue(secondHeaderCell1, GetResourceObject(59286))
        ' Headers two and three only set text, with no alignment or background, because they head
        ' hidden columns.
        SetCellValue(secondHeaderCell2, GetResourceObject(59054))
        SetCellValue(secondHeaderCell3, GetResourceObject(48832))
        SetCellAlignment(secondHeaderCell4, System.Drawing.StringAlignment.Center)
        SetCellBackColor(secondHeaderCell4, GetAzureColor())
        SetCellFont(secondHeaderCell4, New System.Drawing.Font(CStr(GetResourceObject(46974)), 8.0!))
        SetCellValue(secondHeaderCell4, GetResourceObject(59298))
        SetCellAlignment(secondHeaderCell5, System.Drawing.StringAlignment.Center)
        SetCellBackColor(secondHeaderCell5, GetAzureColor())
        SetCellFont(secondHeaderCell5, New System.Drawing.Font(CStr(GetResourceObject(46974)), 8.0!))
        SetCellValue(secondHeaderCell5, GetResourceObject(59152))
        SetCellAlignment(secondHeaderCell6, System.Drawing.StringAlignment.Center)
        SetCellBackColor(secondHeaderCell6, GetAzureColor())
        SetCellDataField(secondHeaderCell6, "")
        SetCellFont(secondHeaderCell6, New System.Drawing.Font(CStr(GetResourceObject(46974)), 8.0!))
        SetCellValue(secondHeaderCell6, GetResourceObject(48872))
        AddCellsToCollection(GetRowCells(secondHeaderRow), New Reporting.Cell() {secondHeaderCell1, secondHeaderCell2, secondHeaderCell3, secondHeaderCell4, secondHeaderCell5, secondHeaderCell6})
        SetRowHeight(secondHeaderRow, 28)
        AddRowsToCollection(GetReportHeaderRows(GetSecondReport(Me)), New Reporting.Row() {secondHeaderRow})
        ' This report is not inside a padded tab panel, so it sits at (0, 32) and spans the full
        ' 576 page width.
        SetControlLocation(GetSecondReport(Me), New System.Drawing.Point(0, 32))
        SetControlName2(GetSecondReport(Me), GetResourceObject(48880))
        SetReportPrintMargins(GetSecondReport(Me), New System.Drawing.Printing.Margins(50, 50, 50, 50))
        ' ReadOnly False at report level goes with the per-cell settings above.
        SetReportReadOnly(GetSecondReport(Me), False)
        SetReportShowSeriesHeader(GetSecondReport(Me), False)
        SetControlSize(GetSecondReport(Me), New System.Drawing.Size(576, 616))
        SetControlTabIndex(GetSecondReport(Me), 10)
        SetReportText(GetSecondReport(Me), GetResourceObject(48880))
        '
        'style layout
        '
        SetColumnCount(GetSecondLayout(Me), 2)
        ' A 72-pixel label column plus a stretching column. This is where the style label and
        ' style combo configured earlier are finally placed.
        AddColumnStyle(GetColumnStyles(GetSecondLayout(Me)), New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 72.0!))
        AddColumnStyle(GetColumnStyles(GetSecondLayout(Me)), New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        AddControlToTable(GetTableLayoutControls(GetSecondLayout(Me)), GetLabelX2Control(Me), 0, 0)
        AddControlToTable(GetTableLayoutControls(GetSecondLayout(Me)), GetStyleSelectControl(Me), 1, 0)
        SetControlDock(GetSecondLayout(Me), System.Windows.Forms.DockStyle.Top)
        SetControlLocation(GetSecondLayout(Me), New System.Drawing.Point(0, 0))
        SetControlName2(GetSecondLayout(Me), GetResourceObject(47802))
        SetRowCount(GetSecondLayout(Me), 1)
        AddRowStyle(GetRowStyles(GetSecondLayout(Me)), New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        SetControlSize(GetSecondLayout(Me), New System.Drawing.Size(576, 32))
        SetControlTabIndex(GetSecondLayout(Me), 0)
        '
        'second navigation button
        '
        SetButtonItemStyle(GetButtonItem2Control(Me), CType(2, DevComponents.DotNetBar.eButtonStyle))
        ' The second navigation button has the same style and option group as the first but is not
        ' checked, so the second page starts unselected.
        SetButtonItemImage(GetButtonItem2Control(Me), CType(GetResourceObject(resources, GetResourceObject(55126)), System.Drawing.Image))
        SetItemName(GetButtonItem2Control(Me), GetResourceObject(54344))
        SetButtonItemOptionGroup(GetButtonItem2Control(Me), GetResourceObject(48664))
        SetButtonSymbol(GetButtonItem2Control(Me), GetResourceObject(48680))
        SetButtonSymbolColor(GetButtonItem2Control(Me), GetColorFromArgb(0, 64, 64))
        SetButtonSymbolSize(GetButtonItem2Control(Me), 13.0!)
        SetButtonText(GetButtonItem2Control(Me), GetResourceObject(49376))
        '
        'task pane
        '
        SetContainerAutoScaleDimensions(Me, New System.Drawing.SizeF(120.0!, 120.0!))
        ' The 120 by 120 scale dimensions record the resolution the pixel sizes in this method
        ' were laid out at. The 839 client height is 39 + 34 + 766 for the toolbar, main layout
        ' and navigation pane.
        SetFormClientSize(Me, New System.Drawing.Size(578, 839))
        ' Children are added in the order navigation pane, main layout, toolbar. WinForms docks
        ' the most recently added child first, which puts the toolbar at the very top, the main
        ' layout under it and the pane filling the rest. This matches the recorded locations 0, 39
        ' and 73, and changing the order would change the stacking.
        AddControlToCollection(GetControlChildren(Me), GetNavigationPane(Me))
        AddControlToCollection(GetControlChildren(Me), GetMainLayout(Me))
        AddControlToCollection(GetControlChildren(Me), GetToolBar(Me))
        ' The pane icon, like the two navigation images, comes from the resource manager rather
        ' than the integer-keyed resources.
        SetFormIcon(Me, CType(GetResourceObject(resources, GetResourceObject(49388)), System.Drawing.Icon))
        SetFormLocation(Me, New System.Drawing.Point(0, 0))
        SetControlName(Me, GetResourceObject(43028))
        SetFormText(Me, GetResourceObject(14230))
        ' Ends and resumes follow the same sequence as the suspends above. The tab control gets
        ' both EndComponentInit and a layout resume because it received both BeginInitialize and a
        ' layout suspend.
        EndComponentInit(GetToolBar(Me))
        ResumeControlLayout(GetContextMenu(Me), False)
        ResumeControlLayout(GetMainLayout(Me), False)
        ResumeNavigationPaneLayout(GetNavigationPane(Me), False)
        ResumeControlLayout(GetReportPanel(Me), False)
        EndComponentInit(GetTabControl(Me))
        ResumeTabControlLayout(GetTabControl(Me), False)
        ResumeControlLayout(GetReportTabPanel(Me), False)
        EndComponentInit(GetMainReport(Me))
        ResumeControlLayout(GetDetailTabPanel(Me), False)
        EndComponentInit(GetTotalReport(Me))
        ResumeControlLayout(GetThirdLayout(Me), False)
        ResumeControlLayout(GetSecondPanel(Me), False)
        EndComponentInit(GetSecondReport(Me))
        ResumeControlLayout(GetSecondLayout(Me), False)
        ' The pane itself resumes last, after all its children. Like every resume here it passes
        ' False, so these calls do not force an immediate layout pass.
        ApplyControlLayoutResume(Me, False)
    End Sub

End Class
