Partial Class FMakeTemplate_FenBuMTemplate
    Inherits DevComponents.DotNetBar.Office2007Form

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me._components = New System.ComponentModel.Container()
        Me.StyleManager1 = New DevComponents.DotNetBar.StyleManager(Me._components)
        Me.ProgressSteps1 = New DevComponents.DotNetBar.ProgressSteps()
        Me.StepItem1 = New DevComponents.DotNetBar.StepItem()
        Me.StepItem2 = New DevComponents.DotNetBar.StepItem()
        Me.StepItem3 = New DevComponents.DotNetBar.StepItem()
        Me.DomkStepItem = New DevComponents.DotNetBar.StepItem()
        Me.MainPanel = New System.Windows.Forms.Panel()
        Me.Panel2Frm = New System.Windows.Forms.Panel()
        Me.Panel2Set = New System.Windows.Forms.TableLayoutPanel()
        Me.TwoExcelPath = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.OpenAreaFolder = New DevComponents.DotNetBar.ButtonX()
        Me.AreaText = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.TwoExcelPathExist = New DevComponents.DotNetBar.LabelX()
        Me.AddSum = New Norneto.Windows.Forms.CheckBox()
        Me.AddColor = New Norneto.Windows.Forms.CheckBox()
        Me.Panel1Frm = New System.Windows.Forms.Panel()
        Me.Panel1Set = New System.Windows.Forms.TableLayoutPanel()
        Me.LabelX1 = New DevComponents.DotNetBar.LabelX()
        Me.ZeroShow = New System.Windows.Forms.ComboBox()
        Me.TitleOption = New Norneto.Windows.Forms.CheckBox()
        Me.StepOneWordPath = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.TitleBackColor = New DevComponents.DotNetBar.ButtonX()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.Panel3Frm = New System.Windows.Forms.Panel()
        Me.Panel3Set = New System.Windows.Forms.TableLayoutPanel()
        Me.LabelX2 = New DevComponents.DotNetBar.LabelX()
        Me.LabelX3 = New DevComponents.DotNetBar.LabelX()
        Me.LabelX4 = New DevComponents.DotNetBar.LabelX()
        Me.WordPath = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.ExcelPath = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.SheetName = New System.Windows.Forms.ComboBox()
        Me.WordPathExist = New DevComponents.DotNetBar.LabelX()
        Me.ExcelPathExist = New DevComponents.DotNetBar.LabelX()
        Me.ColorDialog1 = New System.Windows.Forms.ColorDialog()
        Me.Panel2Frm.SuspendLayout()
        Me.Panel2Set.SuspendLayout()
        Me.Panel1Frm.SuspendLayout()
        Me.Panel1Set.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.Panel3Frm.SuspendLayout()
        Me.Panel3Set.SuspendLayout()
        Me.SuspendLayout()
        '
        'StyleManager1
        '
        Me.StyleManager1.ManagerStyle = CType(13, DevComponents.DotNetBar.eStyle)
        Me.StyleManager1.MetroColorParameters = New DevComponents.DotNetBar.Metro.ColorTables.MetroColorGeneratorParameters(System.Drawing.Color.White, System.Drawing.Color.SteelBlue)
        '
        'ProgressSteps1
        '
        '
        '
        '
        Me.ProgressSteps1.BackgroundStyle.Class = CStr(CreateItem(89516))
        Me.ProgressSteps1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ProgressSteps1.ContainerControlProcessDialogKey = True
        Me.ProgressSteps1.Dock = System.Windows.Forms.DockStyle.Top
        Me.ProgressSteps1.Font = New System.Drawing.Font(CStr(CreateItem(46974)), 9.0!)
        Me.ProgressSteps1.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.StepItem1, Me.StepItem2, Me.StepItem3, Me.DomkStepItem})
        Me.ProgressSteps1.LicenseKey = CStr(CreateItem(47020))
        Me.ProgressSteps1.Location = New System.Drawing.Point(0, 0)
        Me.ProgressSteps1.Name = CStr(CreateItem(89546))
        Me.ProgressSteps1.Size = New System.Drawing.Size(696, 32)
        Me.ProgressSteps1.TabIndex = 0
        '
        'StepItem1
        '
        Me.StepItem1.BackColors = New System.Drawing.Color() {System.Drawing.Color.DodgerBlue}
        Me.StepItem1.Image = CType(GetTemplateResource(), System.Drawing.Image)
        Me.StepItem1.Maximum = 32
        Me.StepItem1.MinimumSize = New System.Drawing.Size(32, 32)
        Me.StepItem1.Name = CStr(CreateItem(89578))
        Me.StepItem1.Symbol = CStr(CreateItem(89600))
        Me.StepItem1.SymbolSize = 13.0!
        Me.StepItem1.Text = CStr(CreateItem(89606))
        '
        'StepItem2
        '
        Me.StepItem2.Image = CType(GetCheckboxResource(), System.Drawing.Image)
        Me.StepItem2.Minimum = 32
        Me.StepItem2.MinimumSize = New System.Drawing.Size(32, 32)
        Me.StepItem2.Name = CStr(CreateItem(89622))
        Me.StepItem2.Symbol = CStr(CreateItem(56562))
        Me.StepItem2.SymbolSize = 13.0!
        Me.StepItem2.Text = CStr(CreateItem(89644))
        '
        'StepItem3
        '
        Me.StepItem3.Image = CType(GetSecondaryTemplateResource(), System.Drawing.Image)
        Me.StepItem3.MinimumSize = New System.Drawing.Size(32, 32)
        Me.StepItem3.Name = CStr(CreateItem(89660))
        Me.StepItem3.Symbol = CStr(CreateItem(61182))
        Me.StepItem3.SymbolSize = 13.0!
        Me.StepItem3.Text = CStr(CreateItem(89682))
        '
        'DomkStepItem
        '
        Me.DomkStepItem.BackColors = New System.Drawing.Color() {System.Drawing.SystemColors.Highlight}
        Me.DomkStepItem.BeginGroup = True
        Me.DomkStepItem.Image = CType(GetTertiaryTemplateResource(), System.Drawing.Image)
        Me.DomkStepItem.MinimumSize = New System.Drawing.Size(32, 32)
        Me.DomkStepItem.Name = CStr(CreateItem(89698))
        Me.DomkStepItem.Symbol = CStr(CreateItem(89710))
        Me.DomkStepItem.SymbolColor = System.Drawing.Color.Red
        Me.DomkStepItem.SymbolSize = 13.0!
        Me.DomkStepItem.Text = CStr(CreateItem(89716))
        '
        'MainPanel
        '
        Me.MainPanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.MainPanel.Location = New System.Drawing.Point(3, 3)
        Me.MainPanel.Name = CStr(CreateItem(89724))
        Me.TableLayoutPanel2.SetRowSpan(Me.MainPanel, 3)
        Me.MainPanel.Size = New System.Drawing.Size(690, 213)
        Me.MainPanel.TabIndex = 1
        '
        'Panel2Frm
        '
        Me.Panel2Frm.Controls.Add(Me.Panel2Set)
        Me.Panel2Frm.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2Frm.Location = New System.Drawing.Point(699, 85)
        Me.Panel2Frm.Name = CStr(CreateItem(89746))
        Me.Panel2Frm.Size = New System.Drawing.Size(1, 54)
        Me.Panel2Frm.TabIndex = 1
        Me.Panel2Frm.Visible = False
        '
        'Panel2Set
        '
        Me.Panel2Set.ColumnCount = 4
        Me.Panel2Set.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 110.0!))
        Me.Panel2Set.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 110.0!))
        Me.Panel2Set.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 441.0!))
        Me.Panel2Set.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.Panel2Set.Controls.Add(Me.TwoExcelPath, 0, 0)
        Me.Panel2Set.Controls.Add(Me.OpenAreaFolder, 0, 2)
        Me.Panel2Set.Controls.Add(Me.AreaText, 0, 1)
        Me.Panel2Set.Controls.Add(Me.TwoExcelPathExist, 3, 0)
        Me.Panel2Set.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2Set.Font = New System.Drawing.Font(CStr(CreateItem(46974)), 9.0!)
        Me.Panel2Set.Location = New System.Drawing.Point(0, 0)
        Me.Panel2Set.Name = CStr(CreateItem(89770))
        Me.Panel2Set.RowCount = 6
        Me.Panel2Set.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 34.0!))
        Me.Panel2Set.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 34.0!))
        Me.Panel2Set.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 34.0!))
        Me.Panel2Set.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 34.0!))
        Me.Panel2Set.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 39.0!))
        Me.Panel2Set.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.Panel2Set.Size = New System.Drawing.Size(1, 54)
        Me.Panel2Set.TabIndex = 1
        '
        'TwoExcelPath
        '
        Me.TwoExcelPath.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.TwoExcelPath.Border.Class = CStr(CreateItem(48114))
        Me.TwoExcelPath.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.TwoExcelPath.ButtonCustom.Symbol = CStr(CreateItem(54978))
        Me.TwoExcelPath.ButtonCustom.SymbolColor = System.Drawing.Color.Green
        Me.TwoExcelPath.ButtonCustom.Visible = True
        Me.TwoExcelPath.ButtonCustom2.Symbol = CStr(CreateItem(83908))
        Me.TwoExcelPath.ButtonCustom2.SymbolColor = System.Drawing.Color.Green
        Me.TwoExcelPath.ButtonCustom2.Visible = True
        Me.Panel2Set.SetColumnSpan(Me.TwoExcelPath, 3)
        Me.TwoExcelPath.DisabledBackColor = System.Drawing.Color.White
        Me.TwoExcelPath.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TwoExcelPath.ForeColor = System.Drawing.Color.Black
        Me.TwoExcelPath.Location = New System.Drawing.Point(3, 3)
        Me.TwoExcelPath.Name = CStr(CreateItem(89794))
        Me.TwoExcelPath.PreventEnterBeep = True
        Me.TwoExcelPath.ReadOnly = True
        Me.TwoExcelPath.Size = New System.Drawing.Size(655, 27)
        Me.TwoExcelPath.TabIndex = 5
        Me.TwoExcelPath.WatermarkText = CStr(CreateItem(89822))
        '
        'OpenAreaFolder
        '
        Me.OpenAreaFolder.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.OpenAreaFolder.ColorTable = CType(3, DevComponents.DotNetBar.eButtonColor)
        Me.OpenAreaFolder.Dock = System.Windows.Forms.DockStyle.Fill
        Me.OpenAreaFolder.Location = New System.Drawing.Point(3, 71)
        Me.OpenAreaFolder.Name = CStr(CreateItem(89858))
        Me.OpenAreaFolder.Size = New System.Drawing.Size(104, 28)
        Me.OpenAreaFolder.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.OpenAreaFolder.Symbol = CStr(CreateItem(83954))
        Me.OpenAreaFolder.SymbolSize = 12.0!
        Me.OpenAreaFolder.TabIndex = 7
        Me.OpenAreaFolder.Text = CStr(CreateItem(89890))
        '
        'AreaText
        '
        Me.AreaText.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.AreaText.Border.Class = CStr(CreateItem(48114))
        Me.AreaText.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.AreaText.ButtonCustom.Symbol = CStr(CreateItem(46792))
        Me.AreaText.ButtonCustom.Visible = True
        Me.AreaText.ButtonCustom2.Symbol = CStr(CreateItem(84108))
        Me.AreaText.ButtonCustom2.Visible = True
        Me.Panel2Set.SetColumnSpan(Me.AreaText, 3)
        Me.AreaText.DisabledBackColor = System.Drawing.Color.White
        Me.AreaText.Dock = System.Windows.Forms.DockStyle.Fill
        Me.AreaText.ForeColor = System.Drawing.Color.Black
        Me.AreaText.Location = New System.Drawing.Point(3, 37)
        Me.AreaText.Name = CStr(CreateItem(89902))
        Me.AreaText.PreventEnterBeep = True
        Me.AreaText.ReadOnly = True
        Me.AreaText.Size = New System.Drawing.Size(655, 27)
        Me.AreaText.TabIndex = 9
        Me.AreaText.WatermarkText = CStr(CreateItem(89922))
        '
        'TwoExcelPathExist
        '
        '
        '
        '
        Me.TwoExcelPathExist.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.TwoExcelPathExist.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TwoExcelPathExist.Location = New System.Drawing.Point(664, 3)
        Me.TwoExcelPathExist.Name = CStr(CreateItem(89946))
        Me.TwoExcelPathExist.Size = New System.Drawing.Size(1, 28)
        Me.TwoExcelPathExist.Symbol = CStr(CreateItem(56562))
        Me.TwoExcelPathExist.SymbolColor = System.Drawing.Color.Red
        Me.TwoExcelPathExist.SymbolSize = 9.0!
        Me.TwoExcelPathExist.TabIndex = 10
        Me.TwoExcelPathExist.Visible = False
        '
        'AddSum
        '
        Me.AddSum.AutoSize = True
        Me.Panel1Set.SetColumnSpan(Me.AddSum, 2)
        Me.AddSum.Dock = System.Windows.Forms.DockStyle.Fill
        Me.AddSum.Location = New System.Drawing.Point(3, 105)
        Me.AddSum.Name = CStr(CreateItem(64884))
        Me.AddSum.Size = New System.Drawing.Size(291, 28)
        Me.AddSum.TabIndex = 2
        Me.AddSum.Text = CStr(CreateItem(89984))
        '
        'AddColor
        '
        Me.AddColor.AutoSize = True
        Me.Panel1Set.SetColumnSpan(Me.AddColor, 2)
        Me.AddColor.Dock = System.Windows.Forms.DockStyle.Fill
        Me.AddColor.Location = New System.Drawing.Point(3, 139)
        Me.AddColor.Name = CStr(CreateItem(90028))
        Me.AddColor.Size = New System.Drawing.Size(291, 28)
        Me.AddColor.TabIndex = 4
        Me.AddColor.Text = CStr(CreateItem(90048))
        '
        'Panel1Frm
        '
        Me.Panel1Frm.Controls.Add(Me.Panel1Set)
        Me.Panel1Frm.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1Frm.Location = New System.Drawing.Point(699, 3)
        Me.Panel1Frm.Name = CStr(CreateItem(90092))
        Me.Panel1Frm.Size = New System.Drawing.Size(1, 76)
        Me.Panel1Frm.TabIndex = 0
        Me.Panel1Frm.Visible = False
        '
        'Panel1Set
        '
        Me.Panel1Set.ColumnCount = 4
        Me.Panel1Set.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 120.0!))
        Me.Panel1Set.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 177.0!))
        Me.Panel1Set.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 63.0!))
        Me.Panel1Set.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.Panel1Set.Controls.Add(Me.AddColor, 0, 4)
        Me.Panel1Set.Controls.Add(Me.AddSum, 0, 3)
        Me.Panel1Set.Controls.Add(Me.LabelX1, 0, 1)
        Me.Panel1Set.Controls.Add(Me.ZeroShow, 1, 1)
        Me.Panel1Set.Controls.Add(Me.TitleOption, 0, 2)
        Me.Panel1Set.Controls.Add(Me.StepOneWordPath, 0, 0)
        Me.Panel1Set.Controls.Add(Me.TitleBackColor, 2, 4)
        Me.Panel1Set.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1Set.Font = New System.Drawing.Font(CStr(CreateItem(46974)), 9.0!)
        Me.Panel1Set.Location = New System.Drawing.Point(0, 0)
        Me.Panel1Set.Name = CStr(CreateItem(90116))
        Me.Panel1Set.RowCount = 6
        Me.Panel1Set.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 34.0!))
        Me.Panel1Set.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 34.0!))
        Me.Panel1Set.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 34.0!))
        Me.Panel1Set.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 34.0!))
        Me.Panel1Set.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 34.0!))
        Me.Panel1Set.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.Panel1Set.Size = New System.Drawing.Size(1, 76)
        Me.Panel1Set.TabIndex = 0
        '
        'LabelX1
        '
        '
        '
        '
        Me.LabelX1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelX1.Location = New System.Drawing.Point(3, 37)
        Me.LabelX1.Name = CStr(CreateItem(48366))
        Me.LabelX1.Size = New System.Drawing.Size(114, 28)
        Me.LabelX1.TabIndex = 0
        Me.LabelX1.Text = CStr(CreateItem(90140))
        '
        'ZeroShow
        '
        Me.ZeroShow.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ZeroShow.FormattingEnabled = True
        Me.ZeroShow.Location = New System.Drawing.Point(123, 37)
        Me.ZeroShow.Name = CStr(CreateItem(90158))
        Me.ZeroShow.Size = New System.Drawing.Size(171, 27)
        Me.ZeroShow.TabIndex = 1
        '
        'TitleOption
        '
        Me.TitleOption.AutoSize = True
        Me.Panel1Set.SetColumnSpan(Me.TitleOption, 3)
        Me.TitleOption.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TitleOption.Location = New System.Drawing.Point(3, 71)
        Me.TitleOption.Name = CStr(CreateItem(90178))
        Me.TitleOption.Size = New System.Drawing.Size(354, 28)
        Me.TitleOption.TabIndex = 2
        Me.TitleOption.Text = CStr(CreateItem(90198))
        '
        'StepOneWordPath
        '
        Me.StepOneWordPath.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.StepOneWordPath.Border.Class = CStr(CreateItem(48114))
        Me.StepOneWordPath.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.StepOneWordPath.ButtonCustom.Symbol = CStr(CreateItem(83908))
        Me.StepOneWordPath.ButtonCustom.SymbolColor = System.Drawing.SystemColors.MenuHighlight
        Me.StepOneWordPath.ButtonCustom.Visible = True
        Me.Panel1Set.SetColumnSpan(Me.StepOneWordPath, 4)
        Me.StepOneWordPath.DisabledBackColor = System.Drawing.Color.White
        Me.StepOneWordPath.Dock = System.Windows.Forms.DockStyle.Fill
        Me.StepOneWordPath.Font = New System.Drawing.Font(CStr(CreateItem(46974)), 8.0!)
        Me.StepOneWordPath.ForeColor = System.Drawing.Color.Black
        Me.StepOneWordPath.Location = New System.Drawing.Point(3, 3)
        Me.StepOneWordPath.Name = CStr(CreateItem(90244))
        Me.StepOneWordPath.PreventEnterBeep = True
        Me.StepOneWordPath.Size = New System.Drawing.Size(1, 24)
        Me.StepOneWordPath.TabIndex = 4
        Me.StepOneWordPath.WatermarkText = CStr(CreateItem(90292))
        '
        'TitleBackColor
        '
        Me.TitleBackColor.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.TitleBackColor.BackColor = System.Drawing.Color.LightCyan
        Me.TitleBackColor.ColorTable = CType(8, DevComponents.DotNetBar.eButtonColor)
        Me.TitleBackColor.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TitleBackColor.Location = New System.Drawing.Point(300, 139)
        Me.TitleBackColor.Name = CStr(CreateItem(90374))
        Me.TitleBackColor.Size = New System.Drawing.Size(57, 28)
        Me.TitleBackColor.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.TitleBackColor.TabIndex = 5
        Me.TitleBackColor.Text = CStr(CreateItem(90406))
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 2
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 696.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.Panel3Frm, 1, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.MainPanel, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.Panel2Frm, 1, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.Panel1Frm, 1, 0)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(0, 32)
        Me.TableLayoutPanel2.Name = CStr(CreateItem(47802))
        Me.TableLayoutPanel2.RowCount = 3
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 37.63213!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 27.48414!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 34.67231!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(696, 219)
        Me.TableLayoutPanel2.TabIndex = 2
        '
        'Panel3Frm
        '
        Me.Panel3Frm.Controls.Add(Me.Panel3Set)
        Me.Panel3Frm.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel3Frm.Location = New System.Drawing.Point(699, 145)
        Me.Panel3Frm.Name = CStr(CreateItem(90416))
        Me.Panel3Frm.Size = New System.Drawing.Size(1, 71)
        Me.Panel3Frm.TabIndex = 2
        Me.Panel3Frm.Visible = False
        '
        'Panel3Set
        '
        Me.Panel3Set.ColumnCount = 3
        Me.Panel3Set.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 128.0!))
        Me.Panel3Set.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 533.0!))
        Me.Panel3Set.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.Panel3Set.Controls.Add(Me.LabelX2, 0, 0)
        Me.Panel3Set.Controls.Add(Me.LabelX3, 0, 1)
        Me.Panel3Set.Controls.Add(Me.LabelX4, 0, 2)
        Me.Panel3Set.Controls.Add(Me.WordPath, 1, 0)
        Me.Panel3Set.Controls.Add(Me.ExcelPath, 1, 1)
        Me.Panel3Set.Controls.Add(Me.SheetName, 1, 2)
        Me.Panel3Set.Controls.Add(Me.WordPathExist, 2, 0)
        Me.Panel3Set.Controls.Add(Me.ExcelPathExist, 2, 1)
        Me.Panel3Set.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel3Set.Font = New System.Drawing.Font(CStr(CreateItem(46974)), 9.0!)
        Me.Panel3Set.Location = New System.Drawing.Point(0, 0)
        Me.Panel3Set.Name = CStr(CreateItem(90440))
        Me.Panel3Set.RowCount = 5
        Me.Panel3Set.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 34.0!))
        Me.Panel3Set.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 34.0!))
        Me.Panel3Set.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 34.0!))
        Me.Panel3Set.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 34.0!))
        Me.Panel3Set.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.Panel3Set.Size = New System.Drawing.Size(1, 71)
        Me.Panel3Set.TabIndex = 0
        '
        'LabelX2
        '
        '
        '
        '
        Me.LabelX2.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelX2.Location = New System.Drawing.Point(3, 3)
        Me.LabelX2.Name = CStr(CreateItem(48522))
        Me.LabelX2.Size = New System.Drawing.Size(122, 28)
        Me.LabelX2.Style = CType(5, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.LabelX2.Symbol = CStr(CreateItem(54886))
        Me.LabelX2.SymbolColor = System.Drawing.SystemColors.MenuHighlight
        Me.LabelX2.SymbolSize = 12.0!
        Me.LabelX2.TabIndex = 0
        Me.LabelX2.Text = CStr(CreateItem(90464))
        '
        'LabelX3
        '
        '
        '
        '
        Me.LabelX3.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelX3.Location = New System.Drawing.Point(3, 37)
        Me.LabelX3.Name = CStr(CreateItem(56946))
        Me.LabelX3.Size = New System.Drawing.Size(122, 28)
        Me.LabelX3.Style = CType(5, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.LabelX3.Symbol = CStr(CreateItem(54978))
        Me.LabelX3.SymbolColor = System.Drawing.Color.Green
        Me.LabelX3.SymbolSize = 12.0!
        Me.LabelX3.TabIndex = 1
        Me.LabelX3.Text = CStr(CreateItem(90482))
        '
        'LabelX4
        '
        '
        '
        '
        Me.LabelX4.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelX4.Location = New System.Drawing.Point(3, 71)
        Me.LabelX4.Name = CStr(CreateItem(47982))
        Me.LabelX4.Size = New System.Drawing.Size(122, 28)
        Me.LabelX4.Style = CType(5, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.LabelX4.Symbol = CStr(CreateItem(83610))
        Me.LabelX4.SymbolColor = System.Drawing.Color.Olive
        Me.LabelX4.SymbolSize = 12.0!
        Me.LabelX4.TabIndex = 2
        Me.LabelX4.Tag = ""
        Me.LabelX4.Text = CStr(CreateItem(90502))
        '
        'WordPath
        '
        Me.WordPath.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.WordPath.Border.Class = CStr(CreateItem(48114))
        Me.WordPath.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.WordPath.ButtonCustom.Symbol = CStr(CreateItem(54886))
        Me.WordPath.ButtonCustom.SymbolColor = System.Drawing.SystemColors.MenuHighlight
        Me.WordPath.ButtonCustom.Visible = True
        Me.WordPath.ButtonCustom2.Symbol = CStr(CreateItem(83908))
        Me.WordPath.ButtonCustom2.SymbolColor = System.Drawing.SystemColors.MenuHighlight
        Me.WordPath.ButtonCustom2.Visible = True
        Me.WordPath.DisabledBackColor = System.Drawing.Color.White
        Me.WordPath.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WordPath.ForeColor = System.Drawing.Color.Black
        Me.WordPath.Location = New System.Drawing.Point(131, 3)
        Me.WordPath.Name = CStr(CreateItem(90522))
        Me.WordPath.PreventEnterBeep = True
        Me.WordPath.Size = New System.Drawing.Size(527, 27)
        Me.WordPath.TabIndex = 4
        Me.WordPath.WatermarkText = CStr(CreateItem(90542))
        '
        'ExcelPath
        '
        Me.ExcelPath.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.ExcelPath.Border.Class = CStr(CreateItem(48114))
        Me.ExcelPath.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ExcelPath.ButtonCustom.Symbol = CStr(CreateItem(54978))
        Me.ExcelPath.ButtonCustom.SymbolColor = System.Drawing.Color.Green
        Me.ExcelPath.ButtonCustom.Visible = True
        Me.ExcelPath.ButtonCustom2.Symbol = CStr(CreateItem(83954))
        Me.ExcelPath.ButtonCustom2.SymbolColor = System.Drawing.Color.Green
        Me.ExcelPath.ButtonCustom2.Visible = True
        Me.ExcelPath.DisabledBackColor = System.Drawing.Color.White
        Me.ExcelPath.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ExcelPath.ForeColor = System.Drawing.Color.Black
        Me.ExcelPath.Location = New System.Drawing.Point(131, 37)
        Me.ExcelPath.Name = CStr(CreateItem(53740))
        Me.ExcelPath.PreventEnterBeep = True
        Me.ExcelPath.Size = New System.Drawing.Size(527, 27)
        Me.ExcelPath.TabIndex = 5
        Me.ExcelPath.WatermarkText = CStr(CreateItem(90566))
        '
        'SheetName
        '
        Me.SheetName.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SheetName.FormattingEnabled = True
        Me.SheetName.Location = New System.Drawing.Point(131, 71)
        Me.SheetName.Name = CStr(CreateItem(54740))
        Me.SheetName.Size = New System.Drawing.Size(527, 27)
        Me.SheetName.TabIndex = 6
        '
        'WordPathExist
        '
        '
        '
        '
        Me.WordPathExist.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.WordPathExist.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WordPathExist.Location = New System.Drawing.Point(664, 3)
        Me.WordPathExist.Name = CStr(CreateItem(90594))
        Me.WordPathExist.Size = New System.Drawing.Size(1, 28)
        Me.WordPathExist.Symbol = CStr(CreateItem(56562))
        Me.WordPathExist.SymbolColor = System.Drawing.Color.Red
        Me.WordPathExist.SymbolSize = 9.0!
        Me.WordPathExist.TabIndex = 7
        Me.WordPathExist.Visible = False
        '
        'ExcelPathExist
        '
        '
        '
        '
        Me.ExcelPathExist.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ExcelPathExist.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ExcelPathExist.Location = New System.Drawing.Point(664, 37)
        Me.ExcelPathExist.Name = CStr(CreateItem(90624))
        Me.ExcelPathExist.Size = New System.Drawing.Size(1, 28)
        Me.ExcelPathExist.Symbol = CStr(CreateItem(56562))
        Me.ExcelPathExist.SymbolColor = System.Drawing.Color.Red
        Me.ExcelPathExist.SymbolSize = 9.0!
        Me.ExcelPathExist.TabIndex = 8
        Me.ExcelPathExist.Visible = False
        '
        'FMakeTemplate_FenBuMTemplate
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(120.0!, 120.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(696, 251)
        Me.Controls.Add(Me.TableLayoutPanel2)
        Me.Controls.Add(Me.ProgressSteps1)
        Me.DoubleBuffered = True
        Me.EnableGlass = False
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = CStr(CreateItem(90656))
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = CStr(CreateItem(90716))
        Me.TopMost = True
        Me.Panel2Frm.ResumeLayout(False)
        Me.Panel2Set.ResumeLayout(False)
        Me.Panel1Frm.ResumeLayout(False)
        Me.Panel1Set.ResumeLayout(False)
        Me.Panel1Set.PerformLayout()
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.Panel3Frm.ResumeLayout(False)
        Me.Panel3Set.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
