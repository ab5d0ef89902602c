' Builds the full control tree of a Word task pane derived from ADXWordTaskPane. A toolbar docked
' at the top holds one button. Beneath it, a navigation pane has two pages: one holds a grouped
' five-column report, the other holds a second, nested navigation pane whose three pages each hold
' their own grouped report. Every control is first created and stored through a Set helper, then
' read back through the matching Get helper while it is configured, so creation must come before
' configuration. Texts, names, data fields and font families all come from GetStringById, so a
' changed id changes what is shown or bound.
Imports Microsoft.Office.Interop
Imports Reporting
Partial Public Class ADXWordTaskPane_EWdiff
    Inherits AddinExpress.WD.ADXWordTaskPane

#Region " Windows Form Designer generated code "

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeControls()
        ' InitializeControls works with four parallel sets of locals, one per report, prefixed
        ' report, excel, word and both. Each set holds the columns, one detail row, one group
        ' header row with its GroupInfo, and one header row, with one cell per column in every
        ' row. The locals live only while the method runs. Once they are added to their report's
        ' collections, those collections are the only way to reach a given cell afterwards.
        Dim reportColumn1 As Reporting.Column
        Dim reportColumn2 As Reporting.Column
        Dim reportColumn3 As Reporting.Column
        Dim reportColumn4 As Reporting.Column
        Dim reportColumn5 As Reporting.Column
        Dim reportDetailRow As Reporting.Row
        Dim reportDetailCell1 As Reporting.Cell
        Dim reportDetailCell2 As Reporting.Cell
        Dim reportDetailCell3 As Reporting.Cell
        Dim reportDetailCell4 As Reporting.Cell
        Dim reportDetailCell5 As Reporting.Cell
        Dim reportGroupRow As Reporting.Row
        Dim reportGroupCell1 As Reporting.Cell
        Dim reportGroupCell2 As Reporting.Cell
        Dim reportGroupCell3 As Reporting.Cell
        Dim reportGroupCell4 As Reporting.Cell
        Dim reportGroupCell5 As Reporting.Cell
        Dim reportGroupInfo As Reporting.GroupInfo
        Dim reportHeaderRow As Reporting.Row
        Dim reportHeaderCell1 As Reporting.Cell
        Dim reportHeaderCell2 As Reporting.Cell
        Dim reportHeaderCell3 As Reporting.Cell
        Dim reportHeaderCell4 As Reporting.Cell
        Dim reportHeaderCell5 As Reporting.Cell
        Dim resources As System.ComponentModel.ComponentResourceManager
        Dim excelColumn1 As Reporting.Column
        Dim excelColumn2 As Reporting.Column
        Dim excelColumn3 As Reporting.Column
        Dim excelColumn4 As Reporting.Column
        Dim excelColumn5 As Reporting.Column
        Dim excelDetailRow As Reporting.Row
        Dim excelDetailCell1 As Reporting.Cell
        Dim excelDetailCell2 As Reporting.Cell
        Dim excelDetailCell3 As Reporting.Cell
        Dim excelDetailCell4 As Reporting.Cell
        Dim excelDetailCell5 As Reporting.Cell
        Dim excelGroupRow As Reporting.Row
        Dim excelGroupCell1 As Reporting.Cell
        Dim excelGroupCell2 As Reporting.Cell
        Dim excelGroupCell3 As Reporting.Cell
        Dim excelGroupCell4 As Reporting.Cell
        Dim excelGroupCell5 As Reporting.Cell
        Dim excelGroupInfo As Reporting.GroupInfo
        Dim excelHeaderRow As Reporting.Row
        Dim excelHeaderCell1 As Reporting.Cell
        Dim excelHeaderCell2 As Reporting.Cell
        Dim excelHeaderCell3 As Reporting.Cell
        Dim excelHeaderCell4 As Reporting.Cell
        Dim excelHeaderCell5 As Reporting.Cell
        ' The word set is one shorter than the others: four columns, four detail cells, four group
        ' cells and four header cells. When editing any set, keep the cell count of each row equal
        ' to its column count so cells stay under the columns they are meant for.
        Dim wordColumn1 As Reporting.Column
        Dim wordColumn2 As Reporting.Column
        Dim wordColumn3 As Reporting.Column
        Dim wordColumn4 As Reporting.Column
        Dim wordDetailRow As Reporting.Row
        Dim wordDetailCell1 As Reporting.Cell
        Dim wordDetailCell2 As Reporting.Cell
        Dim wordDetailCell3 As Reporting.Cell
        Dim wordDetailCell4 As Reporting.Cell
        Dim wordGroupRow As Reporting.Row
        Dim wordGroupCell1 As Reporting.Cell
        Dim wordGroupCell2 As Reporting.Cell
        Dim wordGroupCell3 As Reporting.Cell
        Dim wordGroupCell4 As Reporting.Cell
        Dim wordGroupInfo As Reporting.GroupInfo
        Dim wordHeaderRow As Reporting.Row
        Dim wordHeaderCell1 As Reporting.Cell
        Dim wordHeaderCell2 As Reporting.Cell
        Dim wordHeaderCell3 As Reporting.Cell
        Dim wordHeaderCell4 As Reporting.Cell
        Dim bothColumn1 As Reporting.Column
        Dim bothColumn2 As Reporting.Column
        Dim bothColumn3 As Reporting.Column
        Dim bothColumn4 As Reporting.Column
        Dim bothColumn5 As Reporting.Column
        Dim bothDetailRow As Reporting.Row
        Dim bothDetailCell1 As Reporting.Cell
        Dim bothDetailCell2 As Reporting.Cell
        Dim bothDetailCell3 As Reporting.Cell
        Dim bothDetailCell4 As Reporting.Cell
        Dim bothDetailCell5 As Reporting.Cell
        Dim bothGroupRow As Reporting.Row
        Dim bothGroupCell1 As Reporting.Cell
        Dim bothGroupCell2 As Reporting.Cell
        Dim bothGroupCell3 As Reporting.Cell
        Dim bothGroupCell4 As Reporting.Cell
        Dim bothGroupCell5 As Reporting.Cell
        Dim bothGroupInfo As Reporting.GroupInfo
        Dim bothHeaderRow As Reporting.Row
        Dim bothHeaderCell1 As Reporting.Cell
        Dim bothHeaderCell2 As Reporting.Cell
        Dim bothHeaderCell3 As Reporting.Cell
        Dim bothHeaderCell4 As Reporting.Cell
        Dim bothHeaderCell5 As Reporting.Cell
        ' The container is created before anything else because the StyleManager built further
        ' down is handed Me._components, and that reference must already exist at that point.
        Me._components = New System.ComponentModel.Container()
        ' All Reporting objects are constructed here, before any Set call touches them, in the
        ' same report, excel, word, both order that the configuration below follows.
        reportColumn1 = New Reporting.Column()
        reportColumn2 = New Reporting.Column()
        reportColumn3 = New Reporting.Column()
        reportColumn4 = New Reporting.Column()
        reportColumn5 = New Reporting.Column()
        reportDetailRow = New Reporting.Row()
        reportDetailCell1 = New Reporting.Cell()
        reportDetailCell2 = New Reporting.Cell()
        reportDetailCell3 = New Reporting.Cell()
        reportDetailCell4 = New Reporting.Cell()
        reportDetailCell5 = New Reporting.Cell()
        reportGroupRow = New Reporting.Row()
        reportGroupCell1 = New Reporting.Cell()
        reportGroupCell2 = New Reporting.Cell()
        reportGroupCell3 = New Reporting.Cell()
        reportGroupCell4 = New Reporting.Cell()
        reportGroupCell5 = New Reporting.Cell()
        reportGroupInfo = New Reporting.GroupInfo()
        reportHeaderRow = New Reporting.Row()
        reportHeaderCell1 = New Reporting.Cell()
        reportHeaderCell2 = New Reporting.Cell()
        reportHeaderCell3 = New Reporting.Cell()
        reportHeaderCell4 = New Reporting.Cell()
        reportHeaderCell5 = New Reporting.Cell()
        ' resources looks up embedded objects filed under this class's type. GetResourceObject
        ' later pulls the page button images and the form icon from it by key id, so those keys
        ' must exist in the resources for ADXWordTaskPane_EWdiff.
        resources = New System.ComponentModel.ComponentResourceManager(GetType(ADXWordTaskPane_EWdiff))
        excelColumn1 = New Reporting.Column()
        excelColumn2 = New Reporting.Column()
        excelColumn3 = New Reporting.Column()
        excelColumn4 = New Reporting.Column()
        excelColumn5 = New Reporting.Column()
        excelDetailRow = New Reporting.Row()
        excelDetailCell1 = New Reporting.Cell()
        excelDetailCell2 = New Reporting.Cell()
        excelDetailCell3 = New Reporting.Cell()
        excelDetailCell4 = New Reporting.Cell()
        excelDetailCell5 = New Reporting.Cell()
        excelGroupRow = New Reporting.Row()
        excelGroupCell1 = New Reporting.Cell()
        excelGroupCell2 = New Reporting.Cell()
        excelGroupCell3 = New Reporting.Cell()
        excelGroupCell4 = New Reporting.Cell()
        excelGroupCell5 = New Reporting.Cell()
        excelGroupInfo = New Reporting.GroupInfo()
        excelHeaderRow = New Reporting.Row()
        excelHeaderCell1 = New Reporting.Cell()
        excelHeaderCell2 = New Reporting.Cell()
        excelHeaderCell3 = New Reporting.Cell()
        excelHeaderCell4 = New Reporting.Cell()
        excelHeaderCell5 = New Reporting.Cell()
        wordColumn1 = New Reporting.Column()
        wordColumn2 = New Reporting.Column()
        wordColumn3 = New Reporting.Column()
        wordColumn4 = New Reporting.Column()
        wordDetailRow = New Reporting.Row()
        wordDetailCell1 = New Reporting.Cell()
        wordDetailCell2 = New Reporting.Cell()
        wordDetailCell3 = New Reporting.Cell()
        wordDetailCell4 = New Reporting.Cell()
        wordGroupRow = New Reporting.Row()
        wordGroupCell1 = New Reporting.Cell()
        wordGroupCell2 = New Reporting.Cell()
        wordGroupCell3 = New Reporting.Cell()
        wordGroupCell4 = New Reporting.Cell()
        wordGroupInfo = New Reporting.GroupInfo()
        wordHeaderRow = New Reporting.Row()
        wordHeaderCell1 = New Reporting.Cell()
        wordHeaderCell2 = New Reporting.Cell()
        wordHeaderCell3 = New Reporting.Cell()
        wordHeaderCell4 = New Reporting.Cell()
        bothColumn1 = New Reporting.Column()
        bothColumn2 = New Reporting.Column()
        bothColumn3 = New Reporting.Column()
        bothColumn4 = New Reporting.Column()
        bothColumn5 = New Reporting.Column()
        bothDetailRow = New Reporting.Row()
        bothDetailCell1 = New Reporting.Cell()
        bothDetailCell2 = New Reporting.Cell()
        bothDetailCell3 = New Reporting.Cell()
        bothDetailCell4 = New Reporting.Cell()
        bothDetailCell5 = New Reporting.Cell()
        bothGroupRow = New Reporting.Row()
        bothGroupCell1 = New Reporting.Cell()
        bothGroupCell2 = New Reporting.Cell()
        bothGroupCell3 = New Reporting.Cell()
        bothGroupCell4 = New Reporting.Cell()
        bothGroupCell5 = New Reporting.Cell()
        bothGroupInfo = New Reporting.GroupInfo()
        bothHeaderRow = New Reporting.Row()
        bothHeaderCell1 = New Reporting.Cell()
        bothHeaderCell2 = New Reporting.Cell()
        bothHeaderCell3 = New Reporting.Cell()
        bothHeaderCell4 = New Reporting.Cell()
        bothHeaderCell5 = New Reporting.Cell()
        ' Each Set helper stores a newly built DevComponents or Reporting object on Me, and every
        ' later Get helper with the same stem reads it back. This block must therefore stay ahead
        ' of all configuration and of every suspend call that follows.
        SetToolBar(Me, New DevComponents.DotNetBar.Bar())
        SetCheckDiffButton(Me, New DevComponents.DotNetBar.ButtonItem())
        SetReport(Me, New Reporting.Report())
        SetNavigationPane(Me, New DevComponents.DotNetBar.NavigationPane())
        SetNavigationPanePanel(Me, New DevComponents.DotNetBar.NavigationPanePanel())
        SetButtonItem(Me, New DevComponents.DotNetBar.ButtonItem())
        SetSecondNavigationPanePanel(Me, New DevComponents.DotNetBar.NavigationPanePanel())
        SetSecondNavigationPane(Me, New DevComponents.DotNetBar.NavigationPane())
        SetThirdNavigationPanePanel(Me, New DevComponents.DotNetBar.NavigationPanePanel())
        SetExcelOnlyReport(Me, New Reporting.Report())
        SetThirdButtonItem(Me, New DevComponents.DotNetBar.ButtonItem())
        SetFourthNavigationPanePanel(Me, New DevComponents.DotNetBar.NavigationPanePanel())
        SetWordOnlyReport(Me, New Reporting.Report())
        SetFourthButtonItem(Me, New DevComponents.DotNetBar.ButtonItem())
        SetFifthNavigationPanePanel(Me, New DevComponents.DotNetBar.NavigationPanePanel())
        SetBothReport(Me, New Reporting.Report())
        SetFifthButtonItem(Me, New DevComponents.DotNetBar.ButtonItem())
        SetSecondButtonItem(Me, New DevComponents.DotNetBar.ButtonItem())
        ' StyleManager is a component rather than a control. It is therefore tied to the
        ' components container instead of being added to any control collection.
        ApplyStyle(Me, New DevComponents.DotNetBar.StyleManager(Me._components))
        SetUpdateDiffTable(Me, New DevComponents.DotNetBar.ButtonItem())
        ' Initialization is opened on the toolbar and the four reports, and layout is suspended on
        ' both navigation panes, all five page panels and finally the pane itself, so that the
        ' long run of property changes below happens before any of them is laid out. Every call in
        ' this block has a partner at the end of the method in the same order, so add or remove
        ' both together when a control changes.
        BeginInitObject(GetToolBar(Me))
        BeginInitObject(GetReport(Me))
        SuspendNavigationPaneLayout(GetNavigationPane(Me))
        SuspendControlLayout(GetNavigationPanePanel(Me))
        SuspendControlLayout(GetSecondNavigationPanePanel(Me))
        SuspendNavigationPaneLayout(GetSecondNavigationPane(Me))
        SuspendControlLayout(GetThirdNavigationPanePanel(Me))
        BeginInitObject(GetExcelOnlyReport(Me))
        SuspendControlLayout(GetFourthNavigationPanePanel(Me))
        BeginInitObject(GetWordOnlyReport(Me))
        SuspendControlLayout(GetFifthNavigationPanePanel(Me))
        BeginInitObject(GetBothReport(Me))
        ' The pane itself is suspended last, after every child, and is resumed last at the end of
        ' the method.
        SuspendHostLayout(Me)
        '
        'ToolBar
        '
        SetBarAntiAlias(GetToolBar(Me), True)
        SetBarBackColor(GetToolBar(Me), GetWhiteColor())
        SetBarDock(GetToolBar(Me), System.Windows.Forms.DockStyle.Top)
        ' The toolbar uses font family id 46644, while the reports and the pane use 46974.
        SetBarFont(GetToolBar(Me), New System.Drawing.Font(CStr(GetStringById(46644)), 9.0F))
        SetBarIsMaximized(GetToolBar(Me), False)
        ' The toolbar's only item is CheckDiffButton. AddSubItems takes an array, so any further
        ' toolbar buttons belong in this same array, in display order.
        AddSubItems(GetBarItems(GetToolBar(Me)), New DevComponents.DotNetBar.BaseItem() {GetCheckDiffButton(Me)})
        SetBarLocation(GetToolBar(Me), New System.Drawing.Point(0, 0))
        SetBarName(GetToolBar(Me), GetStringById(46684))
        SetBarSize(GetToolBar(Me), New System.Drawing.Size(406, 33))
        SetBarStretch(GetToolBar(Me), True)
        SetBarStyle(GetToolBar(Me), DevComponents.DotNetBar.eDotNetBarStyle.OfficeMobile2014)
        SetBarTabIndex(GetToolBar(Me), 0)
        SetBarTabStop(GetToolBar(Me), False)
        SetBarText(GetToolBar(Me), GetStringById(46684))
        '
        'CheckDiffButton
        '
        SetBaseItemName(GetCheckDiffButton(Me), GetStringById(54316))
        SetButtonSymbol(GetCheckDiffButton(Me), GetStringById(54338))
        SetButtonSymbolColor(GetCheckDiffButton(Me), GetGreenColor())
        SetButtonSymbolSize(GetCheckDiffButton(Me), 12.0F)
        SetButtonText(GetCheckDiffButton(Me), GetStringById(54344))
        '
        'Report
        '
        SetReportBackColor(GetReport(Me), GetWhiteColor())
        SetColumnName(reportColumn1, GetStringById(47420))
        SetColumnVisible(reportColumn1, False)
        SetColumnWidth(reportColumn1, 0)
        SetColumnName(reportColumn2, GetStringById(47402))
        SetColumnWidth(reportColumn2, 78)
        SetColumnName(reportColumn3, GetStringById(47384))
        SetColumnWidth(reportColumn3, 60)
        SetColumnName(reportColumn4, GetStringById(47438))
        SetColumnWidth(reportColumn4, 123)
        SetColumnName(reportColumn5, GetStringById(47474))
        SetColumnWidth(reportColumn5, 138)
        AddColumns(GetReportColumns(GetReport(Me)), New Reporting.Column() {reportColumn1, reportColumn2, reportColumn3, reportColumn4, reportColumn5})
        ' Detail cells line up with columns by position in the array passed to AddCells: cell 1
        ' sits under column 1, and so on. Each cell binds to a data field named by a string id.
        ' Each uses the 8-point font from family id 46974, one point smaller than the report's own
        ' 9-point font.
        SetCellAlignment(reportDetailCell1, System.Drawing.StringAlignment.Center)
        SetCellDataField(reportDetailCell1, GetStringById(54370))
        SetCellFont(reportDetailCell1, New System.Drawing.Font(CStr(GetStringById(46974)), 8.0F))
        SetCellDataField(reportDetailCell2, GetStringById(54394))
        SetCellFont(reportDetailCell2, New System.Drawing.Font(CStr(GetStringById(46974)), 8.0F))
        SetCellAlignment(reportDetailCell3, System.Drawing.StringAlignment.Center)
        ' Only the third detail cell gets a non-default draw mode, cast from the number 1. Like
        ' the first cell, it is also centered.
        SetCellDrawMode(reportDetailCell3, CType(1, Reporting.CellDrawMode))
        SetCellDataField(reportDetailCell3, GetStringById(54406))
        SetCellFont(reportDetailCell3, New System.Drawing.Font(CStr(GetStringById(46974)), 8.0F))
        SetCellDataField(reportDetailCell4, GetStringById(54430))
        SetCellFont(reportDetailCell4, New System.Drawing.Font(CStr(GetStringById(46974)), 8.0F))
        SetCellDataField(reportDetailCell5, GetStringById(54444))
        SetCellFont(reportDetailCell5, New System.Drawing.Font(CStr(GetStringById(46974)), 8.0F))
        ' A row height of 28 is used for the detail and header rows of all four reports. The group
        ' header rows of the three nested reports use 40 instead.
        AddCells(GetRowCells(reportDetailRow), New Reporting.Cell() {reportDetailCell1, reportDetailCell2, reportDetailCell3, reportDetailCell4, reportDetailCell5})
        SetRowHeight(reportDetailRow, 28)
        AddRows(GetDetailRows(GetReport(Me)), New Reporting.Row() {reportDetailRow})
        SetControlDock(GetReport(Me), System.Windows.Forms.DockStyle.Fill)
        ' Two fixed columns here cover the hidden first column and the visible second one. The
        ' three nested reports fix only one column, their hidden first one.
        SetFixedColumnCount(GetReport(Me), 2)
        SetReportFont(GetReport(Me), New System.Drawing.Font(CStr(GetStringById(46974)), 9.0F))
        ' The group header row paints all five cells azure and puts the formula from id 53968 in
        ' the second cell. The same formula id fills the second group cell of every report in this
        ' method.
        SetCellBackColor(reportGroupCell1, GetAzureColor())
        SetCellBackColor(reportGroupCell2, GetAzureColor())
        SetCellFormula(reportGroupCell2, GetStringById(53968))
        SetCellBackColor(reportGroupCell3, GetAzureColor())
        SetCellBackColor(reportGroupCell4, GetAzureColor())
        SetCellBackColor(reportGroupCell5, GetAzureColor())
        AddCells(GetRowCells(reportGroupRow), New Reporting.Cell() {reportGroupCell1, reportGroupCell2, reportGroupCell3, reportGroupCell4, reportGroupCell5})
        ' The group row and its GroupInfo are both given name id 54456, so their names match. The
        ' three nested reports pair id 54024 the same way. Change both sides together if either is
        ' renamed.
        SetRowGroupName(reportGroupRow, GetStringById(54456))
        SetRowHeight(reportGroupRow, 28)
        AddRows(GetGroupHeaderRows(GetReport(Me)), New Reporting.Row() {reportGroupRow})
        ' All four reports group on the same expression id 54464 with a group header included. In
        ' each report, rows that share a group value therefore fall under one group header row
        ' built from the row defined above.
        SetGroupExpression(reportGroupInfo, GetStringById(54464))
        SetIncludeGroupHeader(reportGroupInfo, True)
        SetGroupInfoName(reportGroupInfo, GetStringById(54456))
        ' GroupInfos is reached through a cast to Reporting.ReportBase, because no helper wraps
        ' it. The GroupInfo is added only after its named header row is already in the group
        ' header rows.
        CType(GetReport(Me), Reporting.ReportBase).GroupInfos.Add(reportGroupInfo)
        ' The group tree is drawn in column index 1, the first visible column, because index 0 is
        ' hidden with zero width. The three nested reports use the same index for the same reason.
        SetGroupTreeStyleColumnIndex(GetReport(Me), 1)
        ' Header cells are centered and azure. The first shows text id 54456, the same id used as
        ' the group name. Cells 4 and 5 show ids 54430 and 54444, the same ids their detail cells
        ' use as data fields, so those two headers read exactly as the bound field names.
        SetCellAlignment(reportHeaderCell1, System.Drawing.StringAlignment.Center)
        SetCellBackColor(reportHeaderCell1, GetAzureColor())
        SetCellValue(reportHeaderCell1, GetStringById(54456))
        SetCellAlignment(reportHeaderCell2, System.Drawing.StringAlignment.Center)
        SetCellBackColor(reportHeaderCell2, GetAzureColor())
        SetCellValue(reportHeaderCell2, GetStringById(54476))
        SetCellAlignment(reportHeaderCell3, System.Drawing.StringAlignment.Center)
        SetCellBackColor(reportHeaderCell3, GetAzureColor())
        ' The third header cell uses a 6-point font, two points smaller than the detail text, and
        ' its column is only 60 pixels wide.
        SetCellFont(reportHeaderCell3, New System.Drawing.Font(CStr(GetStringById(46974)), 6.0F))
        SetCellValue(reportHeaderCell3, GetStringById(54486))
        SetCellAlignment(reportHeaderCell4, System.Drawing.StringAlignment.Center)
        SetCellBackColor(reportHeaderCell4, GetAzureColor())
        SetCellValue(reportHeaderCell4, GetStringById(54430))
        SetCellAlignment(reportHeaderCell5, System.Drawing.StringAlignment.Center)
        SetCellBackColor(reportHeaderCell5, GetAzureColor())
        SetCellValue(reportHeaderCell5, GetStringById(54444))
        AddCells(GetRowCells(reportHeaderRow), New Reporting.Cell() {reportHeaderCell1, reportHeaderCell2, reportHeaderCell3, reportHeaderCell4, reportHeaderCell5})
        SetRowHeight(reportHeaderRow, 28)
        AddRows(GetHeaderRows(GetReport(Me)), New Reporting.Row() {reportHeaderRow})
        ' The report sits at 0,0 but is docked Fill inside NavigationPanePanel. Its 404 by 675
        ' size is therefore the page's own size, and docking keeps the two equal when the pane is
        ' resized.
        SetControlLocation(GetReport(Me), New System.Drawing.Point(0, 0))
        SetControlName(GetReport(Me), GetStringById(47736))
        ' Print margins of 50 on every side are applied identically to all four reports.
        SetPrintMargins(GetReport(Me), New System.Drawing.Printing.Margins(50, 50, 50, 50))
        SetShowSeriesHeader(GetReport(Me), False)
        SetControlSize(GetReport(Me), New System.Drawing.Size(404, 675))
        SetControlTabIndex(GetReport(Me), 1)
        SetReportText(GetReport(Me), GetStringById(47736))
        '
        'NavigationPane
        '
        SetControlBackColor(GetNavigationPane(Me), GetWhiteColor())
        SetNavigationAddRemoveVisible(GetNavigationPane(Me), False)
        SetNavigationItemVisible(GetNavigationPane(Me), False)
        SetNavigationNavOptionsVisible(GetNavigationPane(Me), False)
        SetNavigationShowHideVisible(GetNavigationPane(Me), False)
        ' The outer pane's pages are NavigationPanePanel, which holds the main report, and
        ' SecondNavigationPanePanel, which holds the nested pane. Each page is tied to its button
        ' below through the panel's parent item.
        AddControlToCollection(GetChildControls(GetNavigationPane(Me)), GetNavigationPanePanel(Me))
        AddControlToCollection(GetChildControls(GetNavigationPane(Me)), GetSecondNavigationPanePanel(Me))
        SetControlDock(GetNavigationPane(Me), System.Windows.Forms.DockStyle.Fill)
        SetControlForeColor(GetNavigationPane(Me), GetBlackColor())
        SetNavigationItemPaddingBottom(GetNavigationPane(Me), 2)
        SetNavigationItemPaddingTop(GetNavigationPane(Me), 2)
        AddSubItems(GetNavigationItems(GetNavigationPane(Me)), New DevComponents.DotNetBar.BaseItem() {GetFirstButtonItem(Me), GetSecondButtonItem(Me)})
        ' Placed at y = 33, directly under the 33-pixel toolbar, and 799 high, so 33 + 799 = 832
        ' fills the pane's client height exactly.
        SetControlLocation(GetNavigationPane(Me), New System.Drawing.Point(0, 33))
        SetControlName(GetNavigationPane(Me), GetStringById(47254))
        ' The page size follows from this height. 799 minus 2 for the one-pixel padding at top and
        ' bottom, minus the 122 nav bar height, gives 675. 406 minus 2 gives 404. That 404 by 675
        ' is the size given to both outer pages and to the main report and nested pane inside
        ' them.
        SetNavigationBarHeight(GetNavigationPane(Me), 122)
        SetControlPadding(GetNavigationPane(Me), New System.Windows.Forms.Padding(1))
        SetControlSize(GetNavigationPane(Me), New System.Drawing.Size(406, 799))
        SetNavigationStyle(GetNavigationPane(Me), DevComponents.DotNetBar.eDotNetBarStyle.OfficeMobile2014)
        SetControlTabIndex(GetNavigationPane(Me), 2)
        '
        'NavigationPane.TitlePanel
        '
        SetPanelColorSchemeStyle(GetNavigationTitlePanel(GetNavigationPane(Me)), DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled)
        SetPanelDisabledBackColor(GetNavigationTitlePanel(GetNavigationPane(Me)), System.Drawing.Color.Empty)
        SetControlDock(GetNavigationTitlePanel(GetNavigationPane(Me)), System.Windows.Forms.DockStyle.Top)
        SetControlFont(GetNavigationTitlePanel(GetNavigationPane(Me)), New System.Drawing.Font(CStr(GetStringById(47288)), 12.0F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CByte(0)))
        SetControlLocation(GetNavigationTitlePanel(GetNavigationPane(Me)), New System.Drawing.Point(1, 1))
        SetControlName(GetNavigationTitlePanel(GetNavigationPane(Me)), GetStringById(47304))
        SetControlSize(GetNavigationTitlePanel(GetNavigationPane(Me)), New System.Drawing.Size(404, 24))
        SetColorExSchemePart(GetItemStyleBackColor1(GetPanelStyle(GetNavigationTitlePanel(GetNavigationPane(Me)))), DevComponents.DotNetBar.eColorSchemePart.PanelBackground)
        ' Back colour 1, border colour and text colour take scheme parts of the current colour
        ' table, while back colour 2 is a fixed RGB value and so does not follow the scheme.
        SetColorExColor(GetItemStyleBackColor2(GetPanelStyle(GetNavigationTitlePanel(GetNavigationPane(Me)))), CreateColorFromArgb(3, 56, 148))
        SetItemStyleBorder(GetPanelStyle(GetNavigationTitlePanel(GetNavigationPane(Me))), DevComponents.DotNetBar.eBorderType.RaisedInner)
        SetColorExSchemePart(GetItemStyleBorderColor(GetPanelStyle(GetNavigationTitlePanel(GetNavigationPane(Me)))), DevComponents.DotNetBar.eColorSchemePart.PanelBorder)
        SetItemStyleBorderSide(GetPanelStyle(GetNavigationTitlePanel(GetNavigationPane(Me))), DevComponents.DotNetBar.eBorderSide.Bottom)
        SetColorExSchemePart(GetItemStyleForeColor(GetPanelStyle(GetNavigationTitlePanel(GetNavigationPane(Me)))), DevComponents.DotNetBar.eColorSchemePart.PanelText)
        SetItemStyleGradientAngle(GetPanelStyle(GetNavigationTitlePanel(GetNavigationPane(Me))), 90)
        SetItemStyleMarginLeft(GetPanelStyle(GetNavigationTitlePanel(GetNavigationPane(Me))), 4)
        SetControlTabIndex(GetNavigationTitlePanel(GetNavigationPane(Me)), 0)
        SetPanelText(GetNavigationTitlePanel(GetNavigationPane(Me)), GetStringById(54500))
        ' The title panel is hidden. Its text id 54500 is also FirstButtonItem's text.
        SetControlVisible(GetNavigationTitlePanel(GetNavigationPane(Me)), False)
        '
        'NavigationPanePanel
        '
        SetPanelColorSchemeStyle(GetNavigationPanePanel(Me), DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled)
        AddControlToCollection(GetChildControls(GetNavigationPanePanel(Me)), GetReport(Me))
        SetPanelDisabledBackColor(GetNavigationPanePanel(Me), System.Drawing.Color.Empty)
        SetControlDock(GetNavigationPanePanel(Me), System.Windows.Forms.DockStyle.Fill)
        SetControlLocation(GetNavigationPanePanel(Me), New System.Drawing.Point(1, 1))
        SetControlName(GetNavigationPanePanel(Me), GetStringById(47340))
        SetPanelParentItem(GetNavigationPanePanel(Me), GetFirstButtonItem(Me))
        SetControlSize(GetNavigationPanePanel(Me), New System.Drawing.Size(404, 675))
        ' Every page panel in this method gets the same style block: centered alignment, back,
        ' border and text colours from scheme parts, and a 90-degree gradient. Only names, sizes,
        ' tab indices, the child control and the parent item differ between them.
        SetItemStyleAlignment(GetPanelStyle(GetNavigationPanePanel(Me)), System.Drawing.StringAlignment.Center)
        SetColorExSchemePart(GetItemStyleBackColor1(GetPanelStyle(GetNavigationPanePanel(Me))), DevComponents.DotNetBar.eColorSchemePart.PanelBackground)
        SetColorExSchemePart(GetItemStyleBorderColor(GetPanelStyle(GetNavigationPanePanel(Me))), DevComponents.DotNetBar.eColorSchemePart.PanelBorder)
        SetColorExSchemePart(GetItemStyleForeColor(GetPanelStyle(GetNavigationPanePanel(Me))), DevComponents.DotNetBar.eColorSchemePart.PanelText)
        SetItemStyleGradientAngle(GetPanelStyle(GetNavigationPanePanel(Me)), 90)
        SetControlTabIndex(GetNavigationPanePanel(Me), 5)
        '
        'FirstButtonItem
        '
        SetButtonItemStyle(GetFirstButtonItem(Me), DevComponents.DotNetBar.eButtonStyle.ImageAndText)
        SetButtonItemChecked(GetFirstButtonItem(Me), True)
        SetButtonItemImage(GetFirstButtonItem(Me), GetResourceObject(resources, GetStringById(54512)))
        SetBaseItemName(GetFirstButtonItem(Me), GetStringById(54550))
        SetButtonItemOptionGroup(GetFirstButtonItem(Me), GetStringById(48664))
        SetButtonSymbol(GetFirstButtonItem(Me), GetStringById(54576))
        ' FirstButtonItem and SecondButtonItem both use a Material symbol in RGB 0, 64, 0 at size
        ' 14, two points larger than the symbols on the nested pane's buttons.
        SetButtonSymbolColor(GetFirstButtonItem(Me), CreateColorFromArgb(0, 64, 0))
        SetButtonItemSymbolSet(GetFirstButtonItem(Me), DevComponents.DotNetBar.eSymbolSet.Material)
        SetButtonSymbolSize(GetFirstButtonItem(Me), 14.0F)
        SetButtonText(GetFirstButtonItem(Me), GetStringById(54500))
        SetBaseItemTooltip(GetFirstButtonItem(Me), GetStringById(54590))
        '
        'SecondNavigationPanePanel
        '
        SetPanelColorSchemeStyle(GetSecondNavigationPanePanel(Me), DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled)
        AddControlToCollection(GetChildControls(GetSecondNavigationPanePanel(Me)), GetSecondNavigationPane(Me))
        SetPanelDisabledBackColor(GetSecondNavigationPanePanel(Me), System.Drawing.Color.Empty)
        SetControlDock(GetSecondNavigationPanePanel(Me), System.Windows.Forms.DockStyle.Fill)
        SetControlLocation(GetSecondNavigationPanePanel(Me), New System.Drawing.Point(1, 1))
        SetControlName(GetSecondNavigationPanePanel(Me), GetStringById(48686))
        SetPanelParentItem(GetSecondNavigationPanePanel(Me), GetSecondButtonItem(Me))
        SetControlSize(GetSecondNavigationPanePanel(Me), New System.Drawing.Size(404, 675))
        SetItemStyleAlignment(GetPanelStyle(GetSecondNavigationPanePanel(Me)), System.Drawing.StringAlignment.Center)
        SetColorExSchemePart(GetItemStyleBackColor1(GetPanelStyle(GetSecondNavigationPanePanel(Me))), DevComponents.DotNetBar.eColorSchemePart.PanelBackground)
        SetColorExSchemePart(GetItemStyleBorderColor(GetPanelStyle(GetSecondNavigationPanePanel(Me))), DevComponents.DotNetBar.eColorSchemePart.PanelBorder)
        SetColorExSchemePart(GetItemStyleForeColor(GetPanelStyle(GetSecondNavigationPanePanel(Me))), DevComponents.DotNetBar.eColorSchemePart.PanelText)
        SetItemStyleGradientAngle(GetPanelStyle(GetSecondNavigationPanePanel(Me)), 90)
        SetControlTabIndex(GetSecondNavigationPanePanel(Me), 9)
        '
        'SecondNavigationPane
        '
        SetControlBackColor(GetSecondNavigationPane(Me), GetWhiteColor())
        SetNavigationAddRemoveVisible(GetSecondNavigationPane(Me), False)
        SetNavigationItemVisible(GetSecondNavigationPane(Me), False)
        SetNavigationNavOptionsVisible(GetSecondNavigationPane(Me), False)
        SetNavigationShowHideVisible(GetSecondNavigationPane(Me), False)
        ' The nested pane's pages, in order, are ThirdNavigationPanePanel with ExcelOnlyReport,
        ' FourthNavigationPanePanel with WordOnlyReport, and FifthNavigationPanePanel with
        ' BothReport. Its navigation items list ThirdButtonItem, FourthButtonItem and
        ' FifthButtonItem in the same order.
        AddControlToCollection(GetChildControls(GetSecondNavigationPane(Me)), GetThirdNavigationPanePanel(Me))
        AddControlToCollection(GetChildControls(GetSecondNavigationPane(Me)), GetFourthNavigationPanePanel(Me))
        AddControlToCollection(GetChildControls(GetSecondNavigationPane(Me)), GetFifthNavigationPanePanel(Me))
        SetControlDock(GetSecondNavigationPane(Me), System.Windows.Forms.DockStyle.Fill)
        SetControlForeColor(GetSecondNavigationPane(Me), GetBlackColor())
        SetNavigationItemPaddingBottom(GetSecondNavigationPane(Me), 2)
        SetNavigationItemPaddingTop(GetSecondNavigationPane(Me), 2)
        AddSubItems(GetNavigationItems(GetSecondNavigationPane(Me)), New DevComponents.DotNetBar.BaseItem() {GetThirdButtonItem(Me), GetFourthButtonItem(Me), GetFifthButtonItem(Me)})
        SetControlLocation(GetSecondNavigationPane(Me), New System.Drawing.Point(0, 0))
        SetControlName(GetSecondNavigationPane(Me), GetStringById(54634))
        ' The nav bar height is 145, taller than the outer pane's 122, and this pane carries three
        ' buttons rather than two. Changing it changes the 528 page height shared by all three
        ' nested report pages.
        SetNavigationBarHeight(GetSecondNavigationPane(Me), 145)
        SetControlPadding(GetSecondNavigationPane(Me), New System.Windows.Forms.Padding(1))
        SetControlSize(GetSecondNavigationPane(Me), New System.Drawing.Size(404, 675))
        SetNavigationStyle(GetSecondNavigationPane(Me), DevComponents.DotNetBar.eDotNetBarStyle.OfficeMobile2014)
        SetControlTabIndex(GetSecondNavigationPane(Me), 28)
        '
        'SecondNavigationPane.TitlePanel
        '
        SetPanelColorSchemeStyle(GetNavigationTitlePanel(GetSecondNavigationPane(Me)), DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled)
        SetPanelDisabledBackColor(GetNavigationTitlePanel(GetSecondNavigationPane(Me)), System.Drawing.Color.Empty)
        SetControlDock(GetNavigationTitlePanel(GetSecondNavigationPane(Me)), System.Windows.Forms.DockStyle.Top)
        SetControlFont(GetNavigationTitlePanel(GetSecondNavigationPane(Me)), New System.Drawing.Font(CStr(GetStringById(47288)), 12.0F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CByte(0)))
        SetControlLocation(GetNavigationTitlePanel(GetSecondNavigationPane(Me)), New System.Drawing.Point(1, 1))
        SetControlName(GetNavigationTitlePanel(GetSecondNavigationPane(Me)), GetStringById(47304))
        SetControlSize(GetNavigationTitlePanel(GetSecondNavigationPane(Me)), New System.Drawing.Size(216, 24))
        SetColorExSchemePart(GetItemStyleBackColor1(GetPanelStyle(GetNavigationTitlePanel(GetSecondNavigationPane(Me)))), DevComponents.DotNetBar.eColorSchemePart.PanelBackground)
        SetColorExColor(GetItemStyleBackColor2(GetPanelStyle(GetNavigationTitlePanel(GetSecondNavigationPane(Me)))), CreateColorFromArgb(3, 56, 148))
        SetItemStyleBorder(GetPanelStyle(GetNavigationTitlePanel(GetSecondNavigationPane(Me))), DevComponents.DotNetBar.eBorderType.RaisedInner)
        SetColorExSchemePart(GetItemStyleBorderColor(GetPanelStyle(GetNavigationTitlePanel(GetSecondNavigationPane(Me)))), DevComponents.DotNetBar.eColorSchemePart.PanelBorder)
        SetItemStyleBorderSide(GetPanelStyle(GetNavigationTitlePanel(GetSecondNavigationPane(Me))), DevComponents.DotNetBar.eBorderSide.Bottom)
        SetColorExSchemePart(GetItemStyleForeColor(GetPanelStyle(GetNavigationTitlePanel(GetSecondNavigationPane(Me)))), DevComponents.DotNetBar.eColorSchemePart.PanelText)
        SetItemStyleGradientAngle(GetPanelStyle(GetNavigationTitlePanel(GetSecondNavigationPane(Me))), 90)
        SetItemStyleMarginLeft(GetPanelStyle(GetNavigationTitlePanel(GetSecondNavigationPane(Me))), 4)
        SetControlTabIndex(GetNavigationTitlePanel(GetSecondNavigationPane(Me)), 0)
        ' Its text id 54668 is shared with ThirdButtonItem.
        SetPanelText(GetNavigationTitlePanel(GetSecondNavigationPane(Me)), GetStringById(54668))
        SetControlVisible(GetNavigationTitlePanel(GetSecondNavigationPane(Me)), False)
        '
        'ThirdNavigationPanePanel
        '
        SetPanelColorSchemeStyle(GetThirdNavigationPanePanel(Me), DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled)
        AddControlToCollection(GetChildControls(GetThirdNavigationPanePanel(Me)), GetExcelOnlyReport(Me))
        SetPanelDisabledBackColor(GetThirdNavigationPanePanel(Me), System.Drawing.Color.Empty)
        SetControlDock(GetThirdNavigationPanePanel(Me), System.Windows.Forms.DockStyle.Fill)
        SetControlLocation(GetThirdNavigationPanePanel(Me), New System.Drawing.Point(1, 1))
        SetControlName(GetThirdNavigationPanePanel(Me), GetStringById(54696))
        SetPanelParentItem(GetThirdNavigationPanePanel(Me), GetThirdButtonItem(Me))
        SetControlSize(GetThirdNavigationPanePanel(Me), New System.Drawing.Size(402, 528))
        SetItemStyleAlignment(GetPanelStyle(GetThirdNavigationPanePanel(Me)), System.Drawing.StringAlignment.Center)
        SetColorExSchemePart(GetItemStyleBackColor1(GetPanelStyle(GetThirdNavigationPanePanel(Me))), DevComponents.DotNetBar.eColorSchemePart.PanelBackground)
        SetColorExSchemePart(GetItemStyleBorderColor(GetPanelStyle(GetThirdNavigationPanePanel(Me))), DevComponents.DotNetBar.eColorSchemePart.PanelBorder)
        SetColorExSchemePart(GetItemStyleForeColor(GetPanelStyle(GetThirdNavigationPanePanel(Me))), DevComponents.DotNetBar.eColorSchemePart.PanelText)
        SetItemStyleGradientAngle(GetPanelStyle(GetThirdNavigationPanePanel(Me)), 90)
        SetControlTabIndex(GetThirdNavigationPanePanel(Me), 5)
        '
        'ExcelOnlyReport
        '
        SetReportBackColor(GetExcelOnlyReport(Me), GetWhiteColor())
        ' Column names reuse ids from the main report: the hidden first column takes 47384, the
        ' main report's third column name, and the fourth takes 47402, the main report's second.
        SetColumnName(excelColumn1, GetStringById(47384))
        SetColumnVisible(excelColumn1, False)
        SetColumnWidth(excelColumn1, 0)
        SetColumnName(excelColumn2, GetStringById(53666))
        SetColumnWidth(excelColumn2, 151)
        SetColumnName(excelColumn3, GetStringById(47456))
        SetColumnWidth(excelColumn3, 104)
        SetColumnName(excelColumn4, GetStringById(47402))
        SetColumnWidth(excelColumn4, 79)
        SetColumnName(excelColumn5, GetStringById(53702))
        SetColumnVisible(excelColumn5, False)
        SetColumnWidth(excelColumn5, 0)
        AddColumns(GetReportColumns(GetExcelOnlyReport(Me)), New Reporting.Column() {excelColumn1, excelColumn2, excelColumn3, excelColumn4, excelColumn5})
        ' The first detail cell, under the hidden column, binds field id 53740 and has no font or
        ' format set. The second and third cells use text format 3, cast from a number, and the
        ' same 8-point font as the main report's cells.
        SetCellDataField(excelDetailCell1, GetStringById(53740))
        SetCellDataField(excelDetailCell2, GetStringById(54740))
        SetCellFont(excelDetailCell2, New System.Drawing.Font(CStr(GetStringById(46974)), 8.0F))
        SetCellTextFormat(excelDetailCell2, CType(3, Reporting.TextFormat))
        SetCellDataField(excelDetailCell3, GetStringById(54762))
        SetCellFont(excelDetailCell3, New System.Drawing.Font(CStr(GetStringById(46974)), 8.0F))
        SetCellTextFormat(excelDetailCell3, CType(3, Reporting.TextFormat))
        SetCellDataField(excelDetailCell4, GetStringById(54782))
        SetCellFont(excelDetailCell4, New System.Drawing.Font(CStr(GetStringById(46974)), 8.0F))
        SetCellDataField(excelDetailCell5, GetStringById(54800))
        AddCells(GetRowCells(excelDetailRow), New Reporting.Cell() {excelDetailCell1, excelDetailCell2, excelDetailCell3, excelDetailCell4, excelDetailCell5})
        SetRowHeight(excelDetailRow, 28)
        AddRows(GetDetailRows(GetExcelOnlyReport(Me)), New Reporting.Row() {excelDetailRow})
        SetControlDock(GetExcelOnlyReport(Me), System.Windows.Forms.DockStyle.Fill)
        ' With FixedColumnCount 1, only the hidden first column is fixed here, unlike the two
        ' fixed columns of the main report.
        SetFixedColumnCount(GetExcelOnlyReport(Me), 1)
        SetReportFont(GetExcelOnlyReport(Me), New System.Drawing.Font(CStr(GetStringById(46974)), 9.0F))
        ' The group header row merges its second, third and fourth cells into one band. Cells sit
        ' at indices 0 to 4. The second cell (index 1) merges from offset 0 to +2, ending at index
        ' 3. The fourth cell (index 3) merges from offset −2 to 0, starting at index 1. The third
        ' cell (index 2) ends at +1, which is also index 3. All three describe the same span,
        ' columns 1 to 3, and the row offsets of 0 keep the merge within one row. Change all three
        ' together.
        SetCellBackColor(excelGroupCell2, GetAzureColor())
        SetCellFont(excelGroupCell2, New System.Drawing.Font(CStr(GetStringById(46974)), 8.0F))
        SetCellFormula(excelGroupCell2, GetStringById(53968))
        SetCellIsMerge(excelGroupCell2, True)
        SetCellMergeEndColumnIndexDiffer(excelGroupCell2, 2)
        SetCellMergeEndRowIndexDiffer(excelGroupCell2, 0)
        SetCellMergeStartColumnIndexDiffer(excelGroupCell2, 0)
        SetCellMergeStartRowIndexDiffer(excelGroupCell2, 0)
        SetCellBackColor(excelGroupCell3, GetAzureColor())
        SetCellFont(excelGroupCell3, New System.Drawing.Font(CStr(GetStringById(46974)), 8.0F))
        SetCellFormula(excelGroupCell3, "")
        SetCellIsMerge(excelGroupCell3, True)
        ' The third cell gets an end column offset and row offsets, but no start column offset, so
        ' its start keeps the Reporting default.
        SetCellMergeEndColumnIndexDiffer(excelGroupCell3, 1)
        SetCellMergeEndRowIndexDiffer(excelGroupCell3, 0)
        SetCellMergeStartRowIndexDiffer(excelGroupCell3, 0)
        SetCellBackColor(excelGroupCell4, GetAzureColor())
        SetCellIsMerge(excelGroupCell4, True)
        SetCellMergeEndColumnIndexDiffer(excelGroupCell4, 0)
        SetCellMergeEndRowIndexDiffer(excelGroupCell4, 0)
        SetCellMergeStartColumnIndexDiffer(excelGroupCell4, -2)
        SetCellMergeStartRowIndexDiffer(excelGroupCell4, 0)
        ' The first and fifth group cells get no settings, yet they are still added so that the
        ' row keeps one cell per column, five in all.
        AddCells(GetRowCells(excelGroupRow), New Reporting.Cell() {excelGroupCell1, excelGroupCell2, excelGroupCell3, excelGroupCell4, excelGroupCell5})
        ' Row and GroupInfo share name id 54024, as in the other two nested reports. The group row
        ' is 40 pixels high rather than 28.
        SetRowGroupName(excelGroupRow, GetStringById(54024))
        SetRowHeight(excelGroupRow, 40)
        AddRows(GetGroupHeaderRows(GetExcelOnlyReport(Me)), New Reporting.Row() {excelGroupRow})
        SetGroupExpression(excelGroupInfo, GetStringById(54464))
        SetIncludeGroupHeader(excelGroupInfo, True)
        SetGroupInfoName(excelGroupInfo, GetStringById(54024))
        CType(GetExcelOnlyReport(Me), Reporting.ReportBase).GroupInfos.Add(excelGroupInfo)
        SetGroupTreeStyleColumnIndex(GetExcelOnlyReport(Me), 1)
        ' Header cells 2 to 4 are centered, azure and 8-point, with texts 54108, 54818 and 54830.
        ' Cells 1 and 5 sit over the hidden columns and are added unconfigured. WordOnlyReport and
        ' BothReport use the same three header texts.
        SetCellAlignment(excelHeaderCell2, System.Drawing.StringAlignment.Center)
        SetCellBackColor(excelHeaderCell2, GetAzureColor())
        SetCellFont(excelHeaderCell2, New System.Drawing.Font(CStr(GetStringById(46974)), 8.0F))
        SetCellValue(excelHeaderCell2, GetStringById(54108))
        SetCellAlignment(excelHeaderCell3, System.Drawing.StringAlignment.Center)
        SetCellBackColor(excelHeaderCell3, GetAzureColor())
        SetCellFont(excelHeaderCell3, New System.Drawing.Font(CStr(GetStringById(46974)), 8.0F))
        SetCellValue(excelHeaderCell3, GetStringById(54818))
        SetCellAlignment(excelHeaderCell4, System.Drawing.StringAlignment.Center)
        SetCellBackColor(excelHeaderCell4, GetAzureColor())
        SetCellFont(excelHeaderCell4, New System.Drawing.Font(CStr(GetStringById(46974)), 8.0F))
        SetCellValue(excelHeaderCell4, GetStringById(54830))
        AddCells(GetRowCells(excelHeaderRow), New Reporting.Cell() {excelHeaderCell1, excelHeaderCell2, excelHeaderCell3, excelHeaderCell4, excelHeaderCell5})
        SetRowHeight(excelHeaderRow, 28)
        AddRows(GetHeaderRows(GetExcelOnlyReport(Me)), New Reporting.Row() {excelHeaderRow})
        SetControlLocation(GetExcelOnlyReport(Me), New System.Drawing.Point(0, 0))
        ' Name id 54842 and report text 54868 are unique to ExcelOnlyReport. WordOnlyReport and
        ' BothReport share report text 54960.
        SetControlName(GetExcelOnlyReport(Me), GetStringById(54842))
        SetPrintMargins(GetExcelOnlyReport(Me), New System.Drawing.Printing.Margins(50, 50, 50, 50))
        SetShowSeriesHeader(GetExcelOnlyReport(Me), False)
        SetControlSize(GetExcelOnlyReport(Me), New System.Drawing.Size(402, 528))
        SetControlTabIndex(GetExcelOnlyReport(Me), 6)
        SetReportText(GetExcelOnlyReport(Me), GetStringById(54868))
        '
        'ThirdButtonItem
        '
        SetButtonItemStyle(GetThirdButtonItem(Me), DevComponents.DotNetBar.eButtonStyle.ImageAndText)
        SetButtonItemChecked(GetThirdButtonItem(Me), True)
        SetButtonItemImage(GetThirdButtonItem(Me), GetResourceObject(resources, GetStringById(48600)))
        SetBaseItemName(GetThirdButtonItem(Me), GetStringById(48638))
        SetButtonItemOptionGroup(GetThirdButtonItem(Me), GetStringById(48664))
        SetButtonSymbol(GetThirdButtonItem(Me), GetStringById(54886))
        SetButtonSymbolColor(GetThirdButtonItem(Me), GetMenuHighlightColor())
        SetButtonSymbolSize(GetThirdButtonItem(Me), 12.0F)
        SetButtonText(GetThirdButtonItem(Me), GetStringById(54668))
        '
        'FourthNavigationPanePanel
        '
        SetPanelColorSchemeStyle(GetFourthNavigationPanePanel(Me), DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled)
        AddControlToCollection(GetChildControls(GetFourthNavigationPanePanel(Me)), GetWordOnlyReport(Me))
        SetPanelDisabledBackColor(GetFourthNavigationPanePanel(Me), System.Drawing.Color.Empty)
        SetControlDock(GetFourthNavigationPanePanel(Me), System.Windows.Forms.DockStyle.Fill)
        SetControlLocation(GetFourthNavigationPanePanel(Me), New System.Drawing.Point(1, 1))
        SetControlName(GetFourthNavigationPanePanel(Me), GetStringById(54892))
        SetPanelParentItem(GetFourthNavigationPanePanel(Me), GetFourthButtonItem(Me))
        SetControlSize(GetFourthNavigationPanePanel(Me), New System.Drawing.Size(402, 528))
        SetItemStyleAlignment(GetPanelStyle(GetFourthNavigationPanePanel(Me)), System.Drawing.StringAlignment.Center)
        SetColorExSchemePart(GetItemStyleBackColor1(GetPanelStyle(GetFourthNavigationPanePanel(Me))), DevComponents.DotNetBar.eColorSchemePart.PanelBackground)
        SetColorExSchemePart(GetItemStyleBorderColor(GetPanelStyle(GetFourthNavigationPanePanel(Me))), DevComponents.DotNetBar.eColorSchemePart.PanelBorder)
        SetColorExSchemePart(GetItemStyleForeColor(GetPanelStyle(GetFourthNavigationPanePanel(Me))), DevComponents.DotNetBar.eColorSchemePart.PanelText)
        SetItemStyleGradientAngle(GetPanelStyle(GetFourthNavigationPanePanel(Me)), 90)
        SetControlTabIndex(GetFourthNavigationPanePanel(Me), 9)
        '
        'WordOnlyReport
        '
        SetReportBackColor(GetWordOnlyReport(Me), GetWhiteColor())
        SetColumnName(wordColumn1, GetStringById(47384))
        SetColumnVisible(wordColumn1, False)
        SetColumnWidth(wordColumn1, 0)
        SetColumnName(wordColumn2, GetStringById(53666))
        SetColumnWidth(wordColumn2, 123)
        SetColumnName(wordColumn3, GetStringById(47456))
        SetColumnWidth(wordColumn3, 80)
        SetColumnName(wordColumn4, GetStringById(47402))
        SetColumnWidth(wordColumn4, 154)
        AddColumns(GetReportColumns(GetWordOnlyReport(Me)), New Reporting.Column() {wordColumn1, wordColumn2, wordColumn3, wordColumn4})
        ' The detail cells repeat ExcelOnlyReport's first four bindings (53740, 54740, 54762,
        ' 54782) with the same fonts and text format, so both reports read the same fields from
        ' their data.
        SetCellDataField(wordDetailCell1, GetStringById(53740))
        SetCellDataField(wordDetailCell2, GetStringById(54740))
        SetCellFont(wordDetailCell2, New System.Drawing.Font(CStr(GetStringById(46974)), 8.0F))
        SetCellTextFormat(wordDetailCell2, CType(3, Reporting.TextFormat))
        SetCellDataField(wordDetailCell3, GetStringById(54762))
        SetCellFont(wordDetailCell3, New System.Drawing.Font(CStr(GetStringById(46974)), 8.0F))
        SetCellTextFormat(wordDetailCell3, CType(3, Reporting.TextFormat))
        SetCellDataField(wordDetailCell4, GetStringById(54782))
        SetCellFont(wordDetailCell4, New System.Drawing.Font(CStr(GetStringById(46974)), 8.0F))
        AddCells(GetRowCells(wordDetailRow), New Reporting.Cell() {wordDetailCell1, wordDetailCell2, wordDetailCell3, wordDetailCell4})
        SetRowHeight(wordDetailRow, 28)
        AddRows(GetDetailRows(GetWordOnlyReport(Me)), New Reporting.Row() {wordDetailRow})
        SetControlDock(GetWordOnlyReport(Me), System.Windows.Forms.DockStyle.Fill)
        SetFixedColumnCount(GetWordOnlyReport(Me), 1)
        SetReportFont(GetWordOnlyReport(Me), New System.Drawing.Font(CStr(GetStringById(46974)), 9.0F))
        ' The same three-cell merge as in ExcelOnlyReport: the second cell at index 1 plus 2 ends
        ' at 3, the fourth at index 3 minus 2 starts at 1, and the third ends at 2 + 1 = 3. With
        ' only four cells here, index 3 is the last column, so the merged band reaches the right
        ' edge.
        SetCellBackColor(wordGroupCell2, GetAzureColor())
        SetCellFont(wordGroupCell2, New System.Drawing.Font(CStr(GetStringById(46974)), 8.0F))
        SetCellFormula(wordGroupCell2, GetStringById(53968))
        SetCellIsMerge(wordGroupCell2, True)
        SetCellMergeEndColumnIndexDiffer(wordGroupCell2, 2)
        SetCellMergeEndRowIndexDiffer(wordGroupCell2, 0)
        SetCellMergeStartColumnIndexDiffer(wordGroupCell2, 0)
        SetCellMergeStartRowIndexDiffer(wordGroupCell2, 0)
        SetCellBackColor(wordGroupCell3, GetAzureColor())
        SetCellFont(wordGroupCell3, New System.Drawing.Font(CStr(GetStringById(46974)), 8.0F))
        SetCellFormula(wordGroupCell3, "")
        SetCellIsMerge(wordGroupCell3, True)
        SetCellMergeEndColumnIndexDiffer(wordGroupCell3, 1)
        SetCellMergeEndRowIndexDiffer(wordGroupCell3, 0)
        SetCellMergeStartRowIndexDiffer(wordGroupCell3, 0)
        SetCellBackColor(wordGroupCell4, GetAzureColor())
        SetCellIsMerge(wordGroupCell4, True)
        SetCellMergeEndColumnIndexDiffer(wordGroupCell4, 0)
        SetCellMergeEndRowIndexDiffer(wordGroupCell4, 0)
        SetCellMergeStartColumnIndexDiffer(wordGroupCell4, -2)
        SetCellMergeStartRowIndexDiffer(wordGroupCell4, 0)
        ' Four group cells, one per column. The first, over the hidden column, gets no settings.
        AddCells(GetRowCells(wordGroupRow), New Reporting.Cell() {wordGroupCell1, wordGroupCell2, wordGroupCell3, wordGroupCell4})
        SetRowGroupName(wordGroupRow, GetStringById(54024))
        SetRowHeight(wordGroupRow, 40)
        AddRows(GetGroupHeaderRows(GetWordOnlyReport(Me)), New Reporting.Row() {wordGroupRow})
        SetGroupExpression(wordGroupInfo, GetStringById(54464))
        SetIncludeGroupHeader(wordGroupInfo, True)
        SetGroupInfoName(wordGroupInfo, GetStringById(54024))
        CType(GetWordOnlyReport(Me), Reporting.ReportBase).GroupInfos.Add(wordGroupInfo)
        SetGroupTreeStyleColumnIndex(GetWordOnlyReport(Me), 1)
        SetCellAlignment(wordHeaderCell2, System.Drawing.StringAlignment.Center)
        SetCellBackColor(wordHeaderCell2, GetAzureColor())
        SetCellFont(wordHeaderCell2, New System.Drawing.Font(CStr(GetStringById(46974)), 8.0F))
        SetCellValue(wordHeaderCell2, GetStringById(54108))
        SetCellAlignment(wordHeaderCell3, System.Drawing.StringAlignment.Center)
        SetCellBackColor(wordHeaderCell3, GetAzureColor())
        SetCellFont(wordHeaderCell3, New System.Drawing.Font(CStr(GetStringById(46974)), 8.0F))
        SetCellValue(wordHeaderCell3, GetStringById(54818))
        SetCellAlignment(wordHeaderCell4, System.Drawing.StringAlignment.Center)
        SetCellBackColor(wordHeaderCell4, GetAzureColor())
        SetCellFont(wordHeaderCell4, New System.Drawing.Font(CStr(GetStringById(46974)), 8.0F))
        SetCellValue(wordHeaderCell4, GetStringById(54830))
        ' The header row has four cells. Only cells 2 to 4 are styled and given text, and the
        ' first, over the hidden column, is left unset.
        AddCells(GetRowCells(wordHeaderRow), New Reporting.Cell() {wordHeaderCell1, wordHeaderCell2, wordHeaderCell3, wordHeaderCell4})
        SetRowHeight(wordHeaderRow, 28)
        AddRows(GetHeaderRows(GetWordOnlyReport(Me)), New Reporting.Row() {wordHeaderRow})
        SetControlLocation(GetWordOnlyReport(Me), New System.Drawing.Point(0, 0))
        SetControlName(GetWordOnlyReport(Me), GetStringById(54936))
        SetPrintMargins(GetWordOnlyReport(Me), New System.Drawing.Printing.Margins(50, 50, 50, 50))
        SetShowSeriesHeader(GetWordOnlyReport(Me), False)
        SetControlSize(GetWordOnlyReport(Me), New System.Drawing.Size(402, 528))
        SetControlTabIndex(GetWordOnlyReport(Me), 6)
        SetReportText(GetWordOnlyReport(Me), GetStringById(54960))
        '
        'FourthButtonItem
        '
        SetButtonItemStyle(GetFourthButtonItem(Me), DevComponents.DotNetBar.eButtonStyle.ImageAndText)
        SetButtonItemImage(GetFourthButtonItem(Me), GetResourceObject(resources, GetStringById(49306)))
        SetBaseItemName(GetFourthButtonItem(Me), GetStringById(49344))
        SetButtonItemOptionGroup(GetFourthButtonItem(Me), GetStringById(48664))
        SetButtonSymbol(GetFourthButtonItem(Me), GetStringById(54978))
        SetButtonSymbolColor(GetFourthButtonItem(Me), CreateColorFromArgb(0, 192, 0))
        SetButtonSymbolSize(GetFourthButtonItem(Me), 12.0F)
        SetButtonText(GetFourthButtonItem(Me), GetStringById(54984))
        '
        'FifthNavigationPanePanel
        '
        SetPanelColorSchemeStyle(GetFifthNavigationPanePanel(Me), DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled)
        AddControlToCollection(GetChildControls(GetFifthNavigationPanePanel(Me)), GetBothReport(Me))
        SetPanelDisabledBackColor(GetFifthNavigationPanePanel(Me), System.Drawing.Color.Empty)
        SetControlDock(GetFifthNavigationPanePanel(Me), System.Windows.Forms.DockStyle.Fill)
        SetControlLocation(GetFifthNavigationPanePanel(Me), New System.Drawing.Point(1, 1))
        SetControlName(GetFifthNavigationPanePanel(Me), GetStringById(55012))
        SetPanelParentItem(GetFifthNavigationPanePanel(Me), GetFifthButtonItem(Me))
        SetControlSize(GetFifthNavigationPanePanel(Me), New System.Drawing.Size(402, 528))
        SetItemStyleAlignment(GetPanelStyle(GetFifthNavigationPanePanel(Me)), System.Drawing.StringAlignment.Center)
        SetColorExSchemePart(GetItemStyleBackColor1(GetPanelStyle(GetFifthNavigationPanePanel(Me))), DevComponents.DotNetBar.eColorSchemePart.PanelBackground)
        SetColorExSchemePart(GetItemStyleBorderColor(GetPanelStyle(GetFifthNavigationPanePanel(Me))), DevComponents.DotNetBar.eColorSchemePart.PanelBorder)
        SetColorExSchemePart(GetItemStyleForeColor(GetPanelStyle(GetFifthNavigationPanePanel(Me))), DevComponents.DotNetBar.eColorSchemePart.PanelText)
        SetItemStyleGradientAngle(GetPanelStyle(GetFifthNavigationPanePanel(Me)), 90)
        SetControlTabIndex(GetFifthNavigationPanePanel(Me), 13)
        '
        'BothReport
        '
        SetReportBackColor(GetBothReport(Me), GetWhiteColor())
        SetColumnName(bothColumn1, GetStringById(47384))
        SetColumnVisible(bothColumn1, False)
        SetColumnWidth(bothColumn1, 0)
        SetColumnName(bothColumn2, GetStringById(53666))
        SetColumnWidth(bothColumn2, 131)
        SetColumnName(bothColumn3, GetStringById(47456))
        SetColumnWidth(bothColumn3, 93)
        SetColumnName(bothColumn4, GetStringById(47402))
        SetColumnWidth(bothColumn4, 142)
        SetColumnName(bothColumn5, GetStringById(53702))
        SetColumnVisible(bothColumn5, False)
        SetColumnWidth(bothColumn5, 0)
        AddColumns(GetReportColumns(GetBothReport(Me)), New Reporting.Column() {bothColumn1, bothColumn2, bothColumn3, bothColumn4, bothColumn5})
        SetCellDataField(bothDetailCell1, GetStringById(53740))
        SetCellDataField(bothDetailCell2, GetStringById(54740))
        SetCellFont(bothDetailCell2, New System.Drawing.Font(CStr(GetStringById(46974)), 8.0F))
        SetCellTextFormat(bothDetailCell2, CType(3, Reporting.TextFormat))
        ' The only cell-level difference from ExcelOnlyReport is this azure back colour on the
        ' third detail cell, which applies to that cell in every detail row.
        SetCellBackColor(bothDetailCell3, GetAzureColor())
        SetCellDataField(bothDetailCell3, GetStringById(54762))
        SetCellFont(bothDetailCell3, New System.Drawing.Font(CStr(GetStringById(46974)), 8.0F))
        SetCellTextFormat(bothDetailCell3, CType(3, Reporting.TextFormat))
        SetCellDataField(bothDetailCell4, GetStringById(54782))
        SetCellFont(bothDetailCell4, New System.Drawing.Font(CStr(GetStringById(46974)), 8.0F))
        SetCellDataField(bothDetailCell5, GetStringById(54800))
        AddCells(GetRowCells(bothDetailRow), New Reporting.Cell() {bothDetailCell1, bothDetailCell2, bothDetailCell3, bothDetailCell4, bothDetailCell5})
        SetRowHeight(bothDetailRow, 28)
        AddRows(GetDetailRows(GetBothReport(Me)), New Reporting.Row() {bothDetailRow})
        SetControlDock(GetBothReport(Me), System.Windows.Forms.DockStyle.Fill)
        SetFixedColumnCount(GetBothReport(Me), 1)
        SetReportFont(GetBothReport(Me), New System.Drawing.Font(CStr(GetStringById(46974)), 9.0F))
        ' The same merge again: the second cell spans offsets 0 to +2, the fourth spans −2 to 0,
        ' and the third ends at +1. Together they give one band over columns 1 to 3.
        SetCellBackColor(bothGroupCell2, GetAzureColor())
        SetCellFont(bothGroupCell2, New System.Drawing.Font(CStr(GetStringById(46974)), 8.0F))
        SetCellFormula(bothGroupCell2, GetStringById(53968))
        SetCellIsMerge(bothGroupCell2, True)
        SetCellMergeEndColumnIndexDiffer(bothGroupCell2, 2)
        SetCellMergeEndRowIndexDiffer(bothGroupCell2, 0)
        SetCellMergeStartColumnIndexDiffer(bothGroupCell2, 0)
        SetCellMergeStartRowIndexDiffer(bothGroupCell2, 0)
        SetCellBackColor(bothGroupCell3, GetAzureColor())
        SetCellFont(bothGroupCell3, New System.Drawing.Font(CStr(GetStringById(46974)), 8.0F))
        SetCellFormula(bothGroupCell3, "")
        SetCellIsMerge(bothGroupCell3, True)
        SetCellMergeEndColumnIndexDiffer(bothGroupCell3, 1)
        SetCellMergeEndRowIndexDiffer(bothGroupCell3, 0)
        SetCellMergeStartRowIndexDiffer(bothGroupCell3, 0)
        SetCellBackColor(bothGroupCell4, GetAzureColor())
        SetCellIsMerge(bothGroupCell4, True)
        SetCellMergeEndColumnIndexDiffer(bothGroupCell4, 0)
        SetCellMergeEndRowIndexDiffer(bothGroupCell4, 0)
        SetCellMergeStartColumnIndexDiffer(bothGroupCell4, -2)
        SetCellMergeStartRowIndexDiffer(bothGroupCell4, 0)
        AddCells(GetRowCells(bothGroupRow), New Reporting.Cell() {bothGroupCell1, bothGroupCell2, bothGroupCell3, bothGroupCell4, bothGroupCell5})
        SetRowGroupName(bothGroupRow, GetStringById(54024))
        SetRowHeight(bothGroupRow, 40)
        AddRows(GetGroupHeaderRows(GetBothReport(Me)), New Reporting.Row() {bothGroupRow})
        SetGroupExpression(bothGroupInfo, GetStringById(54464))
        SetIncludeGroupHeader(bothGroupInfo, True)
        SetGroupInfoName(bothGroupInfo, GetStringById(54024))
        CType(GetBothReport(Me), Reporting.ReportBase).GroupInfos.Add(bothGroupInfo)
        SetGroupTreeStyleColumnIndex(GetBothReport(Me), 1)
        SetCellAlignment(bothHeaderCell2, System.Drawing.StringAlignment.Center)
        SetCellBackColor(bothHeaderCell2, GetAzureColor())
        SetCellFont(bothHeaderCell2, New System.Drawing.Font(CStr(GetStringById(46974)), 8.0F))
        SetCellValue(bothHeaderCell2, GetStringById(54108))
        SetCellAlignment(bothHeaderCell3, System.Drawing.StringAlignment.Center)
        SetCellBackColor(bothHeaderCell3, GetAzureColor())
        SetCellFont(bothHeaderCell3, New System.Drawing.Font(CStr(GetStringById(46974)), 8.0F))
        SetCellValue(bothHeaderCell3, GetStringById(54818))
        SetCellAlignment(bothHeaderCell4, System.Drawing.StringAlignment.Center)
        SetCellBackColor(bothHeaderCell4, GetAzureColor())
        SetCellFont(bothHeaderCell4, New System.Drawing.Font(CStr(GetStringById(46974)), 8.0F))
        SetCellValue(bothHeaderCell4, GetStringById(54830))
        AddCells(GetRowCells(bothHeaderRow), New Reporting.Cell() {bothHeaderCell1, bothHeaderCell2, bothHeaderCell3, bothHeaderCell4, bothHeaderCell5})
        SetRowHeight(bothHeaderRow, 28)
        AddRows(GetHeaderRows(GetBothReport(Me)), New Reporting.Row() {bothHeaderRow})
        SetControlLocation(GetBothReport(Me), New System.Drawing.Point(0, 0))
        ' Report name 55056 is used only here, while report text 54960 is shared with
        ' WordOnlyReport. The tab index is 5, where the other two nested reports use 6.
        SetControlName(GetBothReport(Me), GetStringById(55056))
        SetPrintMargins(GetBothReport(Me), New System.Drawing.Printing.Margins(50, 50, 50, 50))
        SetShowSeriesHeader(GetBothReport(Me), False)
        SetControlSize(GetBothReport(Me), New System.Drawing.Size(402, 528))
        SetControlTabIndex(GetBothReport(Me), 5)
        SetReportText(GetBothReport(Me), GetStringById(54960))
        '
        'FifthButtonItem
        '
        SetButtonItemStyle(GetFifthButtonItem(Me), DevComponents.DotNetBar.eButtonStyle.ImageAndText)
        SetButtonItemImage(GetFifthButtonItem(Me), GetResourceObject(resources, GetStringById(55076)))
        SetBaseItemName(GetFifthButtonItem(Me), GetStringById(46856))
        SetButtonItemOptionGroup(GetFifthButtonItem(Me), GetStringById(48664))
        SetButtonSymbol(GetFifthButtonItem(Me), GetStringById(54338))
        SetButtonSymbolColor(GetFifthButtonItem(Me), CreateColorFromArgb(0, 192, 0))
        SetButtonSymbolSize(GetFifthButtonItem(Me), 12.0F)
        SetButtonText(GetFifthButtonItem(Me), GetStringById(55114))
        '
        'SecondButtonItem
        '
        SetButtonItemStyle(GetSecondButtonItem(Me), DevComponents.DotNetBar.eButtonStyle.ImageAndText)
        SetButtonItemImage(GetSecondButtonItem(Me), GetResourceObject(resources, GetStringById(55126)))
        SetBaseItemName(GetSecondButtonItem(Me), GetStringById(54344))
        SetButtonItemOptionGroup(GetSecondButtonItem(Me), GetStringById(48664))
        SetButtonSymbol(GetSecondButtonItem(Me), GetStringById(55164))
        SetButtonSymbolColor(GetSecondButtonItem(Me), CreateColorFromArgb(0, 64, 0))
        SetButtonItemSymbolSet(GetSecondButtonItem(Me), DevComponents.DotNetBar.eSymbolSet.Material)
        SetButtonSymbolSize(GetSecondButtonItem(Me), 14.0F)
        SetButtonText(GetSecondButtonItem(Me), GetStringById(55178))
        SetBaseItemTooltip(GetSecondButtonItem(Me), GetStringById(55190))
        '
        'StyleManager
        '
        SetStyleManagerStyle(InvokeDiffTaskPaneMethod(Me), DevComponents.DotNetBar.eStyle.OfficeMobile2014)
        SetStyleManagerMetroColorParameters(InvokeDiffTaskPaneMethod(Me), New DevComponents.DotNetBar.Metro.ColorTables.MetroColorGeneratorParameters(GetWhiteColor(), GetSteelBlueColor()))
        '
        'UpdateDiffTable
        '
        SetBaseItemName(GetUpdateDiffTable(Me), GetStringById(55250))
        SetButtonSymbol(GetUpdateDiffTable(Me), GetStringById(53444))
        SetButtonSymbolColor(GetUpdateDiffTable(Me), GetGreenColor())
        SetButtonSymbolSize(GetUpdateDiffTable(Me), 12.0F)
        SetButtonText(GetUpdateDiffTable(Me), GetStringById(54550))
        '
        'ADXWordTaskPane_EWdiff
        '
        SetContainerAutoScaleDimensions(Me, New System.Drawing.SizeF(120.0F, 120.0F))
        SetFormBackColor(Me, GetWhiteColor())
        SetFormClientSize(Me, New System.Drawing.Size(406, 832))
        ' NavigationPane is added before ToolBar. WinForms docks controls in reverse order of
        ' their index, so the top-docked toolbar is placed first and the Fill pane takes the space
        ' left below it. Swapping the two adds would let the pane fill the whole client area, with
        ' the toolbar overlapping its top.
        AddControlToCollection(GetControlChildren(Me), GetNavigationPane(Me))
        AddControlToCollection(GetControlChildren(Me), GetToolBar(Me))
        SetControlFont(Me, New System.Drawing.Font(CStr(GetStringById(46974)), 9.0F))
        ' The form icon comes from resources under key id 49388, and the caption is text id 55284.
        SetFormIcon(Me, GetResourceObject(resources, GetStringById(49388)))
        SetFormLocation(Me, New System.Drawing.Point(0, 0))
        SetControlLabelName(Me, GetStringById(42912))
        SetFormText(Me, GetStringById(55284))
        ' The closing calls mirror the opening ones in the same order. The toolbar and main report
        ' finish initialization first, then the outer pane and its two panels resume. Next come
        ' the nested pane and its three panels, each report finishing right after its panel. Every
        ' resume call passes False.
        EndInitialization(GetToolBar(Me))
        EndInitialization(GetReport(Me))
        ResumeNavigationLayout(GetNavigationPane(Me), False)
        ResumeControlLayout(GetNavigationPanePanel(Me), False)
        ResumeControlLayout(GetSecondNavigationPanePanel(Me), False)
        ResumeNavigationLayout(GetSecondNavigationPane(Me), False)
        ResumeControlLayout(GetThirdNavigationPanePanel(Me), False)
        EndInitialization(GetExcelOnlyReport(Me))
        ResumeControlLayout(GetFourthNavigationPanePanel(Me), False)
        EndInitialization(GetWordOnlyReport(Me))
        ResumeControlLayout(GetFifthNavigationPanePanel(Me), False)
        EndInitialization(GetBothReport(Me))
        ' The pane itself resumes last, after every child control has been resumed or had its
        ' initialization ended.
        ResumeControlLayoutDeferred(Me, False)
    End Sub

#End Region

End Class
