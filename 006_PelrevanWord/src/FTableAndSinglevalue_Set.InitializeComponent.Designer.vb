Partial Class FTableAndSinglevalue_Set
    Inherits DevComponents.DotNetBar.Office2007Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.LabelX1 = New DevComponents.DotNetBar.LabelX()
        Me.LabelX2 = New DevComponents.DotNetBar.LabelX()
        Me.TableWidthcm = New DevComponents.Editors.DoubleInput()
        Me.LabelX3 = New DevComponents.DotNetBar.LabelX()
        Me.LabelX9 = New DevComponents.DotNetBar.LabelX()
        Me.TableWidthStyle = New System.Windows.Forms.ComboBox()
        Me.UpdateSingleValue = New Norneto.Windows.Forms.CheckBox()
        Me.ExplanGroup = New Norneto.Windows.Forms.CheckBox()
        Me.UnlinkAll = New Norneto.Windows.Forms.CheckBox()
        Me.UnlinkSingleValue = New Norneto.Windows.Forms.CheckBox()
        Me.UnlinkTable = New Norneto.Windows.Forms.CheckBox()
        Me.LabelX11 = New DevComponents.DotNetBar.LabelX()
        Me.FastUpdate = New Norneto.Windows.Forms.CheckBox()
        Me.LabelX7 = New DevComponents.DotNetBar.LabelX()
        Me.TableDistributeMaxColumns = New DevComponents.Editors.IntegerInput()
        Me.LabelX14 = New DevComponents.DotNetBar.LabelX()
        Me.TableDistributeWidthBoolean = New Norneto.Windows.Forms.CheckBox()
        Me.LabelX8 = New DevComponents.DotNetBar.LabelX()
        Me.UndoOption = New Norneto.Windows.Forms.CheckBox()
        Me.LabelX15 = New DevComponents.DotNetBar.LabelX()
        Me.OneValueChange = New Norneto.Windows.Forms.CheckBox()
        Me.Operation = New System.Windows.Forms.ComboBox()
        Me.OperatValue = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.LabelX16 = New DevComponents.DotNetBar.LabelX()
        Me.Decimals = New DevComponents.Editors.IntegerInput()
        Me.LabelX4 = New DevComponents.DotNetBar.LabelX()
        Me.SetCellFormat = New Norneto.Windows.Forms.CheckBox()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.ChangePathTableandSinglevalue = New Norneto.Windows.Forms.CheckBox()
        Me.ShowExcelSelector = New Norneto.Windows.Forms.CheckBox()
        Me.SaveTableSetToJson = New Norneto.Windows.Forms.CheckBox()
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel()
        Me.TabControl2 = New Norneto.Windows.Forms.TabControl()
        Me.TabPage3 = New Norneto.Windows.Forms.TabPage()
        Me.TabPage4 = New Norneto.Windows.Forms.TabPage()
        Me.ButtonX1 = New DevComponents.DotNetBar.ButtonX()
        Me.ComboItem1 = New DevComponents.Editors.ComboItem()
        Me.ComboItem2 = New DevComponents.Editors.ComboItem()
        Me.ComboItem3 = New DevComponents.Editors.ComboItem()
        Me.StyleManager1 = New DevComponents.DotNetBar.StyleManager(Me.components)
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.TableWidthcm, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TableDistributeMaxColumns, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Decimals, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()
        CType(Me.TabControl2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControl2.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.BackColor = System.Drawing.Color.White
        Me.TableLayoutPanel1.ColumnCount = 10
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 103.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 55.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 32.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 81.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 77.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 46.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 104.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 60.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 111.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.LabelX1, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.LabelX2, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.TableWidthcm, 4, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.LabelX3, 5, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.LabelX9, 6, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.TableWidthStyle, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.UpdateSingleValue, 6, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.ExplanGroup, 6, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.UnlinkAll, 6, 7)
        Me.TableLayoutPanel1.Controls.Add(Me.UnlinkSingleValue, 6, 6)
        Me.TableLayoutPanel1.Controls.Add(Me.UnlinkTable, 6, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.LabelX11, 6, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.FastUpdate, 6, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.LabelX7, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.TableDistributeMaxColumns, 1, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.LabelX14, 2, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.TableDistributeWidthBoolean, 3, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.LabelX8, 0, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.UndoOption, 1, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.LabelX15, 0, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.OneValueChange, 0, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.Operation, 1, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.OperatValue, 2, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.LabelX16, 0, 6)
        Me.TableLayoutPanel1.Controls.Add(Me.Decimals, 2, 6)
        Me.TableLayoutPanel1.Controls.Add(Me.LabelX4, 0, 7)
        Me.TableLayoutPanel1.Controls.Add(Me.SetCellFormat, 0, 8)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Font = New System.Drawing.Font("微軟正黑體", 9.0!)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 9
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 34.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 34.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 34.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 34.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 34.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 34.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 34.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 34.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(568, 312)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'LabelX1
        '
        Me.LabelX1.BackColor = System.Drawing.Color.WhiteSmoke
        '
        '
        '
        Me.LabelX1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.TableLayoutPanel1.SetColumnSpan(Me.LabelX1, 6)
        Me.LabelX1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelX1.Font = New System.Drawing.Font("微軟正黑體", 9.0!)
        Me.LabelX1.FontBold = True
        Me.LabelX1.Location = New System.Drawing.Point(3, 3)
        Me.LabelX1.Name = "LabelX1"
        Me.LabelX1.Size = New System.Drawing.Size(388, 28)
        Me.LabelX1.Symbol = ""
        Me.LabelX1.SymbolSize = 9.0!
        Me.LabelX1.TabIndex = 0
        Me.LabelX1.Text = "不勾选 默认不缓存需要重新设置"
        '
        'LabelX2
        '
        '
        '
        '
        Me.LabelX2.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelX2.Location = New System.Drawing.Point(3, 37)
        Me.LabelX2.Name = "LabelX2"
        Me.LabelX2.Size = New System.Drawing.Size(97, 28)
        Me.LabelX2.TabIndex = 1
        Me.LabelX2.Text = "编排查询标识"
        '
        'TableWidthcm
        '
        '
        '
        '
        Me.TableWidthcm.BackgroundStyle.Class = "DateTimeInputBackground"
        Me.TableWidthcm.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.TableWidthcm.ButtonFreeText.Shortcut = DevComponents.DotNetBar.eShortcut.F2
        Me.TableWidthcm.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableWidthcm.Increment = 1.0R
        Me.TableWidthcm.Location = New System.Drawing.Point(274, 37)
        Me.TableWidthcm.Name = "TableWidthcm"
        Me.TableWidthcm.ShowUpDown = True
        Me.TableWidthcm.Size = New System.Drawing.Size(71, 27)
        Me.TableWidthcm.TabIndex = 3
        Me.TableWidthcm.Value = 14.65R
        '
        'LabelX3
        '
        '
        '
        '
        Me.LabelX3.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelX3.Location = New System.Drawing.Point(351, 37)
        Me.LabelX3.Name = "LabelX3"
        Me.LabelX3.Size = New System.Drawing.Size(40, 28)
        Me.LabelX3.TabIndex = 4
        Me.LabelX3.Text = "启用"
        '
        'LabelX9
        '
        Me.LabelX9.BackColor = System.Drawing.Color.WhiteSmoke
        '
        '
        '
        Me.LabelX9.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.TableLayoutPanel1.SetColumnSpan(Me.LabelX9, 2)
        Me.LabelX9.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelX9.FontBold = True
        Me.LabelX9.Location = New System.Drawing.Point(397, 3)
        Me.LabelX9.Name = "LabelX9"
        Me.LabelX9.Size = New System.Drawing.Size(158, 28)
        Me.LabelX9.Symbol = ""
        Me.LabelX9.SymbolSize = 9.0!
        Me.LabelX9.TabIndex = 16
        Me.LabelX9.Text = "格式"
        '
        'TableWidthStyle
        '
        Me.TableLayoutPanel1.SetColumnSpan(Me.TableWidthStyle, 3)
        Me.TableWidthStyle.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableWidthStyle.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.TableWidthStyle.FormattingEnabled = True
        Me.TableWidthStyle.Items.AddRange(New Object() {"", "", "正文"})
        Me.TableWidthStyle.Location = New System.Drawing.Point(105, 36)
        Me.TableWidthStyle.Margin = New System.Windows.Forms.Padding(2)
        Me.TableWidthStyle.Name = "TableWidthStyle"
        Me.TableWidthStyle.Size = New System.Drawing.Size(164, 27)
        Me.TableWidthStyle.TabIndex = 30
        '
        'UpdateSingleValue
        '
        Me.UpdateSingleValue.AutoSize = True
        Me.UpdateSingleValue.Checked = True
        Me.UpdateSingleValue.CheckState = System.Windows.Forms.CheckState.Checked
        Me.TableLayoutPanel1.SetColumnSpan(Me.UpdateSingleValue, 2)
        Me.UpdateSingleValue.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UpdateSingleValue.Location = New System.Drawing.Point(396, 36)
        Me.UpdateSingleValue.Margin = New System.Windows.Forms.Padding(2)
        Me.UpdateSingleValue.Name = "UpdateSingleValue"
        Me.UpdateSingleValue.Size = New System.Drawing.Size(160, 30)
        Me.UpdateSingleValue.TabIndex = 37
        Me.UpdateSingleValue.Text = ""
        '
        'ExplanGroup
        '
        Me.ExplanGroup.AutoSize = True
        Me.ExplanGroup.Checked = True
        Me.ExplanGroup.CheckState = System.Windows.Forms.CheckState.Checked
        Me.TableLayoutPanel1.SetColumnSpan(Me.ExplanGroup, 2)
        Me.ExplanGroup.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ExplanGroup.Location = New System.Drawing.Point(396, 70)
        Me.ExplanGroup.Margin = New System.Windows.Forms.Padding(2)
        Me.ExplanGroup.Name = "ExplanGroup"
        Me.ExplanGroup.Size = New System.Drawing.Size(160, 30)
        Me.ExplanGroup.TabIndex = 43
        Me.ExplanGroup.Text = ""
        Me.ToolTip1.SetToolTip(Me.ExplanGroup, "")
        '
        'UnlinkAll
        '
        Me.UnlinkAll.AutoSize = True
        Me.UnlinkAll.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UnlinkAll.Enabled = False
        Me.UnlinkAll.Location = New System.Drawing.Point(396, 240)
        Me.UnlinkAll.Margin = New System.Windows.Forms.Padding(2)
        Me.UnlinkAll.Name = "UnlinkAll"
        Me.UnlinkAll.Size = New System.Drawing.Size(100, 30)
        Me.UnlinkAll.TabIndex = 42
        Me.UnlinkAll.Text = ""
        '
        'UnlinkSingleValue
        '
        Me.UnlinkSingleValue.AutoSize = True
        Me.UnlinkSingleValue.Checked = True
        Me.UnlinkSingleValue.CheckState = System.Windows.Forms.CheckState.Checked
        Me.UnlinkSingleValue.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UnlinkSingleValue.Location = New System.Drawing.Point(396, 206)
        Me.UnlinkSingleValue.Margin = New System.Windows.Forms.Padding(2)
        Me.UnlinkSingleValue.Name = "UnlinkSingleValue"
        Me.UnlinkSingleValue.Size = New System.Drawing.Size(100, 30)
        Me.UnlinkSingleValue.TabIndex = 41
        Me.UnlinkSingleValue.Text = ""
        '
        'UnlinkTable
        '
        Me.UnlinkTable.AutoSize = True
        Me.UnlinkTable.Checked = True
        Me.UnlinkTable.CheckState = System.Windows.Forms.CheckState.Checked
        Me.UnlinkTable.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UnlinkTable.Location = New System.Drawing.Point(396, 172)
        Me.UnlinkTable.Margin = New System.Windows.Forms.Padding(2)
        Me.UnlinkTable.Name = "UnlinkTable"
        Me.UnlinkTable.Size = New System.Drawing.Size(100, 30)
        Me.UnlinkTable.TabIndex = 40
        Me.UnlinkTable.Text = ""
        '
        'LabelX11
        '
        Me.LabelX11.BackColor = System.Drawing.Color.WhiteSmoke
        '
        '
        '
        Me.LabelX11.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.TableLayoutPanel1.SetColumnSpan(Me.LabelX11, 2)
        Me.LabelX11.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelX11.FontBold = True
        Me.LabelX11.Location = New System.Drawing.Point(397, 139)
        Me.LabelX11.Name = "LabelX11"
        Me.LabelX11.Size = New System.Drawing.Size(158, 28)
        Me.LabelX11.Symbol = ""
        Me.LabelX11.SymbolSize = 9.0!
        Me.LabelX11.TabIndex = 23
        Me.LabelX11.Text = "序号"
        '
        'FastUpdate
        '
        Me.FastUpdate.AutoSize = True
        Me.FastUpdate.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FastUpdate.Location = New System.Drawing.Point(397, 105)
        Me.FastUpdate.Name = "FastUpdate"
        Me.FastUpdate.Size = New System.Drawing.Size(98, 28)
        Me.FastUpdate.TabIndex = 52
        Me.FastUpdate.Text = ""
        Me.ToolTip1.SetToolTip(Me.FastUpdate, "")
        '
        'LabelX7
        '
        '
        '
        '
        Me.LabelX7.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX7.Location = New System.Drawing.Point(3, 71)
        Me.LabelX7.Name = "LabelX7"
        Me.LabelX7.Size = New System.Drawing.Size(97, 28)
        Me.LabelX7.TabIndex = 11
        Me.LabelX7.Text = "标题"
        '
        'TableDistributeMaxColumns
        '
        '
        '
        '
        Me.TableDistributeMaxColumns.BackgroundStyle.Class = "DateTimeInputBackground"
        Me.TableDistributeMaxColumns.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.TableDistributeMaxColumns.ButtonFreeText.Shortcut = DevComponents.DotNetBar.eShortcut.F2
        Me.TableDistributeMaxColumns.Location = New System.Drawing.Point(106, 71)
        Me.TableDistributeMaxColumns.Name = "TableDistributeMaxColumns"
        Me.TableDistributeMaxColumns.ShowUpDown = True
        Me.TableDistributeMaxColumns.Size = New System.Drawing.Size(49, 27)
        Me.TableDistributeMaxColumns.TabIndex = 12
        Me.TableDistributeMaxColumns.Value = 3
        '
        'LabelX14
        '
        '
        '
        '
        Me.LabelX14.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX14.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelX14.Font = New System.Drawing.Font("微軟正黑體", 8.0!)
        Me.LabelX14.Location = New System.Drawing.Point(160, 70)
        Me.LabelX14.Margin = New System.Windows.Forms.Padding(2)
        Me.LabelX14.Name = "LabelX14"
        Me.LabelX14.Size = New System.Drawing.Size(28, 30)
        Me.LabelX14.TabIndex = 27
        Me.LabelX14.Text = "标题"
        '
        'TableDistributeWidthBoolean
        '
        Me.TableDistributeWidthBoolean.AutoSize = True
        Me.TableDistributeWidthBoolean.Checked = True
        Me.TableDistributeWidthBoolean.CheckState = System.Windows.Forms.CheckState.Checked
        Me.TableLayoutPanel1.SetColumnSpan(Me.TableDistributeWidthBoolean, 2)
        Me.TableDistributeWidthBoolean.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableDistributeWidthBoolean.Location = New System.Drawing.Point(192, 70)
        Me.TableDistributeWidthBoolean.Margin = New System.Windows.Forms.Padding(2)
        Me.TableDistributeWidthBoolean.Name = "TableDistributeWidthBoolean"
        Me.TableDistributeWidthBoolean.Size = New System.Drawing.Size(154, 30)
        Me.TableDistributeWidthBoolean.TabIndex = 33
        Me.TableDistributeWidthBoolean.Text = ""
        '
        'LabelX8
        '
        '
        '
        '
        Me.LabelX8.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX8.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelX8.Location = New System.Drawing.Point(3, 105)
        Me.LabelX8.Name = "LabelX8"
        Me.LabelX8.Size = New System.Drawing.Size(97, 28)
        Me.LabelX8.TabIndex = 15
        Me.LabelX8.Text = "编排序号"
        '
        'UndoOption
        '
        Me.UndoOption.AutoSize = True
        Me.UndoOption.Checked = True
        Me.UndoOption.CheckState = System.Windows.Forms.CheckState.Checked
        Me.TableLayoutPanel1.SetColumnSpan(Me.UndoOption, 3)
        Me.UndoOption.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UndoOption.Location = New System.Drawing.Point(105, 104)
        Me.UndoOption.Margin = New System.Windows.Forms.Padding(2)
        Me.UndoOption.Name = "UndoOption"
        Me.UndoOption.Size = New System.Drawing.Size(164, 30)
        Me.UndoOption.TabIndex = 34
        Me.UndoOption.Text = ""
        '
        'LabelX15
        '
        Me.LabelX15.BackColor = System.Drawing.Color.WhiteSmoke
        '
        '
        '
        Me.LabelX15.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.TableLayoutPanel1.SetColumnSpan(Me.LabelX15, 6)
        Me.LabelX15.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelX15.FontBold = True
        Me.LabelX15.Location = New System.Drawing.Point(2, 138)
        Me.LabelX15.Margin = New System.Windows.Forms.Padding(2)
        Me.LabelX15.Name = "LabelX15"
        Me.LabelX15.Size = New System.Drawing.Size(390, 30)
        Me.LabelX15.Symbol = ""
        Me.LabelX15.SymbolSize = 10.0!
        Me.LabelX15.TabIndex = 44
        Me.LabelX15.Text = "标签名称"
        '
        'OneValueChange
        '
        Me.OneValueChange.AutoSize = True
        Me.OneValueChange.Dock = System.Windows.Forms.DockStyle.Fill
        Me.OneValueChange.Location = New System.Drawing.Point(2, 172)
        Me.OneValueChange.Margin = New System.Windows.Forms.Padding(2)
        Me.OneValueChange.Name = "OneValueChange"
        Me.OneValueChange.Size = New System.Drawing.Size(99, 30)
        Me.OneValueChange.TabIndex = 45
        Me.OneValueChange.Text = ""
        '
        'Operation
        '
        Me.Operation.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Operation.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Operation.FormattingEnabled = True
        Me.Operation.Items.AddRange(New Object() {"", "", "", "", "", ""})
        Me.Operation.Location = New System.Drawing.Point(105, 172)
        Me.Operation.Margin = New System.Windows.Forms.Padding(2)
        Me.Operation.Name = "Operation"
        Me.Operation.Size = New System.Drawing.Size(51, 27)
        Me.Operation.TabIndex = 48
        '
        'OperatValue
        '
        Me.OperatValue.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.OperatValue.Border.Class = "TextBoxBorder"
        Me.OperatValue.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.TableLayoutPanel1.SetColumnSpan(Me.OperatValue, 2)
        Me.OperatValue.DisabledBackColor = System.Drawing.Color.White
        Me.OperatValue.Dock = System.Windows.Forms.DockStyle.Fill
        Me.OperatValue.ForeColor = System.Drawing.Color.Black
        Me.OperatValue.Location = New System.Drawing.Point(161, 173)
        Me.OperatValue.Name = "OperatValue"
        Me.OperatValue.PreventEnterBeep = True
        Me.OperatValue.Size = New System.Drawing.Size(107, 27)
        Me.OperatValue.TabIndex = 51
        Me.OperatValue.Text = ""
        '
        'LabelX16
        '
        '
        '
        '
        Me.LabelX16.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.TableLayoutPanel1.SetColumnSpan(Me.LabelX16, 2)
        Me.LabelX16.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelX16.Location = New System.Drawing.Point(3, 207)
        Me.LabelX16.Name = "LabelX16"
        Me.LabelX16.Size = New System.Drawing.Size(152, 28)
        Me.LabelX16.TabIndex = 50
        Me.LabelX16.Text = ""
        Me.LabelX16.TextAlignment = System.Drawing.StringAlignment.Far
        '
        'Decimals
        '
        '
        '
        '
        Me.Decimals.BackgroundStyle.Class = "DateTimeInputBackground"
        Me.Decimals.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Decimals.ButtonFreeText.Shortcut = DevComponents.DotNetBar.eShortcut.F2
        Me.TableLayoutPanel1.SetColumnSpan(Me.Decimals, 2)
        Me.Decimals.Dock = System.Windows.Forms.DockStyle.Left
        Me.Decimals.Location = New System.Drawing.Point(161, 207)
        Me.Decimals.MaxValue = 10
        Me.Decimals.MinValue = 0
        Me.Decimals.Name = "Decimals"
        Me.Decimals.ShowUpDown = True
        Me.Decimals.Size = New System.Drawing.Size(67, 27)
        Me.Decimals.TabIndex = 49
        Me.Decimals.Value = 2
        '
        'LabelX4
        '
        Me.LabelX4.BackColor = System.Drawing.Color.WhiteSmoke
        '
        '
        '
        Me.LabelX4.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.TableLayoutPanel1.SetColumnSpan(Me.LabelX4, 5)
        Me.LabelX4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelX4.Location = New System.Drawing.Point(3, 241)
        Me.LabelX4.Name = "LabelX4"
        Me.LabelX4.Size = New System.Drawing.Size(342, 28)
        Me.LabelX4.Symbol = ""
        Me.LabelX4.SymbolSize = 9.0!
        Me.LabelX4.TabIndex = 53
        Me.LabelX4.Text = "类型"
        '
        'SetCellFormat
        '
        Me.SetCellFormat.AutoSize = True
        Me.SetCellFormat.Checked = True
        Me.SetCellFormat.CheckState = System.Windows.Forms.CheckState.Checked
        Me.TableLayoutPanel1.SetColumnSpan(Me.SetCellFormat, 2)
        Me.SetCellFormat.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SetCellFormat.Location = New System.Drawing.Point(2, 274)
        Me.SetCellFormat.Margin = New System.Windows.Forms.Padding(2)
        Me.SetCellFormat.Name = "SetCellFormat"
        Me.SetCellFormat.Size = New System.Drawing.Size(154, 36)
        Me.SetCellFormat.TabIndex = 54
        Me.SetCellFormat.Text = ""
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.BackColor = System.Drawing.Color.Transparent
        Me.TableLayoutPanel2.ColumnCount = 3
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 81.21693!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 18.78307!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 189.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.ChangePathTableandSinglevalue, 0, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.ShowExcelSelector, 0, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.SaveTableSetToJson, 0, 3)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Font = New System.Drawing.Font("微軟正黑體", 8.0!)
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 6
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 10.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 34.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 34.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 34.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 34.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(568, 312)
        Me.TableLayoutPanel2.TabIndex = 0
        '
        'ChangePathTableandSinglevalue
        '
        Me.ChangePathTableandSinglevalue.AutoSize = True
        Me.ChangePathTableandSinglevalue.Checked = True
        Me.ChangePathTableandSinglevalue.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ChangePathTableandSinglevalue.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ChangePathTableandSinglevalue.Font = New System.Drawing.Font("微軟正黑體", 9.0!)
        Me.ChangePathTableandSinglevalue.Location = New System.Drawing.Point(2, 46)
        Me.ChangePathTableandSinglevalue.Margin = New System.Windows.Forms.Padding(2)
        Me.ChangePathTableandSinglevalue.Name = "ChangePathTableandSinglevalue"
        Me.ChangePathTableandSinglevalue.Size = New System.Drawing.Size(303, 30)
        Me.ChangePathTableandSinglevalue.TabIndex = 6
        Me.ChangePathTableandSinglevalue.Text = ""
        '
        'ShowExcelSelector
        '
        Me.ShowExcelSelector.AutoSize = True
        Me.ShowExcelSelector.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ShowExcelSelector.Font = New System.Drawing.Font("微軟正黑體", 9.0!)
        Me.ShowExcelSelector.Location = New System.Drawing.Point(2, 12)
        Me.ShowExcelSelector.Margin = New System.Windows.Forms.Padding(2)
        Me.ShowExcelSelector.Name = "ShowExcelSelector"
        Me.ShowExcelSelector.Size = New System.Drawing.Size(303, 30)
        Me.ShowExcelSelector.TabIndex = 7
        Me.ShowExcelSelector.Text = ""
        '
        'SaveTableSetToJson
        '
        Me.SaveTableSetToJson.AutoSize = True
        Me.SaveTableSetToJson.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SaveTableSetToJson.Font = New System.Drawing.Font("微軟正黑體", 9.0!)
        Me.SaveTableSetToJson.Location = New System.Drawing.Point(2, 80)
        Me.SaveTableSetToJson.Margin = New System.Windows.Forms.Padding(2)
        Me.SaveTableSetToJson.Name = "SaveTableSetToJson"
        Me.SaveTableSetToJson.Size = New System.Drawing.Size(303, 30)
        Me.SaveTableSetToJson.TabIndex = 8
        Me.SaveTableSetToJson.Text = ""
        '
        'TableLayoutPanel3
        '
        Me.TableLayoutPanel3.ColumnCount = 1
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel3.Controls.Add(Me.TabControl2, 0, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.ButtonX1, 0, 1)
        Me.TableLayoutPanel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel3.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.TableLayoutPanel3.RowCount = 2
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 88.83249!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 11.16751!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel3.Size = New System.Drawing.Size(576, 394)
        Me.TableLayoutPanel3.TabIndex = 1
        '
        'TabControl2
        '
        Me.TabControl2.Controls.Add(Me.TabPage3)
        Me.TabControl2.Controls.Add(Me.TabPage4)
        Me.TabControl2.Cursor = System.Windows.Forms.Cursors.Default
        Me.TabControl2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl2.Font = New System.Drawing.Font("微軟正黑體", 9.0!)
        Me.TabControl2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.TabControl2.ItemDistance = 5
        Me.TabControl2.Location = New System.Drawing.Point(2, 2)
        Me.TabControl2.Margin = New System.Windows.Forms.Padding(2)
        Me.TabControl2.Name = "TabControl2"
        Me.TabControl2.Padding = New System.Windows.Forms.Padding(2, 32, 2, 2)
        Me.TabControl2.PaddingEdgesSize = 1
        Me.TabControl2.SelectedIndex = 0
        Me.TabControl2.SelectedTab = Me.TabPage3
        Me.TabControl2.ShowButton = False
        Me.TabControl2.Size = New System.Drawing.Size(572, 346)
        Me.TabControl2.SkinSeleted.ForeColorFlag = System.Drawing.Color.FromArgb(CType(CType(52, Byte), Integer), CType(CType(188, Byte), Integer), CType(CType(223, Byte), Integer))
        Me.TabControl2.SkinSeleted.ForeColorItem = System.Drawing.Color.DarkGray
        Me.TabControl2.TabIndex = 29
        Me.TabControl2.TabPages.AddRange(New Norneto.Windows.Forms.TabPage() {Me.TabPage3, Me.TabPage4})
        Me.TabControl2.Text = "TabControl2"
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.TableLayoutPanel1)
        Me.TabPage3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabPage3.Location = New System.Drawing.Point(2, 32)
        Me.TabPage3.Margin = New System.Windows.Forms.Padding(2)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Selected = True
        Me.TabPage3.Size = New System.Drawing.Size(568, 312)
        Me.TabPage3.TabIndex = 0
        Me.TabPage3.Text = "Pelrevan.Word.FTableAndSinglevalue_Set2"
        '
        'TabPage4
        '
        Me.TabPage4.Controls.Add(Me.TableLayoutPanel2)
        Me.TabPage4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabPage4.Location = New System.Drawing.Point(2, 32)
        Me.TabPage4.Margin = New System.Windows.Forms.Padding(2)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Size = New System.Drawing.Size(568, 312)
        Me.TabPage4.TabIndex = 1
        Me.TabPage4.Text = ""
        '
        'ButtonX1
        '
        Me.ButtonX1.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.ButtonX1.Dock = System.Windows.Forms.DockStyle.Right
        Me.ButtonX1.Font = New System.Drawing.Font("微軟正黑體", 9.0!)
        Me.ButtonX1.Location = New System.Drawing.Point(474, 353)
        Me.ButtonX1.Name = "ButtonX1"
        Me.ButtonX1.Size = New System.Drawing.Size(99, 38)
        Me.ButtonX1.Style = DevComponents.DotNetBar.eDotNetBarStyle.OfficeMobile2014
        Me.ButtonX1.Symbol = ""
        Me.ButtonX1.SymbolSize = 10.0!
        Me.ButtonX1.TabIndex = 27
        Me.ButtonX1.Text = ""
        '
        'ComboItem1
        '
        Me.ComboItem1.Text = "正文"
        '
        'ComboItem2
        '
        Me.ComboItem2.Text = ""
        '
        'ComboItem3
        '
        Me.ComboItem3.Text = ""
        '
        'StyleManager1
        '
        Me.StyleManager1.ManagerStyle = DevComponents.DotNetBar.eStyle.Office2016
        Me.StyleManager1.MetroColorParameters = New DevComponents.DotNetBar.Metro.ColorTables.MetroColorGeneratorParameters(System.Drawing.Color.White, System.Drawing.Color.SteelBlue)
        '
        'FTableAndSinglevalue_Set
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(120.0!, 120.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(576, 394)
        Me.Controls.Add(Me.TableLayoutPanel3)
        Me.DoubleBuffered = True
        Me.EnableGlass = False
        Me.Font = New System.Drawing.Font("微軟正黑體", 9.0!)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FTableAndSinglevalue_Set"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Pelrevan.Word.FTableAndSinglevalue_Set2"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        CType(Me.TableWidthcm, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TableDistributeMaxColumns, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Decimals, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.TableLayoutPanel3.ResumeLayout(False)
        CType(Me.TabControl2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControl2.ResumeLayout(False)
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage4.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
