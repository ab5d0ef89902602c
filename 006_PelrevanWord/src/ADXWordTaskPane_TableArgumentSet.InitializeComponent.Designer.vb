Partial Class ADXWordTaskPane_TableArgumentSet
    Inherits AddinExpress.WD.ADXWordTaskPane

    '''<summary>
    '''Required method for Designer support - do not modify
    '''the contents of this method with the code editor.
    '''</summary>
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me._components = New System.ComponentModel.Container()
        Dim Column1 As Reporting.Column = New Reporting.Column()
        Dim Column2 As Reporting.Column = New Reporting.Column()
        Dim Column3 As Reporting.Column = New Reporting.Column()
        Dim Row1 As Reporting.Row = New Reporting.Row()
        Dim Cell1 As Reporting.Cell = New Reporting.Cell()
        Dim Cell2 As Reporting.Cell = New Reporting.Cell()
        Dim Cell3 As Reporting.Cell = New Reporting.Cell()
        Dim Row2 As Reporting.Row = New Reporting.Row()
        Dim Cell4 As Reporting.Cell = New Reporting.Cell()
        Dim Cell5 As Reporting.Cell = New Reporting.Cell()
        Dim Cell6 As Reporting.Cell = New Reporting.Cell()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ADXWordTaskPane_TableArgumentSet))
        Me.ToolBar = New DevComponents.DotNetBar.Bar()
        Me.RefreshTableSet = New DevComponents.DotNetBar.ButtonItem()
        Me.ExcelJdsButton = New DevComponents.DotNetBar.ButtonItem()
        Me.WordTitleButton = New DevComponents.DotNetBar.ButtonItem()
        Me.StyleManager1 = New DevComponents.DotNetBar.StyleManager(Me._components)
        Me.ListBoxAdv1 = New DevComponents.DotNetBar.ListBoxAdv()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.TipLabel2 = New DevComponents.DotNetBar.LabelX()
        Me.ExcelExistPathTip = New DevComponents.DotNetBar.LabelX()
        Me.BlankColIndex = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.AfterJds = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.AfterSheet = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.AfterBook = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.LabelX1 = New DevComponents.DotNetBar.LabelX()
        Me.LabelX2 = New DevComponents.DotNetBar.LabelX()
        Me.LabelX3 = New DevComponents.DotNetBar.LabelX()
        Me.LabelX4 = New DevComponents.DotNetBar.LabelX()
        Me.LabelX5 = New DevComponents.DotNetBar.LabelX()
        Me.AfterDir = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.UpdateHeaderSet = New Norneto.Windows.Forms.CheckBox()
        Me.ReptTableTitle = New Norneto.Windows.Forms.CheckBox()
        Me.LabelX6 = New DevComponents.DotNetBar.LabelX()
        Me.SortColSet = New Norneto.Windows.Forms.CheckBox()
        Me.SortColIndex = New DevComponents.Editors.IntegerInput()
        Me.SortStyle2 = New System.Windows.Forms.ComboBox()
        Me.ToolTip4 = New System.Windows.Forms.ToolTip(Me._components)
        Me.ToZidingyiStyle = New Norneto.Windows.Forms.CheckBox()
        Me.ExpandablePanel1 = New DevComponents.DotNetBar.ExpandablePanel()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.AddRow = New DevComponents.DotNetBar.ButtonX()
        Me.Report1 = New Reporting.Report()
        CType(Me.ToolBar, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.SortColIndex, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ExpandablePanel1.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        CType(Me.Report1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ToolBar
        '
        Me.ToolBar.AntiAlias = True
        Me.ToolBar.Dock = System.Windows.Forms.DockStyle.Top
        Me.ToolBar.Font = New System.Drawing.Font(CStr(GetResourceString(46644)), 9.0!)
        Me.ToolBar.IsMaximized = False
        Me.ToolBar.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.RefreshTableSet, Me.ExcelJdsButton, Me.WordTitleButton})
        Me.ToolBar.Location = New System.Drawing.Point(0, 0)
        Me.ToolBar.Name = "bar1"
        Me.ToolBar.Size = New System.Drawing.Size(411, 35)
        Me.ToolBar.Stretch = True
        Me.ToolBar.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.ToolBar.TabIndex = 0
        Me.ToolBar.TabStop = False
        Me.ToolBar.Text = "bar1"
        '
        'RefreshTableSet
        '
        Me.RefreshTableSet.Name = GetResourceString(56420)
        Me.RefreshTableSet.Symbol = GetResourceString(53444)
        Me.RefreshTableSet.SymbolColor = System.Drawing.Color.Teal
        Me.RefreshTableSet.SymbolSize = 13.0!
        Me.RefreshTableSet.Text = GetResourceString(56002)
        Me.RefreshTableSet.Tooltip = GetResourceString(56454)
        '
        'ExcelJdsButton
        '
        Me.ExcelJdsButton.Name = GetResourceString(56472)
        Me.ExcelJdsButton.Symbol = GetResourceString(56498)
        Me.ExcelJdsButton.SymbolColor = System.Drawing.Color.Teal
        Me.ExcelJdsButton.SymbolSize = 13.0!
        Me.ExcelJdsButton.Text = GetResourceString(56504)
        Me.ExcelJdsButton.Tooltip = GetResourceString(56504)
        '
        'WordTitleButton
        '
        Me.WordTitleButton.Name = GetResourceString(56512)
        Me.WordTitleButton.Symbol = GetResourceString(54338)
        Me.WordTitleButton.SymbolColor = System.Drawing.Color.Teal
        Me.WordTitleButton.SymbolSize = 13.0!
        Me.WordTitleButton.Text = GetResourceString(34234)
        Me.WordTitleButton.Tooltip = GetResourceString(56540)
        '
        'StyleManager1
        '
        Me.StyleManager1.ManagerStyle = CType(13, DevComponents.DotNetBar.eStyle)
        Me.StyleManager1.MetroColorParameters = New DevComponents.DotNetBar.Metro.ColorTables.MetroColorGeneratorParameters(System.Drawing.Color.White, System.Drawing.Color.SteelBlue)
        '
        'ListBoxAdv1
        '
        Me.ListBoxAdv1.AutoScroll = True
        '
        '
        '
        Me.ListBoxAdv1.BackgroundStyle.Class = GetResourceString(46950)
        Me.ListBoxAdv1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ListBoxAdv1.ContainerControlProcessDialogKey = True
        Me.ListBoxAdv1.Dock = System.Windows.Forms.DockStyle.Top
        Me.ListBoxAdv1.DragDropSupport = True
        Me.ListBoxAdv1.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.ListBoxAdv1.Location = New System.Drawing.Point(0, 35)
        Me.ListBoxAdv1.Name = GetResourceString(47096)
        Me.ListBoxAdv1.Size = New System.Drawing.Size(411, 128)
        Me.ListBoxAdv1.TabIndex = 1
        Me.ListBoxAdv1.Text = GetResourceString(47096)
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.BackColor = System.Drawing.Color.White
        Me.TableLayoutPanel1.ColumnCount = 5
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 80.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 96.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 77.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 86.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.TipLabel2, 0, 8)
        Me.TableLayoutPanel1.Controls.Add(Me.ExcelExistPathTip, 0, 7)
        Me.TableLayoutPanel1.Controls.Add(Me.BlankColIndex, 1, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.AfterJds, 1, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.AfterSheet, 1, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.AfterBook, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.LabelX1, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.LabelX2, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.LabelX3, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.LabelX4, 0, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.LabelX5, 0, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.AfterDir, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.UpdateHeaderSet, 2, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.ReptTableTitle, 1, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.LabelX6, 0, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.SortColSet, 1, 6)
        Me.TableLayoutPanel1.Controls.Add(Me.SortColIndex, 2, 6)
        Me.TableLayoutPanel1.Controls.Add(Me.SortStyle2, 3, 6)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel1.Font = New System.Drawing.Font("微软雅黑", 9.0!)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 163)
        Me.TableLayoutPanel1.Name = GetResourceString(48898)
        Me.TableLayoutPanel1.RowCount = 9
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 60.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 60.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 34.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 34.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 34.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 34.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 34.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 34.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 34.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(411, 360)
        Me.TableLayoutPanel1.TabIndex = 2
        '
        'TipLabel2
        '
        '
        '
        '
        Me.TipLabel2.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.TableLayoutPanel1.SetColumnSpan(Me.TipLabel2, 3)
        Me.TipLabel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TipLabel2.Font = New System.Drawing.Font("微软雅黑", 8.0!)
        Me.TipLabel2.Location = New System.Drawing.Point(3, 327)
        Me.TipLabel2.Name = GetResourceString(56552)
        Me.TipLabel2.Size = New System.Drawing.Size(247, 30)
        Me.TipLabel2.Symbol = GetResourceString(56562)
        Me.TipLabel2.SymbolColor = System.Drawing.Color.Gray
        Me.TipLabel2.SymbolSize = 12.0!
        Me.TipLabel2.TabIndex = 68
        Me.TipLabel2.Text = GetResourceString(56568)
        '
        'ExcelExistPathTip
        '
        '
        '
        '
        Me.ExcelExistPathTip.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.TableLayoutPanel1.SetColumnSpan(Me.ExcelExistPathTip, 3)
        Me.ExcelExistPathTip.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ExcelExistPathTip.Font = New System.Drawing.Font("微软雅黑", 8.0!)
        Me.ExcelExistPathTip.Location = New System.Drawing.Point(3, 293)
        Me.ExcelExistPathTip.Name = GetResourceString(56576)
        Me.ExcelExistPathTip.Size = New System.Drawing.Size(247, 28)
        Me.ExcelExistPathTip.Symbol = GetResourceString(48958)
        Me.ExcelExistPathTip.SymbolColor = System.Drawing.Color.Maroon
        Me.ExcelExistPathTip.SymbolSize = 12.0!
        Me.ExcelExistPathTip.TabIndex = 67
        Me.ExcelExistPathTip.Text = GetResourceString(56614)
        '
        'BlankColIndex
        '
        Me.BlankColIndex.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.BlankColIndex.Border.Class = "TextBoxBorder"
        Me.BlankColIndex.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.BlankColIndex.ButtonCustom.Image = GetThemeSetting()
        Me.BlankColIndex.ButtonCustom.Visible = True
        Me.TableLayoutPanel1.SetColumnSpan(Me.BlankColIndex, 4)
        Me.BlankColIndex.DisabledBackColor = System.Drawing.Color.White
        Me.BlankColIndex.Dock = System.Windows.Forms.DockStyle.Fill
        Me.BlankColIndex.Font = New System.Drawing.Font("微软雅黑", 9.0!)
        Me.BlankColIndex.ForeColor = System.Drawing.Color.Black
        Me.BlankColIndex.Location = New System.Drawing.Point(83, 191)
        Me.BlankColIndex.Name = GetResourceString(56642)
        Me.BlankColIndex.PreventEnterBeep = True
        Me.BlankColIndex.Size = New System.Drawing.Size(325, 27)
        Me.BlankColIndex.TabIndex = 66
        Me.BlankColIndex.WatermarkText = GetResourceString(56672)
        '
        'AfterJds
        '
        Me.AfterJds.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.AfterJds.Border.Class = "TextBoxBorder"
        Me.AfterJds.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.AfterJds.ButtonCustom.Image = GetThemeAlternateValue()
        Me.AfterJds.ButtonCustom.Visible = True
        Me.TableLayoutPanel1.SetColumnSpan(Me.AfterJds, 4)
        Me.AfterJds.DisabledBackColor = System.Drawing.Color.White
        Me.AfterJds.Dock = System.Windows.Forms.DockStyle.Fill
        Me.AfterJds.ForeColor = System.Drawing.Color.Black
        Me.AfterJds.Location = New System.Drawing.Point(83, 157)
        Me.AfterJds.Name = GetResourceString(56750)
        Me.AfterJds.PreventEnterBeep = True
        Me.AfterJds.Size = New System.Drawing.Size(325, 27)
        Me.AfterJds.TabIndex = 65
        Me.AfterJds.WatermarkText = GetResourceString(56770)
        '
        'AfterSheet
        '
        Me.AfterSheet.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.AfterSheet.Border.Class = "TextBoxBorder"
        Me.AfterSheet.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.AfterSheet.ButtonCustom.Image = GetThemeAlternateValue()
        Me.AfterSheet.ButtonCustom.Visible = True
        Me.TableLayoutPanel1.SetColumnSpan(Me.AfterSheet, 4)
        Me.AfterSheet.DisabledBackColor = System.Drawing.Color.White
        Me.AfterSheet.Dock = System.Windows.Forms.DockStyle.Fill
        Me.AfterSheet.ForeColor = System.Drawing.Color.Black
        Me.AfterSheet.Location = New System.Drawing.Point(83, 123)
        Me.AfterSheet.Name = GetResourceString(56796)
        Me.AfterSheet.PreventEnterBeep = True
        Me.AfterSheet.Size = New System.Drawing.Size(325, 27)
        Me.AfterSheet.TabIndex = 64
        Me.AfterSheet.WatermarkText = GetResourceString(56820)
        '
        'AfterBook
        '
        Me.AfterBook.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.AfterBook.Border.Class = "TextBoxBorder"
        Me.AfterBook.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.AfterBook.ButtonCustom.Image = GetThemeAlternateValue()
        Me.AfterBook.ButtonCustom.Visible = True
        Me.TableLayoutPanel1.SetColumnSpan(Me.AfterBook, 4)
        Me.AfterBook.DisabledBackColor = System.Drawing.Color.White
        Me.AfterBook.Dock = System.Windows.Forms.DockStyle.Fill
        Me.AfterBook.ForeColor = System.Drawing.Color.Black
        Me.AfterBook.Location = New System.Drawing.Point(83, 63)
        Me.AfterBook.Multiline = True
        Me.AfterBook.Name = GetResourceString(56856)
        Me.AfterBook.PreventEnterBeep = True
        Me.AfterBook.Size = New System.Drawing.Size(325, 54)
        Me.AfterBook.TabIndex = 63
        Me.AfterBook.WatermarkText = GetResourceString(56878)
        '
        'LabelX1
        '
        '
        '
        '
        Me.LabelX1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelX1.Location = New System.Drawing.Point(3, 3)
        Me.LabelX1.Name = GetResourceString(48366)
        Me.LabelX1.Size = New System.Drawing.Size(74, 54)
        Me.LabelX1.TabIndex = 0
        Me.LabelX1.Text = GetResourceString(56918)
        '
        'LabelX2
        '
        '
        '
        '
        Me.LabelX2.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelX2.Location = New System.Drawing.Point(3, 63)
        Me.LabelX2.Name = GetResourceString(48522)
        Me.LabelX2.Size = New System.Drawing.Size(74, 54)
        Me.LabelX2.TabIndex = 1
        Me.LabelX2.Text = GetResourceString(56932)
        '
        'LabelX3
        '
        '
        '
        '
        Me.LabelX3.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelX3.Location = New System.Drawing.Point(3, 123)
        Me.LabelX3.Name = GetResourceString(56946)
        Me.LabelX3.Size = New System.Drawing.Size(74, 28)
        Me.LabelX3.TabIndex = 2
        Me.LabelX3.Text = GetResourceString(56964)
        '
        'LabelX4
        '
        '
        '
        '
        Me.LabelX4.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelX4.Location = New System.Drawing.Point(3, 157)
        Me.LabelX4.Name = GetResourceString(47982)
        Me.LabelX4.Size = New System.Drawing.Size(74, 28)
        Me.LabelX4.TabIndex = 3
        Me.LabelX4.Text = GetResourceString(56978)
        '
        'LabelX5
        '
        '
        '
        '
        Me.LabelX5.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelX5.Location = New System.Drawing.Point(3, 191)
        Me.LabelX5.Name = GetResourceString(47948)
        Me.LabelX5.Size = New System.Drawing.Size(74, 28)
        Me.LabelX5.TabIndex = 4
        Me.LabelX5.Text = GetResourceString(56992)
        Me.ToolTip4.SetToolTip(Me.LabelX5, CStr(GetResourceString(56672)))
        '
        'AfterDir
        '
        Me.AfterDir.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.AfterDir.Border.Class = "TextBoxBorder"
        Me.AfterDir.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.AfterDir.ButtonCustom.Image = GetThemeAlternateValue()
        Me.AfterDir.ButtonCustom.Visible = True
        Me.TableLayoutPanel1.SetColumnSpan(Me.AfterDir, 4)
        Me.AfterDir.DisabledBackColor = System.Drawing.Color.White
        Me.AfterDir.Dock = System.Windows.Forms.DockStyle.Fill
        Me.AfterDir.ForeColor = System.Drawing.Color.Black
        Me.AfterDir.Location = New System.Drawing.Point(83, 3)
        Me.AfterDir.Multiline = True
        Me.AfterDir.Name = GetResourceString(57004)
        Me.AfterDir.PreventEnterBeep = True
        Me.AfterDir.Size = New System.Drawing.Size(325, 54)
        Me.AfterDir.TabIndex = 62
        Me.AfterDir.WatermarkText = GetResourceString(56878)
        '
        'UpdateHeaderSet
        '
        Me.UpdateHeaderSet.AutoSize = True
        Me.TableLayoutPanel1.SetColumnSpan(Me.UpdateHeaderSet, 2)
        Me.UpdateHeaderSet.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UpdateHeaderSet.Font = New System.Drawing.Font("微软雅黑", 9.0!)
        Me.UpdateHeaderSet.Location = New System.Drawing.Point(179, 225)
        Me.UpdateHeaderSet.Name = GetResourceString(57024)
        Me.UpdateHeaderSet.Size = New System.Drawing.Size(157, 28)
        Me.UpdateHeaderSet.TabIndex = 56
        Me.UpdateHeaderSet.Text = GetResourceString(57058)
        Me.UpdateHeaderSet.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ReptTableTitle
        '
        Me.ReptTableTitle.AutoSize = True
        Me.ReptTableTitle.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ReptTableTitle.Font = New System.Drawing.Font("微软雅黑", 9.0!)
        Me.ReptTableTitle.Location = New System.Drawing.Point(83, 225)
        Me.ReptTableTitle.Name = GetResourceString(57070)
        Me.ReptTableTitle.Size = New System.Drawing.Size(90, 28)
        Me.ReptTableTitle.TabIndex = 55
        Me.ReptTableTitle.Text = GetResourceString(57102)
        '
        'LabelX6
        '
        '
        '
        '
        Me.LabelX6.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelX6.Location = New System.Drawing.Point(3, 225)
        Me.LabelX6.Name = GetResourceString(47912)
        Me.LabelX6.Size = New System.Drawing.Size(74, 28)
        Me.LabelX6.TabIndex = 69
        Me.LabelX6.Text = GetResourceString(57114)
        '
        'SortColSet
        '
        Me.SortColSet.AutoSize = True
        Me.SortColSet.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SortColSet.Font = New System.Drawing.Font("微软雅黑", 9.0!)
        Me.SortColSet.Location = New System.Drawing.Point(83, 259)
        Me.SortColSet.Name = GetResourceString(57134)
        Me.SortColSet.Size = New System.Drawing.Size(90, 28)
        Me.SortColSet.TabIndex = 57
        Me.SortColSet.Text = GetResourceString(57158)
        '
        'SortColIndex
        '
        '
        '
        '
        Me.SortColIndex.BackgroundStyle.Class = "DateTimeInputBackground"
        Me.SortColIndex.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.SortColIndex.ButtonFreeText.Shortcut = DevComponents.DotNetBar.eShortcut.F2
        Me.SortColIndex.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SortColIndex.Font = New System.Drawing.Font("微软雅黑", 9.0!)
        Me.SortColIndex.Location = New System.Drawing.Point(179, 259)
        Me.SortColIndex.MaxValue = 20
        Me.SortColIndex.MinValue = 0
        Me.SortColIndex.Name = GetResourceString(57168)
        Me.SortColIndex.ShowUpDown = True
        Me.SortColIndex.Size = New System.Drawing.Size(71, 27)
        Me.SortColIndex.TabIndex = 58
        Me.SortColIndex.Value = 2
        '
        'SortStyle2
        '
        Me.SortStyle2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SortStyle2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.SortStyle2.Font = New System.Drawing.Font("微软雅黑", 9.0!)
        Me.SortStyle2.FormattingEnabled = True
        Me.SortStyle2.Items.AddRange(New Object() {GetResourceString(57196), GetResourceString(57204)})
        Me.SortStyle2.Location = New System.Drawing.Point(256, 259)
        Me.SortStyle2.Name = GetResourceString(57212)
        Me.SortStyle2.Size = New System.Drawing.Size(80, 27)
        Me.SortStyle2.TabIndex = 59
        '
        'ToZidingyiStyle
        '
        Me.ToZidingyiStyle.AutoSize = True
        Me.ToZidingyiStyle.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ToZidingyiStyle.Font = New System.Drawing.Font("微软雅黑", 9.0!)
        Me.ToZidingyiStyle.Location = New System.Drawing.Point(3, 3)
        Me.ToZidingyiStyle.Name = GetResourceString(57234)
        Me.ToZidingyiStyle.Size = New System.Drawing.Size(405, 24)
        Me.ToZidingyiStyle.TabIndex = 33
        Me.ToZidingyiStyle.Text = GetResourceString(57268)
        Me.ToolTip4.SetToolTip(Me.ToZidingyiStyle, CStr(GetResourceString(57286)))
        '
        'ExpandablePanel1
        '
        Me.ExpandablePanel1.CanvasColor = System.Drawing.SystemColors.Control
        Me.ExpandablePanel1.ColorSchemeStyle = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.ExpandablePanel1.Controls.Add(Me.TableLayoutPanel2)
        Me.ExpandablePanel1.DisabledBackColor = System.Drawing.Color.Empty
        Me.ExpandablePanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ExpandablePanel1.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ExpandablePanel1.HideControlsWhenCollapsed = True
        Me.ExpandablePanel1.Location = New System.Drawing.Point(0, 523)
        Me.ExpandablePanel1.Name = GetResourceString(47754)
        Me.ExpandablePanel1.Size = New System.Drawing.Size(411, 368)
        Me.ExpandablePanel1.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanel1.Style.BackColor1.ColorSchemePart = CType(51, DevComponents.DotNetBar.eColorSchemePart)
        Me.ExpandablePanel1.Style.Border = CType(1, DevComponents.DotNetBar.eBorderType)
        Me.ExpandablePanel1.Style.ForeColor.ColorSchemePart = CType(40, DevComponents.DotNetBar.eColorSchemePart)
        Me.ExpandablePanel1.Style.GradientAngle = 90
        Me.ExpandablePanel1.TabIndex = 3
        Me.ExpandablePanel1.TitleStyle.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanel1.TitleStyle.BackColor1.Color = System.Drawing.SystemColors.ControlLight
        Me.ExpandablePanel1.TitleStyle.Border = CType(7, DevComponents.DotNetBar.eBorderType)
        Me.ExpandablePanel1.TitleStyle.BorderColor.ColorSchemePart = CType(53, DevComponents.DotNetBar.eColorSchemePart)
        Me.ExpandablePanel1.TitleStyle.ForeColor.ColorSchemePart = CType(54, DevComponents.DotNetBar.eColorSchemePart)
        Me.ExpandablePanel1.TitleStyle.GradientAngle = 90
        Me.ExpandablePanel1.TitleText = GetResourceString(57328)
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.BackColor = System.Drawing.Color.White
        Me.TableLayoutPanel2.ColumnCount = 1
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.AddRow, 0, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.ToZidingyiStyle, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.Report1, 0, 2)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Font = New System.Drawing.Font("微软雅黑", 8.0!)
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(0, 26)
        Me.TableLayoutPanel2.Name = GetResourceString(47802)
        Me.TableLayoutPanel2.RowCount = 3
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(411, 342)
        Me.TableLayoutPanel2.TabIndex = 34
        '
        'AddRow
        '
        Me.AddRow.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.AddRow.ColorTable = CType(6, DevComponents.DotNetBar.eButtonColor)
        Me.AddRow.Dock = System.Windows.Forms.DockStyle.Left
        Me.AddRow.Font = New System.Drawing.Font("微软雅黑", 9.0!)
        Me.AddRow.Location = New System.Drawing.Point(3, 33)
        Me.AddRow.Name = GetResourceString(46834)
        Me.AddRow.Size = New System.Drawing.Size(90, 24)
        Me.AddRow.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.AddRow.Symbol = GetResourceString(57342)
        Me.AddRow.SymbolSize = 8.0!
        Me.AddRow.TabIndex = 28
        Me.AddRow.Text = GetResourceString(57348)
        '
        'Report1
        '
        Me.Report1.AllowUserToResizeRows = False
        Me.Report1.BackColor = System.Drawing.Color.White
        Column1.Name = GetResourceString(47420)
        Column1.Width = 95
        Column2.Name = GetResourceString(47456)
        Column2.Width = 78
        Column3.Name = GetResourceString(47402)
        Column3.Width = 27
        Me.Report1.Columns.AddRange(New Reporting.Column() {Column1, Column2, Column3})
        Cell1.Alignment = System.Drawing.StringAlignment.Center
        Cell1.DataField = GetResourceString(54444)
        Cell1.Font = New System.Drawing.Font("微软雅黑", 9.0!)
        Cell1.ReadOnly = False
        Cell2.Alignment = System.Drawing.StringAlignment.Center
        Cell2.DataField = GetResourceString(54430)
        Cell2.DataSourceName = GetResourceString(57354)
        Cell2.Font = New System.Drawing.Font("微软雅黑", 9.0!)
        Cell2.ReadOnly = False
        Cell3.DrawMode = CType(2, Reporting.CellDrawMode)
        Cell3.Font = New System.Drawing.Font("微软雅黑", 9.0!)
        Cell3.ReadOnly = False
        Cell3.Tag = ""
        Row1.Cells.AddRange(New Reporting.Cell() {Cell1, Cell2, Cell3})
        Row1.Height = 25
        Me.Report1.DetailRows.AddRange(New Reporting.Row() {Row1})
        Me.Report1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Report1.Font = New System.Drawing.Font("微软雅黑", 8.0!)
        Cell4.Alignment = System.Drawing.StringAlignment.Center
        Cell4.BackColor = System.Drawing.Color.LightCyan
        Cell4.Font = New System.Drawing.Font("微软雅黑", 9.0!)
        Cell4.Value = GetResourceString(57378)
        Cell5.Alignment = System.Drawing.StringAlignment.Center
        Cell5.BackColor = System.Drawing.Color.LightCyan
        Cell5.Font = New System.Drawing.Font("微软雅黑", 9.0!)
        Cell5.Value = GetResourceString(57392)
        Cell6.BackColor = System.Drawing.Color.LightCyan
        Cell6.Font = New System.Drawing.Font("微软雅黑", 9.0!)
        Row2.Cells.AddRange(New Reporting.Cell() {Cell4, Cell5, Cell6})
        Row2.Height = 25
        Me.Report1.HeaderRows.AddRange(New Reporting.Row() {Row2})
        Me.Report1.Location = New System.Drawing.Point(3, 63)
        Me.Report1.Name = GetResourceString(47736)
        Me.Report1.PrintMargins = New System.Drawing.Printing.Margins(50, 50, 50, 50)
        Me.Report1.ReadOnly = False
        Me.Report1.ShowSeriesHeader = False
        Me.Report1.Size = New System.Drawing.Size(405, 276)
        Me.Report1.TabIndex = 34
        Me.Report1.Text = GetResourceString(47736)
        '
        'ADXWordTaskPane_TableArgumentSet
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(120.0!, 120.0!)
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(411, 891)
        Me.Controls.Add(Me.ExpandablePanel1)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Controls.Add(Me.ListBoxAdv1)
        Me.Controls.Add(Me.ToolBar)
        Me.Font = New System.Drawing.Font(CStr(GetResourceString(57408)), 9.0!)
        Me.Icon = CType(resources.GetObject(CStr(GetResourceString(49388))), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(0, 0)
        Me.Name = "ADXWordTaskPane_TableArgumentSet"
        Me.Text = GetResourceString(12072)
        CType(Me.ToolBar, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        CType(Me.SortColIndex, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ExpandablePanel1.ResumeLayout(False)
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        CType(Me.Report1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
