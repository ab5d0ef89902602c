Partial Class FFormat_PageSet
    Inherits DevComponents.DotNetBar.Office2007Form

    ''' <summary>
    ''' InitializeLayout builds the whole dialog in one pass. It creates every control, suspends
    ''' layout, sets each control's properties section by section, and nests the settings panels
    ''' into three tab pages. Those pages go into the tab control, the tab control and bottom row
    ''' into the outer panel, and the outer panel into the form. The closing Resume and EndInit
    ''' calls then release everything. DebuggerStepThrough makes the debugger step over the body
    ''' when a caller steps into it.
    ''' </summary>
    <DebuggerStepThrough()>
    Private Sub InitializeLayout()
        ' These column, row and cell objects belong to the two preview grids. Once they are
        ' added to Report1 and Report2, they are reachable only through those reports.
        Dim reportColumn1, reportColumn2, reportColumn3, reportColumn4, reportColumn5, reportColumn6, reportColumn7, reportColumn8, reportColumn9, reportColumn10, reportColumn11, reportColumn12, reportColumn13 As Reporting.Column
        ' This single row is the template row of Report1's detail area. Its thirteen cells carry
        ' the data fields, fonts, alignments and format strings that bound rows show.
        Dim detailRow As Reporting.Row
        Dim detailCell1, detailCell2, detailCell3, detailCell4, detailCell5, detailCell6, detailCell7, detailCell8, detailCell9, detailCell10, detailCell11, detailCell12, detailCell13 As Reporting.Cell
        ' This is the one header row of Report1. It holds the column captions and the merge
        ' settings that join the caption over the third and fourth columns.
        Dim headerRow As Reporting.Row
        Dim headerCell1, headerCell2, headerCell3, headerCell4, headerCell5, headerCell6, headerCell7, headerCell8, headerCell9, headerCell10, headerCell11, headerCell12, headerCell13 As Reporting.Cell
        ' These two columns make up Report2, the smaller grid below Report1 on the second tab.
        Dim summaryColumn1, summaryColumn2 As Reporting.Column
        Dim summaryRow1 As Reporting.Row
        Dim summaryCell1, summaryCell2 As Reporting.Cell
        ' Report2 gets two header rows. Each is built from a caption cell and a value cell
        ' declared beside it.
        Dim summaryRow2 As Reporting.Row
        Dim summaryCell3, summaryCell4 As Reporting.Cell

        ' The StyleManager below is created with this container. It is owned by _components
        ' and is disposed with that container.
        _components = New System.ComponentModel.Container()
        ' Every grid part is created here in its default state, and none of them is attached yet.
        ' Each is attached to a report only when its section later passes it to AddColumnsRange,
        ' AddCellsRange or AddRowsRange. A part configured after that call is still changed,
        ' because the report holds the same instance.
        reportColumn1 = New Reporting.Column()
        reportColumn2 = New Reporting.Column()
        reportColumn3 = New Reporting.Column()
        reportColumn4 = New Reporting.Column()
        reportColumn5 = New Reporting.Column()
        reportColumn6 = New Reporting.Column()
        reportColumn7 = New Reporting.Column()
        reportColumn8 = New Reporting.Column()
        reportColumn9 = New Reporting.Column()
        reportColumn10 = New Reporting.Column()
        reportColumn11 = New Reporting.Column()
        reportColumn12 = New Reporting.Column()
        reportColumn13 = New Reporting.Column()
        ' detailRow and its cells are created before headerRow so that both sets exist before the
        ' Report1 section fills them. The order of creation has no other effect.
        detailRow = New Reporting.Row()
        detailCell1 = New Reporting.Cell()
        detailCell2 = New Reporting.Cell()
        detailCell3 = New Reporting.Cell()
        detailCell4 = New Reporting.Cell()
        detailCell5 = New Reporting.Cell()
        detailCell6 = New Reporting.Cell()
        detailCell7 = New Reporting.Cell()
        detailCell8 = New Reporting.Cell()
        detailCell9 = New Reporting.Cell()
        detailCell10 = New Reporting.Cell()
        detailCell11 = New Reporting.Cell()
        detailCell12 = New Reporting.Cell()
        detailCell13 = New Reporting.Cell()
        headerRow = New Reporting.Row()
        headerCell1 = New Reporting.Cell()
        headerCell2 = New Reporting.Cell()
        headerCell3 = New Reporting.Cell()
        headerCell4 = New Reporting.Cell()
        headerCell5 = New Reporting.Cell()
        headerCell6 = New Reporting.Cell()
        headerCell7 = New Reporting.Cell()
        headerCell8 = New Reporting.Cell()
        headerCell9 = New Reporting.Cell()
        headerCell10 = New Reporting.Cell()
        headerCell11 = New Reporting.Cell()
        headerCell12 = New Reporting.Cell()
        headerCell13 = New Reporting.Cell()
        ' Report2's parts are created in the same block as Report1's. Its columns and rows are
        ' kept apart from Report1's, so the two grids share no column, row or cell instance.
        summaryColumn1 = New Reporting.Column()
        summaryColumn2 = New Reporting.Column()
        summaryRow1 = New Reporting.Row()
        summaryCell1 = New Reporting.Cell()
        summaryCell2 = New Reporting.Cell()
        summaryRow2 = New Reporting.Row()
        summaryCell3 = New Reporting.Cell()
        summaryCell4 = New Reporting.Cell()
        ' Each Assign or Set call stores a new control on this form, and the sections below read
        ' it back through the matching Get call. A control must therefore be created in this block
        ' before its first Get call further down, or that call has nothing to return.
        AssignTableLayoutPanel(Me, New TableLayoutPanel())
        AssignLabelX1(Me, New DevComponents.DotNetBar.LabelX())
        AssignLabelX3(Me, New DevComponents.DotNetBar.LabelX())
        SetLabelX4(Me, New DevComponents.DotNetBar.LabelX())
        SetLabelX5(Me, New DevComponents.DotNetBar.LabelX())
        SetLabelX6(Me, New DevComponents.DotNetBar.LabelX())
        SetLabelX2(Me, New DevComponents.DotNetBar.LabelX())
        SetLabelX7(Me, New DevComponents.DotNetBar.LabelX())
        SetNumStyle(Me, New ComboBox())
        SetPageStyle(Me, New ComboBox())
        SetStartPageNum(Me, New DevComponents.Editors.IntegerInput())
        SetTextBefore(Me, New DevComponents.DotNetBar.Controls.TextBoxX())
        SetTextAfter(Me, New DevComponents.DotNetBar.Controls.TextBoxX())
        SetSplitChar(Me, New ComboBox())
        SetHeaderOrFooter(Me, New ComboBox())
        SetFontBold(Me, New Norneto.Windows.Forms.CheckBox())
        SetLabelX11(Me, New DevComponents.DotNetBar.LabelX())
        SetChineseFontName(Me, New ComboBox())
        SetEnglishFontName(Me, New ComboBox())
        SetStartSection(Me, New DevComponents.Editors.IntegerInput())
        SetEndSection(Me, New DevComponents.Editors.IntegerInput())
        SetFontSize(Me, New ComboBox())
        SetPageLocation(Me, New ComboBox())
        SetAddSpace(Me, New Norneto.Windows.Forms.CheckBox())
        SetTextBoxX1(Me, New DevComponents.DotNetBar.Controls.TextBoxX())
        SetComboBox1(Me, New ComboBox())
        SetTableLayoutPanel2(Me, New TableLayoutPanel())
        SetTip(Me, New DevComponents.DotNetBar.LabelX())
        ' SectionNavigation is a user control of this program. This method only places it, docks
        ' it and colours it, and gives it no settings of its own.
        SetSectionNavigation(Me, New UC_Navigation())
        SetButtonX1(Me, New DevComponents.DotNetBar.ButtonX())
        ' The StyleManager is the only object in this block created with _components, and the
        ' form-wide style settings are applied to it further down.
        ApplyStyleManager(Me, New DevComponents.DotNetBar.StyleManager(_components))
        ' The tab control and its three pages are created before the panels they will hold. The
        ' pages are attached to the tab control only in the TabControl1 section.
        SetTabControl1(Me, New Norneto.Windows.Forms.TabControl())
        SetTabPage1(Me, New Norneto.Windows.Forms.TabPage())
        SetTabPage2(Me, New Norneto.Windows.Forms.TabPage())
        SetTableLayoutPanel4(Me, New TableLayoutPanel())
        ' Both reports are created empty. Their columns and rows come from the local objects
        ' declared at the top of the method.
        SetReport1(Me, New Reporting.Report())
        SetReport2(Me, New Reporting.Report())
        SetTabPage3(Me, New Norneto.Windows.Forms.TabPage())
        SetTableLayoutPanel5(Me, New TableLayoutPanel())
        SetFooterBorder(Me, New ComboBox())
        SetHeaderBorder(Me, New ComboBox())
        SetLabelX12(Me, New DevComponents.DotNetBar.LabelX())
        SetLabelX13(Me, New DevComponents.DotNetBar.LabelX())
        SetLabelX8(Me, New DevComponents.DotNetBar.LabelX())
        SetBorderStartSection(Me, New DevComponents.Editors.IntegerInput())
        SetBorderEndSection(Me, New DevComponents.Editors.IntegerInput())
        SetTableLayoutPanel3(Me, New TableLayoutPanel())
        ' Every control that gets a Suspend or BeginInit call here must get the matching
        ' Resume or EndInit at the end of the method. If a pair is missing, that control's
        ' layout stays suspended or its initialization is never closed.
        SuspendControlLayout(GetTableLayoutPanel1(Me))
        ' The integer inputs, the tab control and the reports go through BeginInit here. Their
        ' settings up to the matching EndInit, such as the min, max and value of each input,
        ' then form one initialization batch.
        BeginSupportInit(GetStartPageNum(Me))
        BeginSupportInit(GetStartSection(Me))
        BeginSupportInit(GetEndSection(Me))
        ' TableLayoutPanel2 holds the tip label and the section navigation in the bottom row. Its
        ' layout is suspended together with the other containers, so adding those two children
        ' triggers no layout pass.
        SuspendControlLayout(GetTableLayoutPanel2(Me))
        ' TabControl1 is the one control that gets both BeginInit and SuspendLayout. At the end it
        ' gets EndInit and then ResumeLayout, in that same order.
        BeginSupportInit(GetTabControl1(Me))
        SuspendControlLayout(GetTabControl1(Me))
        SuspendControlLayout(GetTabPage1(Me))
        SuspendControlLayout(GetTabPage2(Me))
        SuspendControlLayout(GetTableLayoutPanel4(Me))
        BeginSupportInit(GetReport1(Me))
        BeginSupportInit(GetReport2(Me))
        ' Each tab page and the panel it will hold are suspended as a pair: page 2 with
        ' TableLayoutPanel4 and the reports, page 3 with TableLayoutPanel5.
        SuspendControlLayout(GetTabPage3(Me))
        SuspendControlLayout(GetTableLayoutPanel5(Me))
        BeginSupportInit(GetBorderStartSection(Me))
        BeginSupportInit(GetBorderEndSection(Me))
        SuspendControlLayout(GetTableLayoutPanel3(Me))
        ' The form itself is suspended last. Its Resume is the last call of the method, so nothing
        ' inside lays out against the form before all sizes are known.
        SuspendControlLayoutAlt(Me)
        '
        'TableLayoutPanel1
        '
        SetColumnCount(GetTableLayoutPanel1(Me), 6)
        ' The five fixed columns total 420 pixels (90 + 50 + 115 + 50 + 115). The last Percent
        ' column gets what remains of the 502-pixel panel, about 82 pixels, which is where the
        ' hidden ComboBox1 sits at x 420.
        AddColumnStyle(GetColumnStyles(GetTableLayoutPanel1(Me)), New ColumnStyle(SizeType.Absolute, 90.0F))
        AddColumnStyle(GetColumnStyles(GetTableLayoutPanel1(Me)), New ColumnStyle(SizeType.Absolute, 50.0F))
        AddColumnStyle(GetColumnStyles(GetTableLayoutPanel1(Me)), New ColumnStyle(SizeType.Absolute, 115.0F))
        AddColumnStyle(GetColumnStyles(GetTableLayoutPanel1(Me)), New ColumnStyle(SizeType.Absolute, 50.0F))
        AddColumnStyle(GetColumnStyles(GetTableLayoutPanel1(Me)), New ColumnStyle(SizeType.Absolute, 115.0F))
        AddColumnStyle(GetColumnStyles(GetTableLayoutPanel1(Me)), New ColumnStyle(SizeType.Percent, 100.0F))
        ' The two numbers after the control are column, then row, so LabelX3 at (0, 3) is
        ' column 0, row 3.
        AddControlToLayout(GetControls(GetTableLayoutPanel1(Me)), GetLabelX1(Me), 0, 0)
        ' Controls are not added in grid order. Each one's cell comes from its column and row
        ' arguments, and its keyboard order comes from its TabIndex, so reordering these calls
        ' moves nothing.
        AddControlToLayout(GetControls(GetTableLayoutPanel1(Me)), GetLabelX3(Me), 0, 3)
        AddControlToLayout(GetControls(GetTableLayoutPanel1(Me)), GetLabelX4(Me), 0, 4)
        AddControlToLayout(GetControls(GetTableLayoutPanel1(Me)), GetLabelX5(Me), 0, 2)
        AddControlToLayout(GetControls(GetTableLayoutPanel1(Me)), GetLabelX6(Me), 0, 5)
        AddControlToLayout(GetControls(GetTableLayoutPanel1(Me)), GetLabelX2(Me), 0, 1)
        ' LabelX7 goes to row 7 because row 6 of column 0 is already covered: LabelX6 at row 5
        ' spans two rows.
        AddControlToLayout(GetControls(GetTableLayoutPanel1(Me)), GetLabelX7(Me), 0, 7)
        ' Row 0 holds only NumStyle, which spans columns 1 to 4. Row 1 pairs PageStyle in columns
        ' 1 and 2 with LabelX11 in column 3 and SplitChar in column 4.
        AddControlToLayout(GetControls(GetTableLayoutPanel1(Me)), GetNumStyle(Me), 1, 0)
        AddControlToLayout(GetControls(GetTableLayoutPanel1(Me)), GetPageStyle(Me), 1, 1)
        AddControlToLayout(GetControls(GetTableLayoutPanel1(Me)), GetStartPageNum(Me), 1, 2)
        AddControlToLayout(GetControls(GetTableLayoutPanel1(Me)), GetTextBefore(Me), 1, 7)
        AddControlToLayout(GetControls(GetTableLayoutPanel1(Me)), GetTextAfter(Me), 3, 7)
        ' SplitChar has the 115-pixel column 4 to itself. Less 6 pixels of margin, that gives its
        ' 109-pixel width.
        AddControlToLayout(GetControls(GetTableLayoutPanel1(Me)), GetSplitChar(Me), 4, 1)
        AddControlToLayout(GetControls(GetTableLayoutPanel1(Me)), GetHeaderOrFooter(Me), 1, 3)
        ' FontBold sits in columns 3 and 4 of row 6, beside FontSize in columns 1 and 2, under the
        ' row of font-name combos.
        AddControlToLayout(GetControls(GetTableLayoutPanel1(Me)), GetFontBold(Me), 3, 6)
        AddControlToLayout(GetControls(GetTableLayoutPanel1(Me)), GetLabelX11(Me), 3, 1)
        AddControlToLayout(GetControls(GetTableLayoutPanel1(Me)), GetChineseFontName(Me), 1, 5)
        AddControlToLayout(GetControls(GetTableLayoutPanel1(Me)), GetEnglishFontName(Me), 3, 5)
        AddControlToLayout(GetControls(GetTableLayoutPanel1(Me)), GetStartSection(Me), 1, 4)
        AddControlToLayout(GetControls(GetTableLayoutPanel1(Me)), GetEndSection(Me), 3, 4)
        AddControlToLayout(GetControls(GetTableLayoutPanel1(Me)), GetFontSize(Me), 1, 6)
        AddControlToLayout(GetControls(GetTableLayoutPanel1(Me)), GetPageLocation(Me), 3, 3)
        ' AddSpace in row 8 and TextBoxX1 in row 9 start in column 1 and, by their own sections,
        ' span four columns.
        AddControlToLayout(GetControls(GetTableLayoutPanel1(Me)), GetAddSpace(Me), 1, 8)
        AddControlToLayout(GetControls(GetTableLayoutPanel1(Me)), GetTextBoxX1(Me), 1, 9)
        ' ComboBox1 sits in column 5, the Percent column that takes the space left after the five
        ' fixed columns. Its own section hides it.
        AddControlToLayout(GetControls(GetTableLayoutPanel1(Me)), GetComboBox1(Me), 5, 6)
        ' With Dock Fill the panel fills TabPage1, so the location and size set below are only
        ' starting values before the first layout pass.
        SetDock(GetTableLayoutPanel1(Me), DockStyle.Fill)
        ' Almost every control takes its font family from resource 46974, at 9 points on the
        ' settings tabs and at 8 or 7.5 in the grids and small labels. Changing that one
        ' resource changes the typeface of the whole dialog.
        SetFont(GetTableLayoutPanel1(Me), New Font(CStr(GetResourceString(46974)), 9.0F))
        SetLocation(GetTableLayoutPanel1(Me), New Point(0, 0))
        SetMargin(GetTableLayoutPanel1(Me), New Padding(4, 5, 4, 5))
        ' Each control's Name is read from a resource string rather than written here. A control
        ' found by name elsewhere therefore depends on that resource.
        SetName(GetTableLayoutPanel1(Me), GetResourceString(48898))
        ' There are eleven rows. Seven are 34 pixels, row 7 is 60 for the two multiline text
        ' boxes, row 8 is 33 for AddSpace, and row 9 is 86 for the read-only TextBoxX1. The
        ' closing Percent row gets the rest: 437 - 417 = 20 pixels.
        SetRowCount(GetTableLayoutPanel1(Me), 11)
        AddRowStyle(GetRowStyles(GetTableLayoutPanel1(Me)), New RowStyle(SizeType.Absolute, 34.0F))
        AddRowStyle(GetRowStyles(GetTableLayoutPanel1(Me)), New RowStyle(SizeType.Absolute, 34.0F))
        AddRowStyle(GetRowStyles(GetTableLayoutPanel1(Me)), New RowStyle(SizeType.Absolute, 34.0F))
        AddRowStyle(GetRowStyles(GetTableLayoutPanel1(Me)), New RowStyle(SizeType.Absolute, 34.0F))
        AddRowStyle(GetRowStyles(GetTableLayoutPanel1(Me)), New RowStyle(SizeType.Absolute, 34.0F))
        AddRowStyle(GetRowStyles(GetTableLayoutPanel1(Me)), New RowStyle(SizeType.Absolute, 34.0F))
        AddRowStyle(GetRowStyles(GetTableLayoutPanel1(Me)), New RowStyle(SizeType.Absolute, 34.0F))
        AddRowStyle(GetRowStyles(GetTableLayoutPanel1(Me)), New RowStyle(SizeType.Absolute, 60.0F))
        AddRowStyle(GetRowStyles(GetTableLayoutPanel1(Me)), New RowStyle(SizeType.Absolute, 33.0F))
        AddRowStyle(GetRowStyles(GetTableLayoutPanel1(Me)), New RowStyle(SizeType.Absolute, 86.0F))
        AddRowStyle(GetRowStyles(GetTableLayoutPanel1(Me)), New RowStyle(SizeType.Percent, 100.0F))
        ' The 502 x 437 size is the same as each tab page's size, so the first layout pass changes
        ' nothing.
        SetSize(GetTableLayoutPanel1(Me), New Size(502, 437))
        SetTabIndex(GetTableLayoutPanel1(Me), 0)
        '
        'LabelX1
        '
        SetCornerType(GetBackgroundStyle(GetLabelX1(Me)), CType(1, DevComponents.DotNetBar.eCornerType))
        SetDock(GetLabelX1(Me), DockStyle.Fill)
        SetLocation(GetLabelX1(Me), New Point(4, 5))
        ' Only LabelX1 in this panel gets a 4, 5, 4, 5 margin, so its 82 x 24 size is the 90 x 34
        ' cell less 8 across and 10 down. The other labels use 3-pixel margins and measure 84 x
        ' 28.
        SetMargin(GetLabelX1(Me), New Padding(4, 5, 4, 5))
        SetName(GetLabelX1(Me), GetResourceString(48366))
        SetSize(GetLabelX1(Me), New Size(82, 24))
        SetTabIndex(GetLabelX1(Me), 0)
        SetText(GetLabelX1(Me), GetResourceString(91400))
        '
        'LabelX3
        '
        SetCornerType(GetBackgroundStyle(GetLabelX3(Me)), CType(1, DevComponents.DotNetBar.eCornerType))
        SetDock(GetLabelX3(Me), DockStyle.Fill)
        ' The location follows from the row heights. Row 3 starts at 3 x 34 = 102, and the 3-pixel
        ' top margin gives y 105.
        SetLocation(GetLabelX3(Me), New Point(3, 105))
        SetName(GetLabelX3(Me), GetResourceString(56946))
        SetSize(GetLabelX3(Me), New Size(84, 28))
        ' Keyboard order follows these TabIndex values, not position. For example, LabelX3 is 4,
        ' HeaderOrFooter 5, PageLocation 6, LabelX4 7, StartSection 8 and EndSection 9.
        SetTabIndex(GetLabelX3(Me), 4)
        SetText(GetLabelX3(Me), GetResourceString(91412))
        '
        'LabelX4
        '
        SetCornerType(GetBackgroundStyle(GetLabelX4(Me)), CType(1, DevComponents.DotNetBar.eCornerType))
        SetDock(GetLabelX4(Me), DockStyle.Fill)
        ' Row 4 starts at 4 x 34 = 136, plus the 3-pixel margin, which gives y 139.
        SetLocation(GetLabelX4(Me), New Point(3, 139))
        SetName(GetLabelX4(Me), GetResourceString(47982))
        SetSize(GetLabelX4(Me), New Size(84, 28))
        SetTabIndex(GetLabelX4(Me), 7)
        SetText(GetLabelX4(Me), GetResourceString(91424))
        '
        'LabelX5
        '
        SetCornerType(GetBackgroundStyle(GetLabelX5(Me)), CType(1, DevComponents.DotNetBar.eCornerType))
        SetDock(GetLabelX5(Me), DockStyle.Fill)
        ' Row 2 starts at 68, so y is 71. Its TabIndex of 13 places it just before StartPageNum at
        ' 14, the input beside it.
        SetLocation(GetLabelX5(Me), New Point(3, 71))
        SetName(GetLabelX5(Me), GetResourceString(47948))
        SetSize(GetLabelX5(Me), New Size(84, 28))
        SetTabIndex(GetLabelX5(Me), 13)
        SetText(GetLabelX5(Me), GetResourceString(84902))
        '
        'LabelX6
        '
        SetCornerType(GetBackgroundStyle(GetLabelX6(Me)), CType(1, DevComponents.DotNetBar.eCornerType))
        SetDock(GetLabelX6(Me), DockStyle.Fill)
        ' Row 5 starts at 5 x 34 = 170, so y is 173.
        SetLocation(GetLabelX6(Me), New Point(3, 173))
        SetName(GetLabelX6(Me), GetResourceString(47912))
        ' LabelX6 spans rows 5 and 6, so one caption covers both the font-name row and the
        ' font-size row. Its 62-pixel height is 34 + 34 less the 3-pixel margins above and
        ' below.
        SetRowSpan2(GetTableLayoutPanel1(Me), GetLabelX6(Me), 2)
        SetSize(GetLabelX6(Me), New Size(84, 62))
        SetTabIndex(GetLabelX6(Me), 18)
        SetText(GetLabelX6(Me), GetResourceString(91442))
        '
        'LabelX2
        '
        SetCornerType(GetBackgroundStyle(GetLabelX2(Me)), CType(1, DevComponents.DotNetBar.eCornerType))
        SetDock(GetLabelX2(Me), DockStyle.Fill)
        ' Row 1 starts at 34, so y is 37.
        SetLocation(GetLabelX2(Me), New Point(3, 37))
        SetName(GetLabelX2(Me), GetResourceString(48522))
        SetSize(GetLabelX2(Me), New Size(84, 28))
        SetTabIndex(GetLabelX2(Me), 2)
        SetText(GetLabelX2(Me), GetResourceString(91454))
        '
        'LabelX7
        '
        SetCornerType(GetBackgroundStyle(GetLabelX7(Me)), CType(1, DevComponents.DotNetBar.eCornerType))
        SetDock(GetLabelX7(Me), DockStyle.Fill)
        ' LabelX7 sets its own 8-point font instead of taking the panel's 9 points. It is the only
        ' caption in this panel that does so.
        SetFont(GetLabelX7(Me), New Font(CStr(GetResourceString(46974)), 8.0F))
        ' Row 7 starts at 7 x 34 = 238, so y is 241. This is the same y as TextBefore and
        ' TextAfter in that row.
        SetLocation(GetLabelX7(Me), New Point(3, 241))
        SetName(GetLabelX7(Me), GetResourceString(48964))
        ' This label spans rows 7 and 8 (60 + 33 = 93, less 6 of margin gives 87). Its caption
        ' sits beside both the before/after text boxes and the AddSpace check box.
        SetRowSpan2(GetTableLayoutPanel1(Me), GetLabelX7(Me), 2)
        SetSize(GetLabelX7(Me), New Size(84, 87))
        SetTabIndex(GetLabelX7(Me), 21)
        SetText(GetLabelX7(Me), GetResourceString(91466))
        '
        'NumStyle
        '
        SetColumnSpan3(GetTableLayoutPanel1(Me), GetNumStyle(Me), 4)
        SetDock(GetNumStyle(Me), DockStyle.Fill)
        ' DropDownList allows only the listed items, so the order of the AddItemsRange array
        ' fixes the index of each entry.
        SetDropDownStyle(GetNumStyle(Me), ComboBoxStyle.DropDownList)
        SetFlatStyle(GetNumStyle(Me), FlatStyle.System)
        SetFont(GetNumStyle(Me), New Font(CStr(GetResourceString(46974)), 9.0F))
        SetFormattingEnabled(GetNumStyle(Me), True)
        ' No SelectedIndex is set here, so the list starts with no selection until other code
        ' picks an entry.
        AddItemsRange(GetItems(GetNumStyle(Me)), New Object() {GetResourceString(91478), GetResourceString(91496)})
        ' Column 1 starts at x 90, and the 3-pixel margin gives x 93. Every control in column 1
        ' shares that x.
        SetLocation(GetNumStyle(Me), New Point(93, 3))
        SetName(GetNumStyle(Me), GetResourceString(91526))
        SetSize(GetNumStyle(Me), New Size(324, 27))
        SetTabIndex(GetNumStyle(Me), 1)
        '
        'PageStyle
        '
        SetColumnSpan3(GetTableLayoutPanel1(Me), GetPageStyle(Me), 2)
        SetDock(GetPageStyle(Me), DockStyle.Fill)
        SetDropDownStyle(GetPageStyle(Me), ComboBoxStyle.DropDownList)
        SetFlatStyle(GetPageStyle(Me), FlatStyle.System)
        SetFont(GetPageStyle(Me), New Font(CStr(GetResourceString(46974)), 9.0F))
        SetFormattingEnabled(GetPageStyle(Me), True)
        ' PageStyle holds five fixed entries, so its indices run 0 to 4 in this order. Code that
        ' reads its SelectedIndex depends on this order.
        AddItemsRange(GetItems(GetPageStyle(Me)), New Object() {GetResourceString(49900), GetResourceString(91546), GetResourceString(84914), GetResourceString(91556), GetResourceString(91574)})
        SetLocation(GetPageStyle(Me), New Point(93, 37))
        SetName(GetPageStyle(Me), GetResourceString(84970))
        SetSize(GetPageStyle(Me), New Size(159, 27))
        SetTabIndex(GetPageStyle(Me), 3)
        '
        'StartPageNum
        '
        SetElementStyleClass(GetVisualBackgroundStyle(GetStartPageNum(Me)), GetResourceString(47840))
        SetCornerType(GetVisualBackgroundStyle(GetStartPageNum(Me)), CType(1, DevComponents.DotNetBar.eCornerType))
        ' F2 is bound as the shortcut of this input's free-text button. The other integer
        ' inputs in the dialog use the same binding.
        SetInputButtonShortcut(GetNumericButtonFreeText(GetStartPageNum(Me)), DevComponents.DotNetBar.eShortcut.F2)
        ' The span gives this input two columns, but the Left dock that follows keeps it at its
        ' own width.
        SetColumnSpan3(GetTableLayoutPanel1(Me), GetStartPageNum(Me), 2)
        ' This input is docked Left rather than Fill, so it keeps its own 76-pixel width
        ' inside the 159-pixel span.
        SetDock(GetStartPageNum(Me), DockStyle.Left)
        SetFont(GetStartPageNum(Me), New Font(CStr(GetResourceString(46974)), 9.0F))
        SetLocation(GetStartPageNum(Me), New Point(93, 71))
        SetName(GetStartPageNum(Me), GetResourceString(91592))
        ' The up-down buttons let the value be stepped with the mouse as well as typed.
        SetNumericShowUpDown(GetStartPageNum(Me), True)
        SetSize(GetStartPageNum(Me), New Size(76, 27))
        SetTabIndex(GetStartPageNum(Me), 14)
        ' The starting page number defaults to 1. Unlike the section inputs, it gets no min or
        ' max here.
        SetIntegerInputValue(GetStartPageNum(Me), 1)
        '
        'TextBefore
        '
        SetTextBoxBackColor(GetTextBefore(Me), GetWhiteColor())
        SetElementStyleClass(GetTextBoxBorder(GetTextBefore(Me)), GetResourceString(48114))
        SetCornerType(GetTextBoxBorder(GetTextBefore(Me)), CType(1, DevComponents.DotNetBar.eCornerType))
        SetColumnSpan3(GetTableLayoutPanel1(Me), GetTextBefore(Me), 2)
        ' The disabled back colour is white like the normal one, so disabling the box does not
        ' change its background. Its text stays black.
        SetTextBoxDisabledBackColor(GetTextBefore(Me), GetWhiteColor())
        SetDock(GetTextBefore(Me), DockStyle.Fill)
        SetFont(GetTextBefore(Me), New Font(CStr(GetResourceString(46974)), 9.0F))
        SetTextBoxForeColor(GetTextBefore(Me), GetBlackColor())
        ' TextBefore covers columns 1 and 2 of row 7. TextAfter covers columns 3 and 4 of the same
        ' row.
        SetLocation(GetTextBefore(Me), New Point(93, 241))
        ' With Multiline and PreventEnterBeep, Enter adds a line break without the system
        ' beep. The 54-pixel box is the 60-pixel row 7 less margins, which leaves room for a
        ' second line.
        SetTextBoxMultiline(GetTextBefore(Me), True)
        SetName(GetTextBefore(Me), GetResourceString(91620))
        SetTextBoxPreventEnterBeep(GetTextBefore(Me), True)
        SetSize(GetTextBefore(Me), New Size(159, 54))
        SetTabIndex(GetTextBefore(Me), 22)
        ' The watermark text shows only while the box is empty. It is not part of the box's Text
        ' value.
        SetTextBoxWatermarkText(GetTextBefore(Me), GetResourceString(91644))
        '
        'TextAfter
        '
        SetTextBoxBackColor(GetTextAfter(Me), GetWhiteColor())
        SetElementStyleClass(GetTextBoxBorder(GetTextAfter(Me)), GetResourceString(48114))
        SetCornerType(GetTextBoxBorder(GetTextAfter(Me)), CType(1, DevComponents.DotNetBar.eCornerType))
        SetColumnSpan3(GetTableLayoutPanel1(Me), GetTextAfter(Me), 2)
        SetTextBoxDisabledBackColor(GetTextAfter(Me), GetWhiteColor())
        SetDock(GetTextAfter(Me), DockStyle.Fill)
        SetFont(GetTextAfter(Me), New Font(CStr(GetResourceString(46974)), 9.0F))
        SetTextBoxForeColor(GetTextAfter(Me), GetBlackColor())
        ' Column 3 starts at 90 + 50 + 115 = 255, and the margin gives x 258. Every control in
        ' columns 3 and 4 shares that x.
        SetLocation(GetTextAfter(Me), New Point(258, 241))
        SetTextBoxMultiline(GetTextAfter(Me), True)
        SetName(GetTextAfter(Me), GetResourceString(91658))
        SetTextBoxPreventEnterBeep(GetTextAfter(Me), True)
        SetSize(GetTextAfter(Me), New Size(159, 54))
        SetTabIndex(GetTextAfter(Me), 23)
        ' TextAfter has its own watermark resource, distinct from TextBefore's.
        SetTextBoxWatermarkText(GetTextAfter(Me), GetResourceString(91680))
        '
        'SplitChar
        '
        SetDock(GetSplitChar(Me), DockStyle.Fill)
        SetFont(GetSplitChar(Me), New Font(CStr(GetResourceString(46974)), 9.0F))
        SetFormattingEnabled(GetSplitChar(Me), True)
        ' Column 4 starts at 90 + 50 + 115 + 50 = 305, which gives x 308.
        SetLocation(GetSplitChar(Me), New Point(308, 37))
        SetName(GetSplitChar(Me), GetResourceString(91694))
        SetSize(GetSplitChar(Me), New Size(109, 27))
        SetTabIndex(GetSplitChar(Me), 15)
        '
        'HeaderOrFooter
        '
        SetColumnSpan3(GetTableLayoutPanel1(Me), GetHeaderOrFooter(Me), 2)
        SetDock(GetHeaderOrFooter(Me), DockStyle.Fill)
        SetDropDownStyle(GetHeaderOrFooter(Me), ComboBoxStyle.DropDownList)
        SetFlatStyle(GetHeaderOrFooter(Me), FlatStyle.System)
        SetFont(GetHeaderOrFooter(Me), New Font(CStr(GetResourceString(46974)), 9.0F))
        SetFormattingEnabled(GetHeaderOrFooter(Me), True)
        AddItemsRange(GetItems(GetHeaderOrFooter(Me)), New Object() {GetResourceString(91716), GetResourceString(91724)})
        SetLocation(GetHeaderOrFooter(Me), New Point(93, 105))
        SetName(GetHeaderOrFooter(Me), GetResourceString(91732))
        SetSize(GetHeaderOrFooter(Me), New Size(159, 27))
        SetTabIndex(GetHeaderOrFooter(Me), 5)
        '
        'FontBold
        '
        SetButtonAutoSize(GetFontBold(Me), True)
        SetColumnSpan3(GetTableLayoutPanel1(Me), GetFontBold(Me), 2)
        SetDock(GetFontBold(Me), DockStyle.Fill)
        SetFont(GetFontBold(Me), New Font(CStr(GetResourceString(46974)), 9.0F))
        ' Row 6 starts at 6 x 34 = 204, so y is 207.
        SetLocation(GetFontBold(Me), New Point(258, 207))
        SetName(GetFontBold(Me), GetResourceString(91764))
        SetSize(GetFontBold(Me), New Size(159, 28))
        SetTabIndex(GetFontBold(Me), 19)
        SetButtonText(GetFontBold(Me), GetResourceString(91784))
        '
        'LabelX11
        '
        SetCornerType(GetBackgroundStyle(GetLabelX11(Me)), CType(1, DevComponents.DotNetBar.eCornerType))
        SetDock(GetLabelX11(Me), DockStyle.Fill)
        SetFont(GetLabelX11(Me), New Font(CStr(GetResourceString(46974)), 9.0F))
        SetLocation(GetLabelX11(Me), New Point(258, 37))
        SetName(GetLabelX11(Me), GetResourceString(70608))
        SetSize(GetLabelX11(Me), New Size(44, 28))
        SetTabIndex(GetLabelX11(Me), 32)
        SetText(GetLabelX11(Me), GetResourceString(91792))
        '
        'ChineseFontName
        '
        SetColumnSpan3(GetTableLayoutPanel1(Me), GetChineseFontName(Me), 2)
        SetDock(GetChineseFontName(Me), DockStyle.Fill)
        SetFont(GetChineseFontName(Me), New Font(CStr(GetResourceString(46974)), 9.0F))
        SetFormattingEnabled(GetChineseFontName(Me), True)
        SetLocation(GetChineseFontName(Me), New Point(93, 173))
        SetName(GetChineseFontName(Me), GetResourceString(91800))
        SetSize(GetChineseFontName(Me), New Size(159, 27))
        SetTabIndex(GetChineseFontName(Me), 16)
        '
        'EnglishFontName
        '
        SetColumnSpan3(GetTableLayoutPanel1(Me), GetEnglishFontName(Me), 2)
        SetDock(GetEnglishFontName(Me), DockStyle.Fill)
        SetFont(GetEnglishFontName(Me), New Font(CStr(GetResourceString(46974)), 9.0F))
        SetFormattingEnabled(GetEnglishFontName(Me), True)
        SetLocation(GetEnglishFontName(Me), New Point(258, 173))
        SetName(GetEnglishFontName(Me), GetResourceString(91834))
        SetSize(GetEnglishFontName(Me), New Size(159, 27))
        SetTabIndex(GetEnglishFontName(Me), 30)
        '
        'StartSection
        '
        SetElementStyleClass(GetVisualBackgroundStyle(GetStartSection(Me)), GetResourceString(47840))
        SetCornerType(GetVisualBackgroundStyle(GetStartSection(Me)), CType(1, DevComponents.DotNetBar.eCornerType))
        SetInputButtonShortcut(GetNumericButtonFreeText(GetStartSection(Me)), DevComponents.DotNetBar.eShortcut.F2)
        SetColumnSpan3(GetTableLayoutPanel1(Me), GetStartSection(Me), 2)
        SetDock(GetStartSection(Me), DockStyle.Fill)
        SetFont(GetStartSection(Me), New Font(CStr(GetResourceString(46974)), 9.0F))
        SetLocation(GetStartSection(Me), New Point(93, 139))
        ' Sections run from 1 to 100000, and both StartSection and EndSection start at 1, so
        ' the default range is the first section alone.
        SetIntegerMaxValue(GetStartSection(Me), 100000)
        SetIntegerMinValue(GetStartSection(Me), 1)
        SetName(GetStartSection(Me), GetResourceString(91868))
        SetNumericShowUpDown(GetStartSection(Me), True)
        SetSize(GetStartSection(Me), New Size(159, 27))
        SetTabIndex(GetStartSection(Me), 8)
        SetIntegerInputValue(GetStartSection(Me), 1)
        '
        'EndSection
        '
        SetElementStyleClass(GetVisualBackgroundStyle(GetEndSection(Me)), GetResourceString(47840))
        SetCornerType(GetVisualBackgroundStyle(GetEndSection(Me)), CType(1, DevComponents.DotNetBar.eCornerType))
        SetInputButtonShortcut(GetNumericButtonFreeText(GetEndSection(Me)), DevComponents.DotNetBar.eShortcut.F2)
        SetColumnSpan3(GetTableLayoutPanel1(Me), GetEndSection(Me), 2)
        SetDock(GetEndSection(Me), DockStyle.Fill)
        SetFont(GetEndSection(Me), New Font(CStr(GetResourceString(46974)), 9.0F))
        ' Column 3 gives x 258, and row 4 gives y 139, the same y as StartSection.
        SetLocation(GetEndSection(Me), New Point(258, 139))
        SetIntegerMaxValue(GetEndSection(Me), 100000)
        SetIntegerMinValue(GetEndSection(Me), 1)
        SetName(GetEndSection(Me), GetResourceString(91896))
        SetNumericShowUpDown(GetEndSection(Me), True)
        SetSize(GetEndSection(Me), New Size(159, 27))
        SetTabIndex(GetEndSection(Me), 9)
        SetIntegerInputValue(GetEndSection(Me), 1)
        '
        'FontSize
        '
        SetColumnSpan3(GetTableLayoutPanel1(Me), GetFontSize(Me), 2)
        SetDock(GetFontSize(Me), DockStyle.Fill)
        SetFont(GetFontSize(Me), New Font(CStr(GetResourceString(46974)), 9.0F))
        SetFormattingEnabled(GetFontSize(Me), True)
        SetLocation(GetFontSize(Me), New Point(93, 207))
        SetName(GetFontSize(Me), GetResourceString(91920))
        SetSize(GetFontSize(Me), New Size(159, 27))
        SetTabIndex(GetFontSize(Me), 24)
        '
        'PageLocation
        '
        SetColumnSpan3(GetTableLayoutPanel1(Me), GetPageLocation(Me), 2)
        SetDock(GetPageLocation(Me), DockStyle.Fill)
        SetDropDownStyle(GetPageLocation(Me), ComboBoxStyle.DropDownList)
        SetFlatStyle(GetPageLocation(Me), FlatStyle.System)
        SetFont(GetPageLocation(Me), New Font(CStr(GetResourceString(46974)), 9.0F))
        SetFormattingEnabled(GetPageLocation(Me), True)
        AddItemsRange(GetItems(GetPageLocation(Me)), New Object() {GetResourceString(91940), GetResourceString(91948), GetResourceString(91956)})
        SetLocation(GetPageLocation(Me), New Point(258, 105))
        SetName(GetPageLocation(Me), GetResourceString(91964))
        SetSize(GetPageLocation(Me), New Size(159, 27))
        SetTabIndex(GetPageLocation(Me), 6)
        '
        'AddSpace
        '
        SetButtonAutoSize(GetAddSpace(Me), True)
        SetColumnSpan3(GetTableLayoutPanel1(Me), GetAddSpace(Me), 4)
        SetDock(GetAddSpace(Me), DockStyle.Fill)
        SetFont(GetAddSpace(Me), New Font(CStr(GetResourceString(46974)), 9.0F))
        ' Row 8 starts at 238 + 60 = 298, which gives y 301.
        SetLocation(GetAddSpace(Me), New Point(93, 301))
        SetName(GetAddSpace(Me), GetResourceString(91992))
        SetSize(GetAddSpace(Me), New Size(324, 27))
        SetTabIndex(GetAddSpace(Me), 34)
        SetButtonText(GetAddSpace(Me), GetResourceString(92012))
        '
        'TextBoxX1
        '
        SetTextBoxBackColor(GetTextBoxX1(Me), GetWhiteColor())
        SetElementStyleClass(GetTextBoxBorder(GetTextBoxX1(Me)), GetResourceString(48114))
        SetCornerType(GetTextBoxBorder(GetTextBoxX1(Me)), CType(1, DevComponents.DotNetBar.eCornerType))
        SetColumnSpan3(GetTableLayoutPanel1(Me), GetTextBoxX1(Me), 4)
        SetTextBoxDisabledBackColor(GetTextBoxX1(Me), GetWhiteColor())
        SetDock(GetTextBoxX1(Me), DockStyle.Fill)
        SetTextBoxForeColor(GetTextBoxX1(Me), GetBlackColor())
        ' Row 9 starts at 298 + 33 = 331, which gives y 334.
        SetLocation(GetTextBoxX1(Me), New Point(93, 334))
        SetTextBoxMultiline(GetTextBoxX1(Me), True)
        SetName(GetTextBoxX1(Me), GetResourceString(48144))
        SetTextBoxPreventEnterBeep(GetTextBoxX1(Me), True)
        ' TextBoxX1 is read-only and multiline. Its 80-pixel height is the 86-pixel row 9 less
        ' margins.
        SetTextBoxReadOnly(GetTextBoxX1(Me), True)
        SetSize(GetTextBoxX1(Me), New Size(324, 80))
        SetTabIndex(GetTextBoxX1(Me), 35)
        '
        'ComboBox1
        '
        SetFormattingEnabled(GetComboBox1(Me), True)
        AddItemsRange(GetItems(GetComboBox1(Me)), New Object() {GetResourceString(79026), GetResourceString(13740)})
        SetLocation(GetComboBox1(Me), New Point(420, 204))
        SetMargin(GetComboBox1(Me), New Padding(0))
        SetName(GetComboBox1(Me), GetResourceString(92048))
        SetSize(GetComboBox1(Me), New Size(76, 27))
        SetTabIndex(GetComboBox1(Me), 36)
        ' The combo is hidden, but it is still created, filled and placed, so code can read or set
        ' it without showing it.
        SetControlVisible(GetComboBox1(Me), False)
        '
        'TableLayoutPanel2
        '
        SetColumnCount(GetTableLayoutPanel2(Me), 2)
        AddColumnStyle(GetColumnStyles(GetTableLayoutPanel2(Me)), New ColumnStyle(SizeType.Absolute, 210.0F))
        AddColumnStyle(GetColumnStyles(GetTableLayoutPanel2(Me)), New ColumnStyle(SizeType.Percent, 100.0F))
        AddColumnStyle(GetColumnStyles(GetTableLayoutPanel2(Me)), New ColumnStyle(SizeType.Absolute, 20.0F))
        AddColumnStyle(GetColumnStyles(GetTableLayoutPanel2(Me)), New ColumnStyle(SizeType.Absolute, 20.0F))
        AddColumnStyle(GetColumnStyles(GetTableLayoutPanel2(Me)), New ColumnStyle(SizeType.Absolute, 20.0F))
        ' Tip sits in column 0 and SectionNavigation in column 1, both in the single row.
        AddControlToLayout(GetControls(GetTableLayoutPanel2(Me)), GetTip(Me), 0, 0)
        AddControlToLayout(GetControls(GetTableLayoutPanel2(Me)), GetSectionNavigation(Me), 1, 0)
        ' The y of 480 is the top of the outer panel's lower row, about 477, plus the 3-pixel
        ' margin.
        SetLocation(GetTableLayoutPanel2(Me), New Point(3, 480))
        SetName(GetTableLayoutPanel2(Me), GetResourceString(47802))
        SetRowCount(GetTableLayoutPanel2(Me), 1)
        AddRowStyle(GetRowStyles(GetTableLayoutPanel2(Me)), New RowStyle(SizeType.Percent, 100.0F))
        ' The panel's 394 x 39 size is the lower cell of the outer panel's left column, less
        ' margins.
        SetSize(GetTableLayoutPanel2(Me), New Size(394, 39))
        SetTabIndex(GetTableLayoutPanel2(Me), 31)
        '
        'Tip
        '
        SetCornerType(GetBackgroundStyle(GetTip(Me)), CType(1, DevComponents.DotNetBar.eCornerType))
        SetDock(GetTip(Me), DockStyle.Fill)
        ' Tip uses 7.5 points, and its 204-pixel width is the 210-pixel first column of
        ' TableLayoutPanel2 less margins.
        SetFont(GetTip(Me), New Font(CStr(GetResourceString(46974)), 7.5F))
        SetLocation(GetTip(Me), New Point(3, 3))
        SetName(GetTip(Me), GetResourceString(56552))
        SetSize(GetTip(Me), New Size(204, 33))
        ' The label shows a symbol from resource 56562 at size 10 in front of its text.
        SetLabelSymbol(GetTip(Me), GetResourceString(56562))
        SetLabelSymbolSize(GetTip(Me), 10.0F)
        SetTabIndex(GetTip(Me), 10)
        SetText(GetTip(Me), GetResourceString(92070))
        '
        'SectionNavigation
        '
        SetControlBackColor(GetSectionNavigation(Me), GetTransparentColor())
        SetDock(GetSectionNavigation(Me), DockStyle.Fill)
        SetLocation(GetSectionNavigation(Me), New Point(213, 4))
        ' A margin of 3, 4, 3, 4 inside the 184 x 39 cell gives 184 - 6 = 178 wide and 39 - 8 = 31
        ' high, which matches its size. The location of (213, 4) is 210 + 3 across and the 4-pixel
        ' top margin down.
        SetMargin(GetSectionNavigation(Me), New Padding(3, 4, 3, 4))
        SetName(GetSectionNavigation(Me), GetResourceString(92092))
        SetSize(GetSectionNavigation(Me), New Size(178, 31))
        SetTabIndex(GetSectionNavigation(Me), 11)
        '
        'ButtonX1
        '
        SetControlAccessibleRole(GetButtonX1(Me), AccessibleRole.PushButton)
        SetDock(GetButtonX1(Me), DockStyle.Fill)
        SetFont(GetButtonX1(Me), New Font(CStr(GetResourceString(46974)), 9.0F))
        SetLocation(GetButtonX1(Me), New Point(403, 480))
        SetName(GetButtonX1(Me), GetResourceString(51062))
        SetSize(GetButtonX1(Me), New Size(106, 39))
        SetPopupItemStyle(GetButtonX1(Me), CType(9, DevComponents.DotNetBar.eDotNetBarStyle))
        ' The button shows a symbol from resource 54338 at size 10, the same symbol size as Tip,
        ' followed by its text.
        SetButtonXSymbol(GetButtonX1(Me), GetResourceString(54338))
        SetButtonXSymbolSize(GetButtonX1(Me), 10.0F)
        SetTabIndex(GetButtonX1(Me), 11)
        SetButtonXText(GetButtonX1(Me), GetResourceString(92130))
        '
        'StyleManager1
        '
        SetStyleManagerStyle(InvokeNavigationCommand(Me), CType(13, DevComponents.DotNetBar.eStyle))
        SetStyleManagerMetroColorParameters(InvokeNavigationCommand(Me), New DevComponents.DotNetBar.Metro.ColorTables.MetroColorGeneratorParameters(GetWhiteColor(), GetSteelBlueColor()))
        '
        'TabControl1
        '
        SetColumnSpan3(GetTableLayoutPanel3(Me), GetTabControl1(Me), 2)
        AddControlToCollection(GetControlControls(GetTabControl1(Me)), GetTabPage1(Me))
        AddControlToCollection(GetControlControls(GetTabControl1(Me)), GetTabPage2(Me))
        AddControlToCollection(GetControlControls(GetTabControl1(Me)), GetTabPage3(Me))
        SetControlCursor(GetTabControl1(Me), GetDefaultCursor())
        SetDock(GetTabControl1(Me), DockStyle.Fill)
        ' The tab control uses 8 points for its header strip, while the page contents set their
        ' own fonts.
        SetFont(GetTabControl1(Me), New Font(CStr(GetResourceString(46974)), 8.0F))
        SetTabControlForeColor(GetTabControl1(Me), GetControlTextColor())
        ' The (2, 2) location equals the control's 2-pixel margin inside its cell.
        SetLocation(GetTabControl1(Me), New Point(2, 2))
        SetMargin(GetTabControl1(Me), New Padding(2))
        SetName(GetTabControl1(Me), GetResourceString(51334))
        ' The top padding of 33 leaves the strip for the tab headers. Each page sits at (3,
        ' 33) and is 502 x 437, which is the 508 x 473 control less 3 + 3 across and 33 + 3
        ' down.
        SetTabControlPadding(GetTabControl1(Me), New Padding(3, 33, 3, 3))
        SetTabControlPaddingEdgesSize(GetTabControl1(Me), 2)
        ' SelectedIndex 0, SelectedTab and TabPage1's Selected flag must all name the same
        ' page. The AddTabPagesRange order below makes index 0 TabPage1.
        SetTabControlSelectedIndex(GetTabControl1(Me), 0)
        SetTabControlSelectedTab(GetTabControl1(Me), GetTabPage1(Me))
        SetTabControlShowButton(GetTabControl1(Me), False)
        ' The width of 508 is the outer panel's 512 less 2 + 2 of margin. The height of 473
        ' matches the top row less margins.
        SetSize(GetTabControl1(Me), New Size(508, 473))
        SetTabIndex(GetTabControl1(Me), 1)
        ' The order of this array sets each page's index and the order of the tabs. The same
        ' three pages are also added as child controls just above.
        AddTabPagesRange(GetTabControlPages(GetTabControl1(Me)), New Norneto.Windows.Forms.TabPage() {CType(GetTabPage1(Me), Norneto.Windows.Forms.TabPage), CType(GetTabPage2(Me), Norneto.Windows.Forms.TabPage), CType(GetTabPage3(Me), Norneto.Windows.Forms.TabPage)})
        ' The Text is read from the same resource as the control's Name, 51334.
        SetControlText(GetTabControl1(Me), GetResourceString(51334))
        '
        'TabPage1
        '
        AddControlToCollection(GetControlControls(GetTabPage1(Me)), GetTableLayoutPanel1(Me))
        SetDock(GetTabPage1(Me), DockStyle.Fill)
        SetLocation(GetTabPage1(Me), New Point(3, 33))
        SetName(GetTabPage1(Me), GetResourceString(92140))
        ' Only TabPage1 is flagged Selected. The other pages set no Selected value here.
        SetTabPageSelected(GetTabPage1(Me), True)
        SetTabPageSize(GetTabPage1(Me), New Size(502, 437))
        SetTabIndex(GetTabPage1(Me), 0)
        SetTabPageTitle(GetTabPage1(Me), GetResourceString(92160))
        '
        'TabPage2
        '
        AddControlToCollection(GetControlControls(GetTabPage2(Me)), GetTableLayoutPanel4(Me))
        SetDock(GetTabPage2(Me), DockStyle.Fill)
        SetLocation(GetTabPage2(Me), New Point(3, 33))
        SetName(GetTabPage2(Me), GetResourceString(92168))
        SetTabPageSize(GetTabPage2(Me), New Size(502, 437))
        SetTabIndex(GetTabPage2(Me), 1)
        SetTabPageTitle(GetTabPage2(Me), GetResourceString(92188))
        '
        'TableLayoutPanel4
        '
        SetControlBackColor(GetTableLayoutPanel4(Me), GetWhiteColor())
        SetColumnCount(GetTableLayoutPanel4(Me), 2)
        AddColumnStyle(GetColumnStyles(GetTableLayoutPanel4(Me)), New ColumnStyle(SizeType.Absolute, 368.0F))
        AddColumnStyle(GetColumnStyles(GetTableLayoutPanel4(Me)), New ColumnStyle(SizeType.Percent, 100.0F))
        AddColumnStyle(GetColumnStyles(GetTableLayoutPanel4(Me)), New ColumnStyle(SizeType.Absolute, 20.0F))
        AddColumnStyle(GetColumnStyles(GetTableLayoutPanel4(Me)), New ColumnStyle(SizeType.Absolute, 20.0F))
        AddColumnStyle(GetColumnStyles(GetTableLayoutPanel4(Me)), New ColumnStyle(SizeType.Absolute, 20.0F))
        ' Report1 starts in row 0 and, by its row span, covers rows 0 to 4. Report2 is alone in
        ' row 5.
        AddControlToLayout(GetControls(GetTableLayoutPanel4(Me)), GetReport1(Me), 0, 0)
        AddControlToLayout(GetControls(GetTableLayoutPanel4(Me)), GetReport2(Me), 0, 5)
        SetDock(GetTableLayoutPanel4(Me), DockStyle.Fill)
        SetFont(GetTableLayoutPanel4(Me), New Font(CStr(GetResourceString(46974)), 8.0F))
        SetLocation(GetTableLayoutPanel4(Me), New Point(0, 0))
        ' The 5-pixel margin matters only if the panel's parent lays it out by margins. Inside the
        ' page it is docked Fill.
        SetMargin(GetTableLayoutPanel4(Me), New Padding(5))
        SetName(GetTableLayoutPanel4(Me), GetResourceString(92196))
        SetRowCount(GetTableLayoutPanel4(Me), 6)
        ' Four 39-pixel rows plus 159 total 315 pixels. Report1 spans those five rows (315 - 6
        ' = 309 high). Report2 takes the Percent row: 437 - 315 = 122, less 6, gives 116.
        AddRowStyle(GetRowStyles(GetTableLayoutPanel4(Me)), New RowStyle(SizeType.Absolute, 39.0F))
        AddRowStyle(GetRowStyles(GetTableLayoutPanel4(Me)), New RowStyle(SizeType.Absolute, 39.0F))
        AddRowStyle(GetRowStyles(GetTableLayoutPanel4(Me)), New RowStyle(SizeType.Absolute, 39.0F))
        AddRowStyle(GetRowStyles(GetTableLayoutPanel4(Me)), New RowStyle(SizeType.Absolute, 39.0F))
        AddRowStyle(GetRowStyles(GetTableLayoutPanel4(Me)), New RowStyle(SizeType.Absolute, 159.0F))
        AddRowStyle(GetRowStyles(GetTableLayoutPanel4(Me)), New RowStyle(SizeType.Percent, 100.0F))
        SetSize(GetTableLayoutPanel4(Me), New Size(502, 437))
        SetTabIndex(GetTableLayoutPanel4(Me), 2)
        '
        'Report1
        '
        SetReportAllowResizeRows(GetReport1(Me), False)
        SetReportBackColor(GetReport1(Me), GetWhiteColor())
        ' Column names come from resources. Names 47420 and 47456 are reused for Report2's two
        ' columns.
        SetColumnName(reportColumn1, GetResourceString(53646))
        SetColumnWidth(reportColumn1, 25)
        ' Columns 2, 6 and 8 to 13 get the same cell value type, cast from 2. Columns 1, 3, 4, 5
        ' and 7 keep the default.
        SetColumnCellValueType(reportColumn2, CType(2, Reporting.ColumnValueType))
        SetColumnName(reportColumn2, GetResourceString(47420))
        SetColumnWidth(reportColumn2, 31)
        SetColumnName(reportColumn3, GetResourceString(47456))
        SetColumnWidth(reportColumn3, 57)
        SetColumnName(reportColumn4, GetResourceString(53720))
        SetColumnWidth(reportColumn4, 57)
        SetColumnName(reportColumn5, GetResourceString(92234))
        SetColumnWidth(reportColumn5, 24)
        SetColumnCellValueType(reportColumn6, CType(2, Reporting.ColumnValueType))
        SetColumnName(reportColumn6, GetResourceString(92254))
        SetColumnWidth(reportColumn6, 24)
        SetColumnName(reportColumn7, GetResourceString(47402))
        SetColumnWidth(reportColumn7, 38)
        SetColumnCellValueType(reportColumn8, CType(2, Reporting.ColumnValueType))
        SetColumnName(reportColumn8, GetResourceString(47474))
        SetColumnWidth(reportColumn8, 35)
        SetColumnCellValueType(reportColumn9, CType(2, Reporting.ColumnValueType))
        SetColumnName(reportColumn9, GetResourceString(47384))
        SetColumnWidth(reportColumn9, 35)
        SetColumnCellValueType(reportColumn10, CType(2, Reporting.ColumnValueType))
        SetColumnName(reportColumn10, GetResourceString(47438))
        SetColumnWidth(reportColumn10, 35)
        SetColumnCellValueType(reportColumn11, CType(2, Reporting.ColumnValueType))
        SetColumnName(reportColumn11, GetResourceString(53666))
        SetColumnWidth(reportColumn11, 35)
        SetColumnCellValueType(reportColumn12, CType(2, Reporting.ColumnValueType))
        SetColumnName(reportColumn12, GetResourceString(53684))
        SetColumnWidth(reportColumn12, 40)
        SetColumnCellValueType(reportColumn13, CType(2, Reporting.ColumnValueType))
        SetColumnName(reportColumn13, GetResourceString(53702))
        SetColumnWidth(reportColumn13, 40)
        ' Both detailRow and headerRow below carry 13 cells, one for each column here, in the
        ' same order. The widths 25 + 31 + 57 + 57 + 24 + 24 + 38 + 4 x 35 + 40 + 40 total 476
        ' pixels inside the 496-pixel grid.
        AddColumnsRange(GetReportColumns(GetReport1(Me)), New Reporting.Column() {reportColumn1, reportColumn2, reportColumn3, reportColumn4, reportColumn5, reportColumn6, reportColumn7, reportColumn8, reportColumn9, reportColumn10, reportColumn11, reportColumn12, reportColumn13})
        ' Report1 spans both columns of TableLayoutPanel4, which makes it 496 wide.
        SetColumnSpan3(GetTableLayoutPanel4(Me), GetReport1(Me), 2)
        ' Every detail cell given the Azure back color is also set writable: cell 1 and cells
        ' 5 to 13. Cells 2 to 4 get neither setting.
        SetCellBackColor(detailCell1, GetAzureColor())
        ' Cells 1 and 5 are the only detail cells given a draw mode. Cell 1 is also the only
        ' detail cell without a data field.
        SetCellDrawMode(detailCell1, CType(1, Reporting.CellDrawMode))
        SetCellReadOnly(detailCell1, False)
        ' Cells 2 and 7 are centred. Cells 3 to 6 keep the default alignment, and 8 to 13 are
        ' right-aligned.
        SetCellAlignment(detailCell2, StringAlignment.Center)
        SetCellDataField(detailCell2, GetResourceString(92274))
        ' Detail text uses a different font family, resource 58886, at 7.5 points, while the
        ' grid's own font comes from 46974.
        SetCellFont(detailCell2, New Font(CStr(GetResourceString(58886)), 7.5F))
        ' Cells 3 and 4 bind their fields with the small detail font but keep default alignment
        ' and colour. Like cell 2, they stay without a ReadOnly setting.
        SetCellDataField(detailCell3, GetResourceString(92302))
        SetCellFont(detailCell3, New Font(CStr(GetResourceString(58886)), 7.5F))
        SetCellDataField(detailCell4, GetResourceString(92342))
        SetCellFont(detailCell4, New Font(CStr(GetResourceString(58886)), 7.5F))
        SetCellBackColor(detailCell5, GetAzureColor())
        SetCellDrawMode(detailCell5, CType(1, Reporting.CellDrawMode))
        ' Cells 1 and 5 set no cell font. All the other detail cells use the 7.5-point detail
        ' font.
        SetCellDataField(detailCell5, GetResourceString(92386))
        SetCellReadOnly(detailCell5, False)
        SetCellBackColor(detailCell6, GetAzureColor())
        SetCellDataField(detailCell6, GetResourceString(92446))
        SetCellFont(detailCell6, New Font(CStr(GetResourceString(58886)), 7.5F))
        SetCellReadOnly(detailCell6, False)
        ' Cell 7 combines centred alignment with the writable Azure style of cells 5 to 13.
        SetCellAlignment(detailCell7, StringAlignment.Center)
        SetCellBackColor(detailCell7, GetAzureColor())
        SetCellDataField(detailCell7, GetResourceString(92478))
        SetCellFont(detailCell7, New Font(CStr(GetResourceString(58886)), 7.5F))
        SetCellReadOnly(detailCell7, False)
        ' Cells 8 to 13 are right-aligned and share the format string resource 92534. Changing
        ' that resource changes all six columns.
        SetCellAlignment(detailCell8, StringAlignment.Far)
        SetCellBackColor(detailCell8, GetAzureColor())
        SetCellDataField(detailCell8, GetResourceString(92512))
        SetCellFont(detailCell8, New Font(CStr(GetResourceString(58886)), 7.5F))
        SetCellFormatString(detailCell8, GetResourceString(92534))
        SetCellReadOnly(detailCell8, False)
        SetCellAlignment(detailCell9, StringAlignment.Far)
        SetCellBackColor(detailCell9, GetAzureColor())
        SetCellDataField(detailCell9, GetResourceString(92578))
        SetCellFont(detailCell9, New Font(CStr(GetResourceString(58886)), 7.5F))
        SetCellFormatString(detailCell9, GetResourceString(92534))
        SetCellReadOnly(detailCell9, False)
        SetCellAlignment(detailCell10, StringAlignment.Far)
        SetCellBackColor(detailCell10, GetAzureColor())
        SetCellDataField(detailCell10, GetResourceString(92606))
        SetCellFont(detailCell10, New Font(CStr(GetResourceString(58886)), 7.5F))
        SetCellFormatString(detailCell10, GetResourceString(92534))
        SetCellReadOnly(detailCell10, False)
        SetCellAlignment(detailCell11, StringAlignment.Far)
        SetCellBackColor(detailCell11, GetAzureColor())
        SetCellDataField(detailCell11, GetResourceString(92630))
        SetCellFont(detailCell11, New Font(CStr(GetResourceString(58886)), 7.5F))
        SetCellFormatString(detailCell11, GetResourceString(92534))
        SetCellReadOnly(detailCell11, False)
        SetCellAlignment(detailCell12, StringAlignment.Far)
        SetCellBackColor(detailCell12, GetAzureColor())
        SetCellDataField(detailCell12, GetResourceString(92656))
        SetCellFont(detailCell12, New Font(CStr(GetResourceString(58886)), 7.5F))
        SetCellFormatString(detailCell12, GetResourceString(92534))
        SetCellReadOnly(detailCell12, False)
        SetCellAlignment(detailCell13, StringAlignment.Far)
        SetCellBackColor(detailCell13, GetAzureColor())
        SetCellDataField(detailCell13, GetResourceString(92688))
        SetCellFont(detailCell13, New Font(CStr(GetResourceString(58886)), 7.5F))
        SetCellFormatString(detailCell13, GetResourceString(92534))
        SetCellReadOnly(detailCell13, False)
        ' Cells are matched to columns by position, so the first cell in this array goes under
        ' reportColumn1, the second under reportColumn2, and so on.
        AddCellsRange(GetRowCells(detailRow), New Reporting.Cell() {detailCell1, detailCell2, detailCell3, detailCell4, detailCell5, detailCell6, detailCell7, detailCell8, detailCell9, detailCell10, detailCell11, detailCell12, detailCell13})
        ' The detail row and the header row are both 28 pixels high, and Report1 does not allow
        ' row resizing.
        SetRowHeight(detailRow, 28)
        ' Report1 gets this one detail row as its template.
        AddRowsRange(GetReportDetailRows(GetReport1(Me)), New Reporting.Row() {detailRow})
        SetDock(GetReport1(Me), DockStyle.Fill)
        ' The first four columns, 25 + 31 + 57 + 57 = 170 pixels, are the fixed columns of the
        ' grid.
        SetReportFixedColumnCount(GetReport1(Me), 4)
        ' The grid font is 8 points. The header captions that set their own font drop to 7.5
        ' points.
        SetReportFont(GetReport1(Me), New Font(CStr(GetResourceString(46974)), 8.0F))
        ' headerCell1 has an empty caption over the 25-pixel first column, which has no data field
        ' in the detail row either.
        SetCellAlignment(headerCell1, StringAlignment.Center)
        SetCellValue(headerCell1, "")
        SetCellAlignment(headerCell2, StringAlignment.Center)
        ' Header cells 2, 3 and 7 to 13 use a 7.5-point caption font. Cells 1, 5 and 6 keep the
        ' 8-point grid font.
        SetCellFont(headerCell2, New Font(CStr(GetResourceString(46974)), 7.5F))
        SetCellValue(headerCell2, GetResourceString(92720))
        SetCellAlignment(headerCell3, StringAlignment.Center)
        SetCellFont(headerCell3, New Font(CStr(GetResourceString(46974)), 7.5F))
        ' The merge of headerCell3 ends one column further on, so its caption covers columns 3
        ' and 4, the two 57-pixel columns. headerCell4 is flagged as merged with zero offsets
        ' and gets no caption.
        SetCellIsMerge(headerCell3, True)
        SetCellMergeEndColumnIndexDiffer(headerCell3, 1)
        SetCellMergeEndRowIndexDiffer(headerCell3, 0)
        SetCellMergeStartColumnIndexDiffer(headerCell3, 0)
        SetCellMergeStartRowIndexDiffer(headerCell3, 0)
        ' This caption uses the same resource as TabPage1's title.
        SetCellValue(headerCell3, GetResourceString(92160))
        SetCellIsMerge(headerCell4, True)
        SetCellMergeEndColumnIndexDiffer(headerCell4, 0)
        SetCellMergeEndRowIndexDiffer(headerCell4, 0)
        SetCellMergeStartRowIndexDiffer(headerCell4, 0)
        ' Header captions 5 and 6 sit over the two 24-pixel columns, one of which has the cell
        ' value type set.
        SetCellAlignment(headerCell5, StringAlignment.Center)
        SetCellValue(headerCell5, GetResourceString(92726))
        SetCellAlignment(headerCell6, StringAlignment.Center)
        SetCellValue(headerCell6, GetResourceString(92732))
        SetCellAlignment(headerCell7, StringAlignment.Center)
        SetCellFont(headerCell7, New Font(CStr(GetResourceString(46974)), 7.5F))
        SetCellValue(headerCell7, GetResourceString(92738))
        SetCellAlignment(headerCell8, StringAlignment.Center)
        SetCellFont(headerCell8, New Font(CStr(GetResourceString(46974)), 7.5F))
        ' Header captions 8 and 9 use the same resources as the second and third items of
        ' HeaderBorder and FooterBorder.
        SetCellValue(headerCell8, GetResourceString(92744))
        SetCellAlignment(headerCell9, StringAlignment.Center)
        SetCellFont(headerCell9, New Font(CStr(GetResourceString(46974)), 7.5F))
        SetCellValue(headerCell9, GetResourceString(92750))
        SetCellAlignment(headerCell10, StringAlignment.Center)
        SetCellFont(headerCell10, New Font(CStr(GetResourceString(46974)), 7.5F))
        SetCellValue(headerCell10, GetResourceString(92756))
        SetCellAlignment(headerCell11, StringAlignment.Center)
        SetCellFont(headerCell11, New Font(CStr(GetResourceString(46974)), 7.5F))
        SetCellValue(headerCell11, GetResourceString(92762))
        SetCellAlignment(headerCell12, StringAlignment.Center)
        SetCellFont(headerCell12, New Font(CStr(GetResourceString(46974)), 7.5F))
        ' Columns 12 and 13 reuse the two HeaderOrFooter items in reverse order: column 12
        ' gets the second item's resource and column 13 the first. Changing either resource
        ' changes both places.
        SetCellValue(headerCell12, GetResourceString(91724))
        SetCellAlignment(headerCell13, StringAlignment.Center)
        SetCellFont(headerCell13, New Font(CStr(GetResourceString(46974)), 7.5F))
        SetCellValue(headerCell13, GetResourceString(91716))
        ' As in the detail row, cells map to columns by their position in this array, so a merged
        ' caption only lines up if headerCell3 stays third.
        AddCellsRange(GetRowCells(headerRow), New Reporting.Cell() {headerCell1, headerCell2, headerCell3, headerCell4, headerCell5, headerCell6, headerCell7, headerCell8, headerCell9, headerCell10, headerCell11, headerCell12, headerCell13})
        SetRowHeight(headerRow, 28)
        ' Report1 gets this one header row, above its detail row.
        AddRowsRange(GetReportHeaderRows(GetReport1(Me)), New Reporting.Row() {headerRow})
        ' The (3, 3) location is the default margin inside the first cell of TableLayoutPanel4.
        SetLocation(GetReport1(Me), New Point(3, 3))
        SetName(GetReport1(Me), GetResourceString(47736))
        ' Print margins are in hundredths of an inch, so 50 on each side is half an inch.
        SetReportPrintMargins(GetReport1(Me), New System.Drawing.Printing.Margins(50, 50, 50, 50))
        ' The whole report is set writable. Together with the per-cell ReadOnly settings, this
        ' leaves cells 1 and 5 to 13 open for editing.
        SetReportReadOnly(GetReport1(Me), False)
        SetRowSpan2(GetTableLayoutPanel4(Me), GetReport1(Me), 5)
        ' The series header column is turned off for both grids, so the first visible column
        ' is reportColumn1 or summaryColumn1.
        SetReportShowSeriesHeader(GetReport1(Me), False)
        SetSize(GetReport1(Me), New Size(496, 309))
        SetTabIndex(GetReport1(Me), 0)
        ' The report's Text is read from the same resource as its Name, 47736.
        SetReportText(GetReport1(Me), GetResourceString(47736))
        '
        'Report2
        '
        SetReportAllowResizeColumns(GetReport2(Me), False)
        SetReportAllowResizeRows(GetReport2(Me), False)
        SetReportBackColor(GetReport2(Me), GetWhiteColor())
        ' Report2 reuses the names of Report1's second and third columns. Its two columns
        ' total 69 + 341 = 410 pixels.
        SetColumnName(summaryColumn1, GetResourceString(47420))
        SetColumnWidth(summaryColumn1, 69)
        SetColumnName(summaryColumn2, GetResourceString(47456))
        SetColumnWidth(summaryColumn2, 341)
        AddColumnsRange(GetReportColumns(GetReport2(Me)), New Reporting.Column() {summaryColumn1, summaryColumn2})
        ' Like Report1, Report2 spans both columns of TableLayoutPanel4, which makes it 496 wide.
        SetColumnSpan3(GetTableLayoutPanel4(Me), GetReport2(Me), 2)
        SetDock(GetReport2(Me), DockStyle.Fill)
        ' Report2 uses 9 points, one step larger than Report1's 8-point grid font.
        SetReportFont(GetReport2(Me), New Font(CStr(GetResourceString(46974)), 9.0F))
        ' Only the caption cells get a value here. The value cells, summaryCell2 and summaryCell4,
        ' start empty, and their content must be set elsewhere.
        SetCellBackColor(summaryCell1, GetWhiteSmokeColor())
        SetCellValue(summaryCell1, GetResourceString(92768))
        ' Near line alignment puts the value text at the top of its 40-pixel row.
        SetCellLineAlignment(summaryCell2, StringAlignment.Near)
        ' Both value cells get the same text format, cast from 2.
        SetCellTextFormat(summaryCell2, CType(2, Reporting.TextFormat))
        AddCellsRange(GetRowCells(summaryRow1), New Reporting.Cell() {summaryCell1, summaryCell2})
        ' Two 40-pixel rows use 80 of the report's 116 pixels of height.
        SetRowHeight(summaryRow1, 40)
        SetCellBackColor(summaryCell3, GetWhiteSmokeColor())
        SetCellValue(summaryCell3, GetResourceString(92780))
        SetCellLineAlignment(summaryCell4, StringAlignment.Near)
        SetCellTextFormat(summaryCell4, CType(2, Reporting.TextFormat))
        AddCellsRange(GetRowCells(summaryRow2), New Reporting.Cell() {summaryCell3, summaryCell4})
        SetRowHeight(summaryRow2, 40)
        ' Report2 has only these two header rows and no detail rows. Each row pairs a
        ' WhiteSmoke caption cell with a value cell.
        AddRowsRange(GetReportHeaderRows(GetReport2(Me)), New Reporting.Row() {summaryRow1, summaryRow2})
        ' The y of 318 is the 315-pixel top of row 5 plus the 3-pixel margin.
        SetLocation(GetReport2(Me), New Point(3, 318))
        SetName(GetReport2(Me), GetResourceString(48880))
        ' Report2 uses the same half-inch print margins as Report1 and likewise hides its series
        ' header.
        SetReportPrintMargins(GetReport2(Me), New System.Drawing.Printing.Margins(50, 50, 50, 50))
        SetReportShowSeriesHeader(GetReport2(Me), False)
        SetSize(GetReport2(Me), New Size(496, 116))
        SetTabIndex(GetReport2(Me), 1)
        ' The report's Text is read from the same resource as its Name, 48880.
        SetReportText(GetReport2(Me), GetResourceString(48880))
        '
        'TabPage3
        '
        AddControlToCollection(GetControlControls(GetTabPage3(Me)), GetTableLayoutPanel5(Me))
        SetDock(GetTabPage3(Me), DockStyle.Fill)
        SetLocation(GetTabPage3(Me), New Point(3, 33))
        SetName(GetTabPage3(Me), GetResourceString(92792))
        SetTabPageSize(GetTabPage3(Me), New Size(502, 437))
        SetTabIndex(GetTabPage3(Me), 2)
        SetTabPageTitle(GetTabPage3(Me), GetResourceString(92812))
        '
        'TableLayoutPanel5
        '
        SetColumnCount(GetTableLayoutPanel5(Me), 4)
        ' The columns are 70, 84 and 84 pixels. The labels are 64 wide and the combos and
        ' inputs 78, each being its column width less 6 of margin.
        AddColumnStyle(GetColumnStyles(GetTableLayoutPanel5(Me)), New ColumnStyle(SizeType.Absolute, 70.0F))
        AddColumnStyle(GetColumnStyles(GetTableLayoutPanel5(Me)), New ColumnStyle(SizeType.Absolute, 84.0F))
        AddColumnStyle(GetColumnStyles(GetTableLayoutPanel5(Me)), New ColumnStyle(SizeType.Absolute, 84.0F))
        AddColumnStyle(GetColumnStyles(GetTableLayoutPanel5(Me)), New ColumnStyle(SizeType.Percent, 100.0F))
        ' HeaderBorder is row 0, FooterBorder row 1, and the two border section inputs share row 2
        ' in columns 1 and 2. The captions sit in column 0, and the Percent column 3 stays empty.
        AddControlToLayout(GetControls(GetTableLayoutPanel5(Me)), GetFooterBorder(Me), 1, 1)
        AddControlToLayout(GetControls(GetTableLayoutPanel5(Me)), GetHeaderBorder(Me), 1, 0)
        AddControlToLayout(GetControls(GetTableLayoutPanel5(Me)), GetLabelX12(Me), 0, 0)
        AddControlToLayout(GetControls(GetTableLayoutPanel5(Me)), GetLabelX13(Me), 0, 1)
        AddControlToLayout(GetControls(GetTableLayoutPanel5(Me)), GetLabelX8(Me), 0, 2)
        AddControlToLayout(GetControls(GetTableLayoutPanel5(Me)), GetBorderStartSection(Me), 1, 2)
        AddControlToLayout(GetControls(GetTableLayoutPanel5(Me)), GetBorderEndSection(Me), 2, 2)
        SetDock(GetTableLayoutPanel5(Me), DockStyle.Fill)
        SetFont(GetTableLayoutPanel5(Me), New Font(CStr(GetResourceString(46974)), 9.0F))
        SetLocation(GetTableLayoutPanel5(Me), New Point(0, 0))
        SetName(GetTableLayoutPanel5(Me), GetResourceString(51918))
        ' Three rows of 33 pixels use 99 of the 437. The last Percent row takes the remaining 338,
        ' which holds no controls.
        SetRowCount(GetTableLayoutPanel5(Me), 4)
        AddRowStyle(GetRowStyles(GetTableLayoutPanel5(Me)), New RowStyle(SizeType.Absolute, 33.0F))
        AddRowStyle(GetRowStyles(GetTableLayoutPanel5(Me)), New RowStyle(SizeType.Absolute, 33.0F))
        AddRowStyle(GetRowStyles(GetTableLayoutPanel5(Me)), New RowStyle(SizeType.Absolute, 33.0F))
        AddRowStyle(GetRowStyles(GetTableLayoutPanel5(Me)), New RowStyle(SizeType.Percent, 100.0F))
        SetSize(GetTableLayoutPanel5(Me), New Size(502, 437))
        SetTabIndex(GetTableLayoutPanel5(Me), 0)
        '
        'FooterBorder
        '
        SetDock(GetFooterBorder(Me), DockStyle.Fill)
        SetDropDownStyle(GetFooterBorder(Me), ComboBoxStyle.DropDownList)
        SetFormattingEnabled(GetFooterBorder(Me), True)
        ' Both border lists carry the same three items in the same order, so a given index
        ' means the same entry in either list.
        AddItemsRange(GetItems(GetFooterBorder(Me)), New Object() {GetResourceString(82462), GetResourceString(92744), GetResourceString(92750)})
        SetLocation(GetFooterBorder(Me), New Point(73, 36))
        SetName(GetFooterBorder(Me), GetResourceString(92820))
        SetSize(GetFooterBorder(Me), New Size(78, 27))
        SetTabIndex(GetFooterBorder(Me), 28)
        '
        'HeaderBorder
        '
        SetDock(GetHeaderBorder(Me), DockStyle.Fill)
        SetDropDownStyle(GetHeaderBorder(Me), ComboBoxStyle.DropDownList)
        SetFormattingEnabled(GetHeaderBorder(Me), True)
        AddItemsRange(GetItems(GetHeaderBorder(Me)), New Object() {GetResourceString(82462), GetResourceString(92744), GetResourceString(92750)})
        ' Row 0 gives y 3, which puts HeaderBorder directly above FooterBorder.
        SetLocation(GetHeaderBorder(Me), New Point(73, 3))
        SetName(GetHeaderBorder(Me), GetResourceString(92848))
        SetSize(GetHeaderBorder(Me), New Size(78, 27))
        SetTabIndex(GetHeaderBorder(Me), 27)
        '
        'LabelX12
        '
        SetCornerType(GetBackgroundStyle(GetLabelX12(Me)), CType(1, DevComponents.DotNetBar.eCornerType))
        SetDock(GetLabelX12(Me), DockStyle.Fill)
        SetLocation(GetLabelX12(Me), New Point(3, 3))
        SetName(GetLabelX12(Me), GetResourceString(85984))
        ' The 27-pixel height is the 33-pixel row less 6 of margin. The same applies to every
        ' control on this tab.
        SetSize(GetLabelX12(Me), New Size(64, 27))
        SetTabIndex(GetLabelX12(Me), 0)
        SetText(GetLabelX12(Me), GetResourceString(92876))
        '
        'LabelX13
        '
        SetCornerType(GetBackgroundStyle(GetLabelX13(Me)), CType(1, DevComponents.DotNetBar.eCornerType))
        SetDock(GetLabelX13(Me), DockStyle.Fill)
        SetLocation(GetLabelX13(Me), New Point(3, 36))
        SetName(GetLabelX13(Me), GetResourceString(86012))
        SetSize(GetLabelX13(Me), New Size(64, 27))
        SetTabIndex(GetLabelX13(Me), 1)
        SetText(GetLabelX13(Me), GetResourceString(92890))
        '
        'LabelX8
        '
        SetCornerType(GetBackgroundStyle(GetLabelX8(Me)), CType(1, DevComponents.DotNetBar.eCornerType))
        SetDock(GetLabelX8(Me), DockStyle.Fill)
        ' Row 2 starts at 66, so y is 69, the row shared with the two border section inputs.
        SetLocation(GetLabelX8(Me), New Point(3, 69))
        SetName(GetLabelX8(Me), GetResourceString(70978))
        SetSize(GetLabelX8(Me), New Size(64, 27))
        SetTabIndex(GetLabelX8(Me), 29)
        SetText(GetLabelX8(Me), GetResourceString(92904))
        '
        'BorderStartSection
        '
        SetElementStyleClass(GetVisualBackgroundStyle(GetBorderStartSection(Me)), GetResourceString(47840))
        SetCornerType(GetVisualBackgroundStyle(GetBorderStartSection(Me)), CType(1, DevComponents.DotNetBar.eCornerType))
        SetInputButtonShortcut(GetNumericButtonFreeText(GetBorderStartSection(Me)), DevComponents.DotNetBar.eShortcut.F2)
        SetDock(GetBorderStartSection(Me), DockStyle.Fill)
        SetLocation(GetBorderStartSection(Me), New Point(73, 69))
        ' The border section range uses the same 1 to 100000 bounds and default of 1 as
        ' StartSection and EndSection on the first tab.
        SetIntegerMaxValue(GetBorderStartSection(Me), 100000)
        SetIntegerMinValue(GetBorderStartSection(Me), 1)
        SetName(GetBorderStartSection(Me), GetResourceString(92914))
        SetNumericShowUpDown(GetBorderStartSection(Me), True)
        SetSize(GetBorderStartSection(Me), New Size(78, 27))
        SetTabIndex(GetBorderStartSection(Me), 30)
        SetIntegerInputValue(GetBorderStartSection(Me), 1)
        '
        'BorderEndSection
        '
        SetElementStyleClass(GetVisualBackgroundStyle(GetBorderEndSection(Me)), GetResourceString(47840))
        SetCornerType(GetVisualBackgroundStyle(GetBorderEndSection(Me)), CType(1, DevComponents.DotNetBar.eCornerType))
        SetInputButtonShortcut(GetNumericButtonFreeText(GetBorderEndSection(Me)), DevComponents.DotNetBar.eShortcut.F2)
        SetDock(GetBorderEndSection(Me), DockStyle.Fill)
        ' Column 2 starts at 70 + 84 = 154, which gives x 157.
        SetLocation(GetBorderEndSection(Me), New Point(157, 69))
        ' As on the first tab, the end input is bounded only by its own range and is not compared
        ' with BorderStartSection.
        SetIntegerMaxValue(GetBorderEndSection(Me), 100000)
        SetIntegerMinValue(GetBorderEndSection(Me), 1)
        SetName(GetBorderEndSection(Me), GetResourceString(92954))
        SetNumericShowUpDown(GetBorderEndSection(Me), True)
        SetSize(GetBorderEndSection(Me), New Size(78, 27))
        SetTabIndex(GetBorderEndSection(Me), 31)
        SetIntegerInputValue(GetBorderEndSection(Me), 1)
        '
        'TableLayoutPanel3
        '
        SetColumnCount(GetTableLayoutPanel3(Me), 2)
        ' The Percent columns split the 512-pixel width about 400.5 / 111.5. The tab control
        ' spans both columns, while TableLayoutPanel2 (394 wide) and ButtonX1 (106 wide) share
        ' the bottom row.
        AddColumnStyle(GetColumnStyles(GetTableLayoutPanel3(Me)), New ColumnStyle(SizeType.Percent, 78.23129F))
        AddColumnStyle(GetColumnStyles(GetTableLayoutPanel3(Me)), New ColumnStyle(SizeType.Percent, 21.76871F))
        ' The tab control takes the top row, TableLayoutPanel2 the left cell of the bottom row,
        ' and ButtonX1 the right cell.
        AddControlToLayout(GetControls(GetTableLayoutPanel3(Me)), GetTabControl1(Me), 0, 0)
        AddControlToLayout(GetControls(GetTableLayoutPanel3(Me)), GetButtonX1(Me), 1, 1)
        AddControlToLayout(GetControls(GetTableLayoutPanel3(Me)), GetTableLayoutPanel2(Me), 0, 1)
        SetDock(GetTableLayoutPanel3(Me), DockStyle.Fill)
        SetLocation(GetTableLayoutPanel3(Me), New Point(0, 0))
        ' A zero margin with Dock Fill lets the outer panel cover the whole 512 x 522 client area.
        SetMargin(GetTableLayoutPanel3(Me), New Padding(0))
        SetName(GetTableLayoutPanel3(Me), GetResourceString(50682))
        SetRowCount(GetTableLayoutPanel3(Me), 2)
        ' The Percent rows split the 522-pixel height about 477 / 45. The tab control's 473
        ' height is the top row less its 2-pixel margin on each side, and the 39-pixel bottom
        ' controls are the lower row less 6.
        AddRowStyle(GetRowStyles(GetTableLayoutPanel3(Me)), New RowStyle(SizeType.Percent, 91.38577F))
        AddRowStyle(GetRowStyles(GetTableLayoutPanel3(Me)), New RowStyle(SizeType.Percent, 8.614231F))
        AddRowStyle(GetRowStyles(GetTableLayoutPanel3(Me)), New RowStyle(SizeType.Absolute, 20.0F))
        ' The 512 x 522 size equals the form's client size set below.
        SetSize(GetTableLayoutPanel3(Me), New Size(512, 522))
        SetTabIndex(GetTableLayoutPanel3(Me), 2)
        '
        'FFormat_PageSet
        '
        SetAutoScaleDimensions(Me, New SizeF(120.0F, 120.0F))
        SetAutoScaleMode(Me, AutoScaleMode.Dpi)
        SetFormClientSize(Me, New Size(512, 522))
        ' The outer panel is the form's only direct child. Every other control reaches the form
        ' through it.
        AddControlToCollection(GetControlChildren(Me), GetTableLayoutPanel3(Me))
        ' Double buffering draws the form off screen first, which avoids flicker when the grids
        ' and panels repaint.
        SetControlDoubleBuffered(Me, True)
        SetRibbonFormEnableGlass(Me, False)
        ' The form's 9-point font is the ambient font for any child that sets no font of its own.
        SetFont(Me, New Font(CStr(GetResourceString(46974)), 9.0F))
        ' The form has a fixed tool-window border, no maximize or minimize box, no icon and no
        ' taskbar entry. TopMost keeps it above windows that are not topmost.
        SetFormBorderStyle(Me, FormBorderStyle.FixedToolWindow)
        SetFormMargin(Me, New Padding(4, 5, 4, 5))
        SetFormMaximizeBox(Me, False)
        SetFormMinimizeBox(Me, False)
        SetControlName(Me, GetResourceString(92990))
        SetFormShowIcon(Me, False)
        SetFormShowInTaskbar(Me, False)
        ' The dialog opens centred on the screen, not relative to its owner.
        SetFormStartPosition(Me, FormStartPosition.CenterScreen)
        SetFormText(Me, GetResourceString(28580))
        SetFormTopMost(Me, True)
        ' Children resume before their parents, and the form resumes last. Passing False skips
        ' an immediate layout pass, and only TableLayoutPanel1 gets an explicit PerformLayout
        ' here.
        ResumeControlLayout2(GetTableLayoutPanel1(Me), False)
        PerformControlLayout(GetTableLayoutPanel1(Me))
        ' EndInit runs only after every property has been assigned. A property assignment
        ' moved below its control's EndInit falls outside the initialization batch.
        EndInitialization(GetStartPageNum(Me))
        EndInitialization(GetStartSection(Me))
        EndInitialization(GetEndSection(Me))
        ' TableLayoutPanel2 is resumed here, after the first panel and the three inputs, in the
        ' same order its Suspend took at the start.
        ResumeControlLayout2(GetTableLayoutPanel2(Me), False)
        ' As at the start, TabControl1 gets EndInit before its layout resumes.
        EndInitialization(GetTabControl1(Me))
        ResumeControlLayout2(GetTabControl1(Me), False)
        ResumeControlLayout2(GetTabPage1(Me), False)
        ResumeControlLayout2(GetTabPage2(Me), False)
        ResumeControlLayout2(GetTableLayoutPanel4(Me), False)
        ' The reports end initialization after their page and panel have resumed layout, mirroring
        ' the order of the opening calls.
        EndInitialization(GetReport1(Me))
        EndInitialization(GetReport2(Me))
        ResumeControlLayout2(GetTabPage3(Me), False)
        ResumeControlLayout2(GetTableLayoutPanel5(Me), False)
        EndInitialization(GetBorderStartSection(Me))
        EndInitialization(GetBorderEndSection(Me))
        ' The outer panel resumes after everything inside it and just before the form.
        ResumeControlLayout2(GetTableLayoutPanel3(Me), False)
        ResumeControlLayout(Me, False)
    End Sub

End Class
