Partial Class FTableAndSingleValue_TableModifySetting
    Inherits DevComponents.DotNetBar.Office2007Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.          
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FTableAndSingleValue_TableModifySetting))
        Me.StyleManager1 = New DevComponents.DotNetBar.StyleManager(Me._components)
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel()
        Me.RefreshTableButton = New DevComponents.DotNetBar.ButtonX()
        Me.WordTitleButton = New DevComponents.DotNetBar.ButtonX()
        Me.ExcelJdsButton = New DevComponents.DotNetBar.ButtonX()
        Me.TipLabel = New DevComponents.DotNetBar.LabelX()
        Me.TableLayoutPanel4 = New System.Windows.Forms.TableLayoutPanel()
        Me.BeforeDirBox = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.Label2 = New DevComponents.DotNetBar.LabelX()
        Me.Label4 = New DevComponents.DotNetBar.LabelX()
        Me.Label5 = New DevComponents.DotNetBar.LabelX()
        Me.Label6 = New DevComponents.DotNetBar.LabelX()
        Me.BeforeBookBox = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.BeforeSheetBox = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.BeforeJdsBox = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.Label7 = New DevComponents.DotNetBar.LabelX()
        Me.Label8 = New DevComponents.DotNetBar.LabelX()
        Me.Label9 = New DevComponents.DotNetBar.LabelX()
        Me.Label1 = New DevComponents.DotNetBar.LabelX()
        Me.Label3 = New DevComponents.DotNetBar.LabelX()
        Me.ListBox1 = New DevComponents.DotNetBar.ListBoxAdv()
        Me.AfterDirBox = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.AfterBookBox = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.AfterJdsBox = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.AfterSheetBox = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.BlankColIndexBox = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.SortColIndex = New DevComponents.Editors.IntegerInput()
        Me.SortStyle = New System.Windows.Forms.ComboBox()
        Me.UpdateHeaderCheck = New Norneto.Windows.Forms.CheckBox()
        Me.ExcelExistPathLabel = New DevComponents.DotNetBar.LabelX()
        Me.ReptTableTitleCheck = New Norneto.Windows.Forms.CheckBox()
        Me.SortColCheck = New Norneto.Windows.Forms.CheckBox()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.AddRowButton = New DevComponents.DotNetBar.ButtonX()
        Me.ToCustomStyleCheck = New Norneto.Windows.Forms.CheckBox()
        Me.Report1 = New Reporting.Report()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me._components)
        Me.NotifyIcon1 = New System.Windows.Forms.NotifyIcon(Me._components)
        Me.TableLayoutPanel1.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()
        Me.TableLayoutPanel4.SuspendLayout()
        CType(Me.SortColIndex, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel2.SuspendLayout()
        CType(Me.Report1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'StyleManager1
        '
        Me.StyleManager1.ManagerStyle = DevComponents.DotNetBar.eStyle.OfficeMobile2014
        Me.StyleManager1.MetroColorParameters = New DevComponents.DotNetBar.Metro.ColorTables.MetroColorGeneratorParameters(System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(115, Byte), Integer), CType(CType(199, Byte), Integer)))
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 179.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.TableLayoutPanel3, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.TableLayoutPanel4, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.TableLayoutPanel2, 1, 0)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 2
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 87.86517!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 12.13483!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(879, 367)
        Me.TableLayoutPanel1.TabIndex = 39
        '
        'TableLayoutPanel3
        '
        Me.TableLayoutPanel3.ColumnCount = 4
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 399.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.34!))
        Me.TableLayoutPanel3.Controls.Add(Me.RefreshTableButton, 1, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.WordTitleButton, 3, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.ExcelJdsButton, 2, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.TipLabel, 0, 0)
        Me.TableLayoutPanel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel3.Location = New System.Drawing.Point(3, 325)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.TableLayoutPanel3.RowCount = 1
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel3.Size = New System.Drawing.Size(694, 39)
        Me.TableLayoutPanel3.TabIndex = 8
        '
        'RefreshTableButton
        '
        Me.RefreshTableButton.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.RefreshTableButton.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueWithBackground
        Me.RefreshTableButton.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RefreshTableButton.Location = New System.Drawing.Point(402, 3)
        Me.RefreshTableButton.Name = "RefreshTableButton"
        Me.RefreshTableButton.Size = New System.Drawing.Size(92, 33)
        Me.RefreshTableButton.Style = DevComponents.DotNetBar.eDotNetBarStyle.OfficeMobile2014
        Me.RefreshTableButton.Symbol = ""
        Me.RefreshTableButton.SymbolColor = System.Drawing.Color.FromArgb(CType(CType(52, Byte), Integer), CType(CType(188, Byte), Integer), CType(CType(223, Byte), Integer))
        Me.RefreshTableButton.SymbolSize = 10.0!
        Me.RefreshTableButton.TabIndex = 5
        Me.RefreshTableButton.Text = ""
        '
        'WordTitleButton
        '
        Me.WordTitleButton.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.WordTitleButton.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueWithBackground
        Me.WordTitleButton.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WordTitleButton.Location = New System.Drawing.Point(598, 3)
        Me.WordTitleButton.Name = "WordTitleButton"
        Me.WordTitleButton.Size = New System.Drawing.Size(93, 33)
        Me.WordTitleButton.Style = DevComponents.DotNetBar.eDotNetBarStyle.OfficeMobile2014
        Me.WordTitleButton.Symbol = ""
        Me.WordTitleButton.SymbolColor = System.Drawing.Color.FromArgb(CType(CType(52, Byte), Integer), CType(CType(188, Byte), Integer), CType(CType(223, Byte), Integer))
        Me.WordTitleButton.SymbolSize = 10.0!
        Me.WordTitleButton.TabIndex = 7
        Me.WordTitleButton.Text = ""
        '
        'ExcelJdsButton
        '
        Me.ExcelJdsButton.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.ExcelJdsButton.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueWithBackground
        Me.ExcelJdsButton.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ExcelJdsButton.Location = New System.Drawing.Point(500, 3)
        Me.ExcelJdsButton.Name = "ExcelJdsButton"
        Me.ExcelJdsButton.Size = New System.Drawing.Size(92, 33)
        Me.ExcelJdsButton.Style = DevComponents.DotNetBar.eDotNetBarStyle.OfficeMobile2014
        Me.ExcelJdsButton.Symbol = ""
        Me.ExcelJdsButton.SymbolColor = System.Drawing.Color.FromArgb(CType(CType(52, Byte), Integer), CType(CType(188, Byte), Integer), CType(CType(223, Byte), Integer))
        Me.ExcelJdsButton.SymbolSize = 10.0!
        Me.ExcelJdsButton.TabIndex = 6
        Me.ExcelJdsButton.Text = ""
        '
        'TipLabel
        '
        '
        '
        '
        Me.TipLabel.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.TipLabel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TipLabel.Font = New System.Drawing.Font("微软雅黑", 8.0!)
        Me.TipLabel.Location = New System.Drawing.Point(3, 3)
        Me.TipLabel.Name = "TipLabel"
        Me.TipLabel.Size = New System.Drawing.Size(393, 33)
        Me.TipLabel.Symbol = ""
        Me.TipLabel.SymbolColor = System.Drawing.Color.Gray
        Me.TipLabel.SymbolSize = 12.0!
        Me.TipLabel.TabIndex = 4
        Me.TipLabel.Text = ""
        '
        'TableLayoutPanel4
        '
        Me.TableLayoutPanel4.ColumnCount = 9
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 68.0!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 163.0!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 92.0!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 122.0!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 29.0!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 57.0!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 84.0!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 79.0!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel4.Controls.Add(Me.BeforeDirBox, 1, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.Label2, 0, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.Label4, 0, 3)
        Me.TableLayoutPanel4.Controls.Add(Me.Label5, 0, 4)
        Me.TableLayoutPanel4.Controls.Add(Me.Label6, 0, 5)
        Me.TableLayoutPanel4.Controls.Add(Me.BeforeBookBox, 1, 3)
        Me.TableLayoutPanel4.Controls.Add(Me.BeforeSheetBox, 1, 4)
        Me.TableLayoutPanel4.Controls.Add(Me.BeforeJdsBox, 1, 5)
        Me.TableLayoutPanel4.Controls.Add(Me.Label7, 2, 3)
        Me.TableLayoutPanel4.Controls.Add(Me.Label8, 2, 4)
        Me.TableLayoutPanel4.Controls.Add(Me.Label9, 2, 5)
        Me.TableLayoutPanel4.Controls.Add(Me.Label1, 2, 6)
        Me.TableLayoutPanel4.Controls.Add(Me.Label3, 2, 2)
        Me.TableLayoutPanel4.Controls.Add(Me.ListBox1, 2, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.AfterDirBox, 3, 2)
        Me.TableLayoutPanel4.Controls.Add(Me.AfterBookBox, 3, 3)
        Me.TableLayoutPanel4.Controls.Add(Me.AfterJdsBox, 3, 5)
        Me.TableLayoutPanel4.Controls.Add(Me.AfterSheetBox, 3, 4)
        Me.TableLayoutPanel4.Controls.Add(Me.BlankColIndexBox, 3, 6)
        Me.TableLayoutPanel4.Controls.Add(Me.SortColIndex, 6, 7)
        Me.TableLayoutPanel4.Controls.Add(Me.SortStyle, 7, 7)
        Me.TableLayoutPanel4.Controls.Add(Me.UpdateHeaderCheck, 3, 7)
        Me.TableLayoutPanel4.Controls.Add(Me.ExcelExistPathLabel, 0, 7)
        Me.TableLayoutPanel4.Controls.Add(Me.ReptTableTitleCheck, 2, 7)
        Me.TableLayoutPanel4.Controls.Add(Me.SortColCheck, 4, 7)
        Me.TableLayoutPanel4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel4.Location = New System.Drawing.Point(3, 3)
        Me.TableLayoutPanel4.Name = "TableLayoutPanel4"
        Me.TableLayoutPanel4.RowCount = 9
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 103.0!))
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel4.Size = New System.Drawing.Size(694, 316)
        Me.TableLayoutPanel4.TabIndex = 0
        '
        'BeforeDirBox
        '
        Me.BeforeDirBox.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.BeforeDirBox.Border.Class = "TextBoxBorder"
        Me.BeforeDirBox.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.BeforeDirBox.DisabledBackColor = System.Drawing.Color.White
        Me.BeforeDirBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.BeforeDirBox.ForeColor = System.Drawing.Color.Black
        Me.BeforeDirBox.Location = New System.Drawing.Point(71, 3)
        Me.BeforeDirBox.Multiline = True
        Me.BeforeDirBox.Name = "BeforeDirBox"
        Me.BeforeDirBox.PreventEnterBeep = True
        Me.BeforeDirBox.ReadOnly = True
        Me.TableLayoutPanel4.SetRowSpan(Me.BeforeDirBox, 3)
        Me.BeforeDirBox.Size = New System.Drawing.Size(157, 151)
        Me.BeforeDirBox.TabIndex = 7
        '
        'Label2
        '
        '
        '
        '
        Me.Label2.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Label2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label2.Location = New System.Drawing.Point(3, 3)
        Me.Label2.Name = "Label2"
        Me.TableLayoutPanel4.SetRowSpan(Me.Label2, 3)
        Me.Label2.Size = New System.Drawing.Size(62, 151)
        Me.Label2.TabIndex = 8
        Me.Label2.Text = "表格名称："
        '
        'Label4
        '
        '
        '
        '
        Me.Label4.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Label4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label4.Location = New System.Drawing.Point(3, 160)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(62, 24)
        Me.Label4.TabIndex = 11
        Me.Label4.Text = ""
        '
        'Label5
        '
        '
        '
        '
        Me.Label5.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Label5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label5.Location = New System.Drawing.Point(3, 190)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(62, 24)
        Me.Label5.TabIndex = 12
        Me.Label5.Text = ""
        '
        'Label6
        '
        '
        '
        '
        Me.Label6.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Label6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label6.Location = New System.Drawing.Point(3, 220)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(62, 24)
        Me.Label6.TabIndex = 13
        Me.Label6.Text = "该表格的编号代码："
        '
        'BeforeBookBox
        '
        Me.BeforeBookBox.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.BeforeBookBox.Border.Class = "TextBoxBorder"
        Me.BeforeBookBox.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.BeforeBookBox.DisabledBackColor = System.Drawing.Color.White
        Me.BeforeBookBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.BeforeBookBox.ForeColor = System.Drawing.Color.Black
        Me.BeforeBookBox.Location = New System.Drawing.Point(71, 160)
        Me.BeforeBookBox.Name = "BeforeBookBox"
        Me.BeforeBookBox.PreventEnterBeep = True
        Me.BeforeBookBox.ReadOnly = True
        Me.BeforeBookBox.Size = New System.Drawing.Size(157, 27)
        Me.BeforeBookBox.TabIndex = 14
        '
        'BeforeSheetBox
        '
        Me.BeforeSheetBox.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.BeforeSheetBox.Border.Class = "TextBoxBorder"
        Me.BeforeSheetBox.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.BeforeSheetBox.DisabledBackColor = System.Drawing.Color.White
        Me.BeforeSheetBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.BeforeSheetBox.ForeColor = System.Drawing.Color.Black
        Me.BeforeSheetBox.Location = New System.Drawing.Point(71, 190)
        Me.BeforeSheetBox.Name = "BeforeSheetBox"
        Me.BeforeSheetBox.PreventEnterBeep = True
        Me.BeforeSheetBox.ReadOnly = True
        Me.BeforeSheetBox.Size = New System.Drawing.Size(157, 27)
        Me.BeforeSheetBox.TabIndex = 16
        '
        'BeforeJdsBox
        '
        Me.BeforeJdsBox.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.BeforeJdsBox.Border.Class = "TextBoxBorder"
        Me.BeforeJdsBox.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.BeforeJdsBox.DisabledBackColor = System.Drawing.Color.White
        Me.BeforeJdsBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.BeforeJdsBox.ForeColor = System.Drawing.Color.Black
        Me.BeforeJdsBox.Location = New System.Drawing.Point(71, 220)
        Me.BeforeJdsBox.Name = "BeforeJdsBox"
        Me.BeforeJdsBox.PreventEnterBeep = True
        Me.BeforeJdsBox.ReadOnly = True
        Me.BeforeJdsBox.Size = New System.Drawing.Size(157, 27)
        Me.BeforeJdsBox.TabIndex = 18
        '
        'Label7
        '
        '
        '
        '
        Me.Label7.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Label7.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label7.Location = New System.Drawing.Point(234, 160)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(86, 24)
        Me.Label7.TabIndex = 20
        Me.Label7.Text = ""
        '
        'Label8
        '
        '
        '
        '
        Me.Label8.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Label8.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label8.Location = New System.Drawing.Point(234, 190)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(86, 24)
        Me.Label8.TabIndex = 21
        Me.Label8.Text = ""
        '
        'Label9
        '
        '
        '
        '
        Me.Label9.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Label9.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label9.Location = New System.Drawing.Point(234, 220)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(86, 24)
        Me.Label9.TabIndex = 22
        Me.Label9.Text = ""
        '
        'Label1
        '
        '
        '
        '
        Me.Label1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Label1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label1.Font = New System.Drawing.Font("微软雅黑", 8.0!)
        Me.Label1.Location = New System.Drawing.Point(234, 250)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(86, 24)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = ""
        '
        'Label3
        '
        '
        '
        '
        Me.Label3.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Label3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label3.Location = New System.Drawing.Point(234, 130)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(86, 24)
        Me.Label3.TabIndex = 9
        Me.Label3.Text = ""
        '
        'ListBox1
        '
        Me.ListBox1.AutoScroll = True
        '
        '
        '
        Me.ListBox1.BackgroundStyle.Class = "ListBoxAdv"
        Me.ListBox1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.TableLayoutPanel4.SetColumnSpan(Me.ListBox1, 7)
        Me.ListBox1.ContainerControlProcessDialogKey = True
        Me.ListBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ListBox1.DragDropSupport = True
        Me.ListBox1.Font = New System.Drawing.Font("Microsoft YaHei UI", 8.0!)
        Me.ListBox1.LicenseKey = "LICENSE-KEY-PLACEHOLDER"
        Me.ListBox1.Location = New System.Drawing.Point(234, 3)
        Me.ListBox1.Name = "ListBox1"
        Me.TableLayoutPanel4.SetRowSpan(Me.ListBox1, 2)
        Me.ListBox1.Size = New System.Drawing.Size(457, 121)
        Me.ListBox1.TabIndex = 32
        Me.ListBox1.Text = "ListBox1"
        Me.ListBox1.TouchEnabled = False
        '
        'AfterDirBox
        '
        Me.AfterDirBox.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.AfterDirBox.Border.Class = "TextBoxBorder"
        Me.AfterDirBox.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.AfterDirBox.ButtonCustom.Image = My.Resources.DataSource
        Me.AfterDirBox.ButtonCustom.Visible = True
        Me.TableLayoutPanel4.SetColumnSpan(Me.AfterDirBox, 6)
        Me.AfterDirBox.DisabledBackColor = System.Drawing.Color.White
        Me.AfterDirBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.AfterDirBox.ForeColor = System.Drawing.Color.Black
        Me.AfterDirBox.Location = New System.Drawing.Point(326, 130)
        Me.AfterDirBox.Name = "AfterDirBox"
        Me.AfterDirBox.PreventEnterBeep = True
        Me.AfterDirBox.Size = New System.Drawing.Size(365, 27)
        Me.AfterDirBox.TabIndex = 45
        Me.AfterDirBox.WatermarkText = ""
        '
        'AfterBookBox
        '
        Me.AfterBookBox.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.AfterBookBox.Border.Class = "TextBoxBorder"
        Me.AfterBookBox.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.AfterBookBox.ButtonCustom.Image = My.Resources.DataSource
        Me.AfterBookBox.ButtonCustom.Visible = True
        Me.TableLayoutPanel4.SetColumnSpan(Me.AfterBookBox, 6)
        Me.AfterBookBox.DisabledBackColor = System.Drawing.Color.White
        Me.AfterBookBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.AfterBookBox.ForeColor = System.Drawing.Color.Black
        Me.AfterBookBox.Location = New System.Drawing.Point(326, 160)
        Me.AfterBookBox.Name = "AfterBookBox"
        Me.AfterBookBox.PreventEnterBeep = True
        Me.AfterBookBox.Size = New System.Drawing.Size(365, 27)
        Me.AfterBookBox.TabIndex = 46
        Me.AfterBookBox.WatermarkText = ""
        '
        'AfterJdsBox
        '
        Me.AfterJdsBox.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.AfterJdsBox.Border.Class = "TextBoxBorder"
        Me.AfterJdsBox.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.AfterJdsBox.ButtonCustom.Image = My.Resources.DataSource
        Me.AfterJdsBox.ButtonCustom.Visible = True
        Me.TableLayoutPanel4.SetColumnSpan(Me.AfterJdsBox, 6)
        Me.AfterJdsBox.DisabledBackColor = System.Drawing.Color.White
        Me.AfterJdsBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.AfterJdsBox.ForeColor = System.Drawing.Color.Black
        Me.AfterJdsBox.Location = New System.Drawing.Point(326, 220)
        Me.AfterJdsBox.Name = "AfterJdsBox"
        Me.AfterJdsBox.PreventEnterBeep = True
        Me.AfterJdsBox.Size = New System.Drawing.Size(365, 27)
        Me.AfterJdsBox.TabIndex = 48
        Me.AfterJdsBox.WatermarkText = ""
        '
        'AfterSheetBox
        '
        Me.AfterSheetBox.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.AfterSheetBox.Border.Class = "TextBoxBorder"
        Me.AfterSheetBox.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.AfterSheetBox.ButtonCustom.Image = My.Resources.DataSource
        Me.AfterSheetBox.ButtonCustom.Visible = True
        Me.TableLayoutPanel4.SetColumnSpan(Me.AfterSheetBox, 6)
        Me.AfterSheetBox.DisabledBackColor = System.Drawing.Color.White
        Me.AfterSheetBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.AfterSheetBox.ForeColor = System.Drawing.Color.Black
        Me.AfterSheetBox.Location = New System.Drawing.Point(326, 190)
        Me.AfterSheetBox.Name = "AfterSheetBox"
        Me.AfterSheetBox.PreventEnterBeep = True
        Me.AfterSheetBox.Size = New System.Drawing.Size(365, 27)
        Me.AfterSheetBox.TabIndex = 49
        Me.AfterSheetBox.WatermarkText = ""
        '
        'BlankColIndexBox
        '
        Me.BlankColIndexBox.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.BlankColIndexBox.Border.Class = "TextBoxBorder"
        Me.BlankColIndexBox.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.BlankColIndexBox.ButtonCustom.Image = My.Resources.SharedSource
        Me.BlankColIndexBox.ButtonCustom.Visible = True
        Me.TableLayoutPanel4.SetColumnSpan(Me.BlankColIndexBox, 6)
        Me.BlankColIndexBox.DisabledBackColor = System.Drawing.Color.White
        Me.BlankColIndexBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.BlankColIndexBox.Font = New System.Drawing.Font("微软雅黑", 6.5!)
        Me.BlankColIndexBox.ForeColor = System.Drawing.Color.Black
        Me.BlankColIndexBox.Location = New System.Drawing.Point(326, 250)
        Me.BlankColIndexBox.Name = "BlankColIndexBox"
        Me.BlankColIndexBox.PreventEnterBeep = True
        Me.BlankColIndexBox.Size = New System.Drawing.Size(365, 22)
        Me.BlankColIndexBox.TabIndex = 42
        Me.BlankColIndexBox.WatermarkText = ""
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
        Me.SortColIndex.Font = New System.Drawing.Font("微软雅黑", 8.0!)
        Me.SortColIndex.Location = New System.Drawing.Point(534, 280)
        Me.SortColIndex.MaxValue = 20
        Me.SortColIndex.MinValue = 0
        Me.SortColIndex.Name = "SortColIndex"
        Me.SortColIndex.ShowUpDown = True
        Me.SortColIndex.Size = New System.Drawing.Size(78, 24)
        Me.SortColIndex.TabIndex = 43
        Me.SortColIndex.Value = 2
        '
        'SortStyle
        '
        Me.TableLayoutPanel4.SetColumnSpan(Me.SortStyle, 2)
        Me.SortStyle.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.SortStyle.Font = New System.Drawing.Font("微软雅黑", 8.0!)
        Me.SortStyle.FormattingEnabled = True
        Me.SortStyle.Items.AddRange(New Object() {"", ""})
        Me.SortStyle.Location = New System.Drawing.Point(618, 280)
        Me.SortStyle.Name = "SortStyle"
        Me.SortStyle.Size = New System.Drawing.Size(73, 25)
        Me.SortStyle.TabIndex = 52
        '
        'UpdateHeaderCheck
        '
        Me.UpdateHeaderCheck.AutoSize = True
        Me.UpdateHeaderCheck.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UpdateHeaderCheck.Font = New System.Drawing.Font("微软雅黑", 8.0!)
        Me.UpdateHeaderCheck.Location = New System.Drawing.Point(326, 280)
        Me.UpdateHeaderCheck.Name = "UpdateHeaderCheck"
        Me.UpdateHeaderCheck.Size = New System.Drawing.Size(116, 24)
        Me.UpdateHeaderCheck.TabIndex = 53
        Me.UpdateHeaderCheck.Text = ""
        Me.UpdateHeaderCheck.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ExcelExistPathLabel
        '
        '
        '
        '
        Me.ExcelExistPathLabel.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.TableLayoutPanel4.SetColumnSpan(Me.ExcelExistPathLabel, 2)
        Me.ExcelExistPathLabel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ExcelExistPathLabel.Font = New System.Drawing.Font("微软雅黑", 8.0!)
        Me.ExcelExistPathLabel.Location = New System.Drawing.Point(3, 280)
        Me.ExcelExistPathLabel.Name = "ExcelExistPathLabel"
        Me.ExcelExistPathLabel.Size = New System.Drawing.Size(225, 24)
        Me.ExcelExistPathLabel.Symbol = ""
        Me.ExcelExistPathLabel.SymbolColor = System.Drawing.Color.Maroon
        Me.ExcelExistPathLabel.SymbolSize = 12.0!
        Me.ExcelExistPathLabel.TabIndex = 31
        Me.ExcelExistPathLabel.Text = ""
        '
        'ReptTableTitleCheck
        '
        Me.ReptTableTitleCheck.AutoSize = True
        Me.ReptTableTitleCheck.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ReptTableTitleCheck.Font = New System.Drawing.Font("微软雅黑", 8.0!)
        Me.ReptTableTitleCheck.Location = New System.Drawing.Point(234, 280)
        Me.ReptTableTitleCheck.Name = "ReptTableTitleCheck"
        Me.ReptTableTitleCheck.Size = New System.Drawing.Size(86, 24)
        Me.ReptTableTitleCheck.TabIndex = 54
        Me.ReptTableTitleCheck.Text = ""
        Me.ToolTip1.SetToolTip(Me.ReptTableTitleCheck, "")
        '
        'SortColCheck
        '
        Me.SortColCheck.AutoSize = True
        Me.TableLayoutPanel4.SetColumnSpan(Me.SortColCheck, 2)
        Me.SortColCheck.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SortColCheck.Font = New System.Drawing.Font("微软雅黑", 8.0!)
        Me.SortColCheck.Location = New System.Drawing.Point(448, 280)
        Me.SortColCheck.Name = "SortColCheck"
        Me.SortColCheck.Size = New System.Drawing.Size(80, 24)
        Me.SortColCheck.TabIndex = 51
        Me.SortColCheck.Text = ""
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.BackColor = System.Drawing.Color.White
        Me.TableLayoutPanel2.ColumnCount = 1
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.AddRowButton, 0, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.ToCustomStyleCheck, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.Report1, 0, 2)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Font = New System.Drawing.Font("微软雅黑", 8.0!)
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(703, 3)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 3
        Me.TableLayoutPanel1.SetRowSpan(Me.TableLayoutPanel2, 2)
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(173, 361)
        Me.TableLayoutPanel2.TabIndex = 33
        '
        'AddRowButton
        '
        Me.AddRowButton.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.AddRowButton.Dock = System.Windows.Forms.DockStyle.Fill
        Me.AddRowButton.Font = New System.Drawing.Font("微软雅黑", 9.0!)
        Me.AddRowButton.Location = New System.Drawing.Point(3, 33)
        Me.AddRowButton.Name = "AddRowButton"
        Me.AddRowButton.Size = New System.Drawing.Size(167, 24)
        Me.AddRowButton.Style = DevComponents.DotNetBar.eDotNetBarStyle.OfficeMobile2014
        Me.AddRowButton.Symbol = ""
        Me.AddRowButton.SymbolSize = 8.0!
        Me.AddRowButton.TabIndex = 28
        Me.AddRowButton.Text = ""
        '
        'ToCustomStyleCheck
        '
        Me.ToCustomStyleCheck.AutoSize = True
        Me.ToCustomStyleCheck.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ToCustomStyleCheck.Font = New System.Drawing.Font("微软雅黑", 9.0!)
        Me.ToCustomStyleCheck.Location = New System.Drawing.Point(3, 3)
        Me.ToCustomStyleCheck.Name = "ToCustomStyleCheck"
        Me.ToCustomStyleCheck.Size = New System.Drawing.Size(167, 24)
        Me.ToCustomStyleCheck.TabIndex = 33
        Me.ToCustomStyleCheck.Text = ""
        Me.ToolTip1.SetToolTip(Me.ToCustomStyleCheck, "")
        '
        'Report1
        '
        Me.Report1.AllowResizeRows = False
        Me.Report1.BackColor = System.Drawing.Color.White
        Column1.Name = ""
        Column1.Width = 66
        Column2.Name = ""
        Column2.Width = 55
        Column3.Name = ""
        Column3.Width = 27
        Me.Report1.Columns.AddRange(New Reporting.Column() {Column1, Column2, Column3})
        Cell1.Alignment = System.Drawing.StringAlignment.Center
        Cell1.DataField = ""
        Cell1.ReadOnly = False
        Cell2.Alignment = System.Drawing.StringAlignment.Center
        Cell2.DataField = ""
        Cell2.DataSourceName = ""
        Cell2.ReadOnly = False
        Cell3.DrawMode = Reporting.CellDrawMode.Button
        Cell3.ReadOnly = False
        Cell3.Tag = ""
        Row1.Cells.AddRange(New Reporting.Cell() {Cell1, Cell2, Cell3})
        Row1.Height = 25
        Me.Report1.DetailRows.AddRange(New Reporting.Row() {Row1})
        Me.Report1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Report1.Font = New System.Drawing.Font("微软雅黑", 8.0!)
        Cell4.Alignment = System.Drawing.StringAlignment.Center
        Cell4.Value = ""
        Cell5.Alignment = System.Drawing.StringAlignment.Center
        Cell5.Value = ""
        Row2.Cells.AddRange(New Reporting.Cell() {Cell4, Cell5, Cell6})
        Row2.Height = 25
        Me.Report1.HeaderRows.AddRange(New Reporting.Row() {Row2})
        Me.Report1.Location = New System.Drawing.Point(3, 63)
        Me.Report1.Name = "Report1"
        Me.Report1.PrintMargins = New System.Drawing.Printing.Margins(50, 50, 50, 50)
        Me.Report1.ReadOnly = False
        Me.Report1.ShowSeriesHeader = False
        Me.Report1.Size = New System.Drawing.Size(167, 295)
        Me.Report1.TabIndex = 34
        Me.Report1.Text = "Report1"
        '
        'NotifyIcon1
        '
        Me.NotifyIcon1.BalloonTipIcon = System.Windows.Forms.ToolTipIcon.Info
        Me.NotifyIcon1.Icon = CType(resources.GetObject("NotifyIcon1.Icon"), System.Drawing.Icon)
        Me.NotifyIcon1.Text = ""
        '
        'FTableAndSingleValue_TableModifySetting
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(120.0!, 120.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(879, 367)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.DoubleBuffered = True
        Me.EnableGlass = False
        Me.Font = New System.Drawing.Font("微软雅黑", 9.0!)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FTableAndSingleValue_TableModifySetting"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = ""
        Me.TopMost = True
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.TableLayoutPanel4.ResumeLayout(False)
        Me.TableLayoutPanel4.PerformLayout()
        CType(Me.SortColIndex, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        CType(Me.Report1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
