Partial Class FTableAndSingleValue_Noteszhushihao
    Inherits DevComponents.DotNetBar.Office2007Form

    'NOTE: 以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim Column1, Column2, Column3, Column4, Column5, Column6 As Reporting.Column
        Dim Row1 As Reporting.Row
        Dim Cell1, Cell2, Cell3, Cell4, Cell5, Cell6 As Reporting.Cell
        Dim Row2 As Reporting.Row
        Dim Cell7, Cell8, Cell9, Cell10, Cell11, Cell12 As Reporting.Cell
        Dim Row3 As Reporting.Row
        Dim Cell13, Cell14, Cell15, Cell16, Cell17, Cell18 As Reporting.Cell
        Dim Row4 As Reporting.Row
        Dim Cell19, Cell20, Cell21, Cell22, Cell23, Cell24 As Reporting.Cell
        Dim Row5 As Reporting.Row
        Dim Cell25, Cell26, Cell27, Cell28, Cell29, Cell30 As Reporting.Cell
        Dim Row6 As Reporting.Row
        Dim Cell31, Cell32, Cell33, Cell34, Cell35, Cell36 As Reporting.Cell
        Dim Row7 As Reporting.Row
        Dim Cell37, Cell38, Cell39, Cell40, Cell41, Cell42 As Reporting.Cell
        Dim Row8 As Reporting.Row
        Dim Cell43, Cell44, Cell45, Cell46, Cell47, Cell48 As Reporting.Cell
        Dim Row9 As Reporting.Row
        Dim Cell49, Cell50, Cell51, Cell52, Cell53, Cell54 As Reporting.Cell
        Dim Report2Column1, Report2Column2 As Reporting.Column
        Dim Report2DetailRow As Reporting.Row
        Dim Report2DetailCell1, Report2DetailCell2 As Reporting.Cell
        Dim Report2HeaderRow As Reporting.Row
        Dim Report2HeaderCell1, Report2HeaderCell2 As Reporting.Cell
        Me._components = New System.ComponentModel.Container()
        Column1 = New Reporting.Column()
        Column2 = New Reporting.Column()
        Column3 = New Reporting.Column()
        Column4 = New Reporting.Column()
        Column5 = New Reporting.Column()
        Column6 = New Reporting.Column()
        Row1 = New Reporting.Row()
        Cell1 = New Reporting.Cell()
        Cell2 = New Reporting.Cell()
        Cell3 = New Reporting.Cell()
        Cell4 = New Reporting.Cell()
        Cell5 = New Reporting.Cell()
        Cell6 = New Reporting.Cell()
        Row2 = New Reporting.Row()
        Cell7 = New Reporting.Cell()
        Cell8 = New Reporting.Cell()
        Cell9 = New Reporting.Cell()
        Cell10 = New Reporting.Cell()
        Cell11 = New Reporting.Cell()
        Cell12 = New Reporting.Cell()
        Row3 = New Reporting.Row()
        Cell13 = New Reporting.Cell()
        Cell14 = New Reporting.Cell()
        Cell15 = New Reporting.Cell()
        Cell16 = New Reporting.Cell()
        Cell17 = New Reporting.Cell()
        Cell18 = New Reporting.Cell()
        Row4 = New Reporting.Row()
        Cell19 = New Reporting.Cell()
        Cell20 = New Reporting.Cell()
        Cell21 = New Reporting.Cell()
        Cell22 = New Reporting.Cell()
        Cell23 = New Reporting.Cell()
        Cell24 = New Reporting.Cell()
        Row5 = New Reporting.Row()
        Cell25 = New Reporting.Cell()
        Cell26 = New Reporting.Cell()
        Cell27 = New Reporting.Cell()
        Cell28 = New Reporting.Cell()
        Cell29 = New Reporting.Cell()
        Cell30 = New Reporting.Cell()
        Row6 = New Reporting.Row()
        Cell31 = New Reporting.Cell()
        Cell32 = New Reporting.Cell()
        Cell33 = New Reporting.Cell()
        Cell34 = New Reporting.Cell()
        Cell35 = New Reporting.Cell()
        Cell36 = New Reporting.Cell()
        Row7 = New Reporting.Row()
        Cell37 = New Reporting.Cell()
        Cell38 = New Reporting.Cell()
        Cell39 = New Reporting.Cell()
        Cell40 = New Reporting.Cell()
        Cell41 = New Reporting.Cell()
        Cell42 = New Reporting.Cell()
        Row8 = New Reporting.Row()
        Cell43 = New Reporting.Cell()
        Cell44 = New Reporting.Cell()
        Cell45 = New Reporting.Cell()
        Cell46 = New Reporting.Cell()
        Cell47 = New Reporting.Cell()
        Cell48 = New Reporting.Cell()
        Row9 = New Reporting.Row()
        Cell49 = New Reporting.Cell()
        Cell50 = New Reporting.Cell()
        Cell51 = New Reporting.Cell()
        Cell52 = New Reporting.Cell()
        Cell53 = New Reporting.Cell()
        Cell54 = New Reporting.Cell()
        Report2Column1 = New Reporting.Column()
        Report2Column2 = New Reporting.Column()
        Report2DetailRow = New Reporting.Row()
        Report2DetailCell1 = New Reporting.Cell()
        Report2DetailCell2 = New Reporting.Cell()
        Report2HeaderRow = New Reporting.Row()
        Report2HeaderCell1 = New Reporting.Cell()
        Report2HeaderCell2 = New Reporting.Cell()
        Me.Styles = New DevComponents.DotNetBar.StyleManager(Me._components)
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.ButtonX1 = New DevComponents.DotNetBar.ButtonX()
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel()
        Me.IntegerInput3 = New DevComponents.Editors.IntegerInput()
        Me.IntegerInput2 = New DevComponents.Editors.IntegerInput()
        Me.LabelX6 = New DevComponents.DotNetBar.LabelX()
        Me.LabelX5 = New DevComponents.DotNetBar.LabelX()
        Me.LabelX4 = New DevComponents.DotNetBar.LabelX()
        Me.LabelX7 = New DevComponents.DotNetBar.LabelX()
        Me.LabelX2 = New DevComponents.DotNetBar.LabelX()
        Me.IntegerInput1 = New DevComponents.Editors.IntegerInput()
        Me.TextBoxX1 = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.LabelX8 = New DevComponents.DotNetBar.LabelX()
        Me.ComboBox1 = New System.Windows.Forms.ComboBox()
        Me.ComboBox2 = New System.Windows.Forms.ComboBox()
        Me.ComboBox3 = New System.Windows.Forms.ComboBox()
        Me.TabControl1 = New Norneto.Windows.Forms.TabControl()
        Me.TabPage1 = New Norneto.Windows.Forms.TabPage()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.LabelX1 = New DevComponents.DotNetBar.LabelX()
        Me.Report1 = New Reporting.Report()
        Me.TextBoxX2 = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.HaveOpenFileList = New DevComponents.DotNetBar.ListBoxAdv()
        Me.TabPage2 = New Norneto.Windows.Forms.TabPage()
        Me.Report2 = New Reporting.Report()
        Me.LabelX3 = New DevComponents.DotNetBar.LabelX()
        Me.ButtonX2 = New DevComponents.DotNetBar.ButtonX()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()
        CType(Me.IntegerInput3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IntegerInput2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IntegerInput1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TabControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        CType(Me.Report1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage2.SuspendLayout()
        CType(Me.Report2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Styles
        '
        Me.Styles.ManagerStyle = DevComponents.DotNetBar.eStyle.Metro
        Me.Styles.MetroColorParameters = New DevComponents.DotNetBar.Metro.ColorTables.MetroColorGeneratorParameters(System.Drawing.Color.White, System.Drawing.Color.SteelBlue)
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 4
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 85.90523!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 14.09478!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 115.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 340.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.ButtonX1, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.TableLayoutPanel3, 3, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.TabControl1, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.LabelX3, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.ButtonX2, 2, 1)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 2
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 90.67961!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 9.320389!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(1288, 530)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'ButtonX1
        '
        Me.ButtonX1.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.ButtonX1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ButtonX1.Location = New System.Drawing.Point(719, 484)
        Me.ButtonX1.Margin = New System.Windows.Forms.Padding(4)
        Me.ButtonX1.Name = "ButtonX1"
        Me.ButtonX1.Size = New System.Drawing.Size(109, 42)
        Me.ButtonX1.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.ButtonX1.Symbol = ""
        Me.ButtonX1.SymbolSize = 10.0!
        Me.ButtonX1.TabIndex = 10
        Me.ButtonX1.Text = ""
        Me.ButtonX1.Tooltip = ""
        '
        'TableLayoutPanel3
        '
        Me.TableLayoutPanel3.BackColor = System.Drawing.Color.Transparent
        Me.TableLayoutPanel3.ColumnCount = 3
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 35.84337!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 34.03614!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 29.53846!))
        Me.TableLayoutPanel3.Controls.Add(Me.IntegerInput3, 2, 4)
        Me.TableLayoutPanel3.Controls.Add(Me.IntegerInput2, 2, 3)
        Me.TableLayoutPanel3.Controls.Add(Me.LabelX6, 0, 2)
        Me.TableLayoutPanel3.Controls.Add(Me.LabelX5, 0, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.LabelX4, 0, 3)
        Me.TableLayoutPanel3.Controls.Add(Me.LabelX7, 1, 4)
        Me.TableLayoutPanel3.Controls.Add(Me.LabelX2, 0, 5)
        Me.TableLayoutPanel3.Controls.Add(Me.IntegerInput1, 1, 3)
        Me.TableLayoutPanel3.Controls.Add(Me.TextBoxX1, 0, 6)
        Me.TableLayoutPanel3.Controls.Add(Me.LabelX8, 0, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.ComboBox1, 1, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.ComboBox2, 1, 2)
        Me.TableLayoutPanel3.Controls.Add(Me.ComboBox3, 1, 5)
        Me.TableLayoutPanel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel3.Font = New System.Drawing.Font("微软雅黑", 9.0!)
        Me.TableLayoutPanel3.Location = New System.Drawing.Point(951, 4)
        Me.TableLayoutPanel3.Margin = New System.Windows.Forms.Padding(4)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.TableLayoutPanel3.RowCount = 9
        Me.TableLayoutPanel1.SetRowSpan(Me.TableLayoutPanel3, 2)
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 27.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 34.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 34.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 34.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 34.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 34.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 125.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel3.Size = New System.Drawing.Size(333, 522)
        Me.TableLayoutPanel3.TabIndex = 9
        '
        'IntegerInput3
        '
        Me.IntegerInput3.BackgroundStyle.Class = "DateTimeInputBackground"
        Me.IntegerInput3.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.IntegerInput3.ButtonFreeText.Shortcut = DevComponents.DotNetBar.eShortcut.F2
        Me.IntegerInput3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.IntegerInput3.Location = New System.Drawing.Point(238, 133)
        Me.IntegerInput3.Margin = New System.Windows.Forms.Padding(4)
        Me.IntegerInput3.MaxValue = 9
        Me.IntegerInput3.MinValue = 1
        Me.IntegerInput3.Name = "IntegerInput3"
        Me.IntegerInput3.ShowUpDown = True
        Me.IntegerInput3.Size = New System.Drawing.Size(91, 27)
        Me.IntegerInput3.TabIndex = 23
        Me.IntegerInput3.Value = 1
        '
        'IntegerInput2
        '
        Me.IntegerInput2.BackgroundStyle.Class = "DateTimeInputBackground"
        Me.IntegerInput2.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.IntegerInput2.ButtonFreeText.Shortcut = DevComponents.DotNetBar.eShortcut.F2
        Me.IntegerInput2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.IntegerInput2.Location = New System.Drawing.Point(238, 99)
        Me.IntegerInput2.Margin = New System.Windows.Forms.Padding(4)
        Me.IntegerInput2.MaxValue = 9
        Me.IntegerInput2.MinValue = 1
        Me.IntegerInput2.Name = "IntegerInput2"
        Me.IntegerInput2.ShowUpDown = True
        Me.IntegerInput2.Size = New System.Drawing.Size(91, 27)
        Me.IntegerInput2.TabIndex = 22
        Me.IntegerInput2.Value = 2
        '
        'LabelX6
        '
        Me.LabelX6.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelX6.Font = New System.Drawing.Font("微软雅黑", 9.0!)
        Me.LabelX6.Location = New System.Drawing.Point(4, 65)
        Me.LabelX6.Margin = New System.Windows.Forms.Padding(4)
        Me.LabelX6.Name = "LabelX6"
        Me.LabelX6.Size = New System.Drawing.Size(112, 26)
        Me.LabelX6.TabIndex = 16
        Me.LabelX6.Text = ""
        Me.LabelX6.WordWrap = True
        '
        'LabelX5
        '
        Me.LabelX5.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelX5.Font = New System.Drawing.Font("微软雅黑", 9.0!)
        Me.LabelX5.Location = New System.Drawing.Point(4, 31)
        Me.LabelX5.Margin = New System.Windows.Forms.Padding(4)
        Me.LabelX5.Name = "LabelX5"
        Me.LabelX5.Size = New System.Drawing.Size(112, 26)
        Me.LabelX5.TabIndex = 13
        Me.LabelX5.Text = ""
        Me.LabelX5.WordWrap = True
        '
        'LabelX4
        '
        Me.LabelX4.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelX4.Font = New System.Drawing.Font("微软雅黑", 8.0!)
        Me.LabelX4.Location = New System.Drawing.Point(4, 99)
        Me.LabelX4.Margin = New System.Windows.Forms.Padding(4)
        Me.LabelX4.Name = "LabelX4"
        Me.TableLayoutPanel3.SetRowSpan(Me.LabelX4, 2)
        Me.LabelX4.Size = New System.Drawing.Size(112, 60)
        Me.LabelX4.TabIndex = 10
        Me.LabelX4.Text = ""
        Me.LabelX4.WordWrap = True
        '
        'LabelX7
        '
        Me.LabelX7.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX7.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelX7.Font = New System.Drawing.Font("微软雅黑", 8.0!)
        Me.LabelX7.Location = New System.Drawing.Point(124, 133)
        Me.LabelX7.Margin = New System.Windows.Forms.Padding(4)
        Me.LabelX7.Name = "LabelX7"
        Me.LabelX7.Size = New System.Drawing.Size(106, 26)
        Me.LabelX7.TabIndex = 20
        Me.LabelX7.Text = ""
        Me.LabelX7.TextAlignment = System.Drawing.StringAlignment.Far
        '
        'LabelX2
        '
        Me.LabelX2.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelX2.Font = New System.Drawing.Font("微软雅黑", 9.0!)
        Me.LabelX2.Location = New System.Drawing.Point(4, 167)
        Me.LabelX2.Margin = New System.Windows.Forms.Padding(4)
        Me.LabelX2.Name = "LabelX2"
        Me.LabelX2.Size = New System.Drawing.Size(112, 26)
        Me.LabelX2.TabIndex = 1
        Me.LabelX2.Text = ""
        Me.LabelX2.WordWrap = True
        '
        'IntegerInput1
        '
        Me.IntegerInput1.BackgroundStyle.Class = "DateTimeInputBackground"
        Me.IntegerInput1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.IntegerInput1.ButtonFreeText.Shortcut = DevComponents.DotNetBar.eShortcut.F2
        Me.IntegerInput1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.IntegerInput1.Location = New System.Drawing.Point(124, 99)
        Me.IntegerInput1.Margin = New System.Windows.Forms.Padding(4)
        Me.IntegerInput1.MaxValue = 9
        Me.IntegerInput1.MinValue = 0
        Me.IntegerInput1.Name = "IntegerInput1"
        Me.IntegerInput1.ShowUpDown = True
        Me.IntegerInput1.Size = New System.Drawing.Size(106, 27)
        Me.IntegerInput1.TabIndex = 21
        Me.IntegerInput1.Value = 1
        '
        'TextBoxX1
        '
        Me.TextBoxX1.BackColor = System.Drawing.Color.White
        Me.TextBoxX1.Border.Class = ""
        Me.TextBoxX1.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.TableLayoutPanel3.SetColumnSpan(Me.TextBoxX1, 3)
        Me.TextBoxX1.DisabledBackColor = System.Drawing.Color.White
        Me.TextBoxX1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBoxX1.Font = New System.Drawing.Font("微软雅黑", 9.0!)
        Me.TextBoxX1.ForeColor = System.Drawing.Color.Black
        Me.TextBoxX1.Location = New System.Drawing.Point(4, 201)
        Me.TextBoxX1.Margin = New System.Windows.Forms.Padding(4)
        Me.TextBoxX1.Multiline = True
        Me.TextBoxX1.Name = "TextBoxX1"
        Me.TextBoxX1.PreventEnterBeep = True
        Me.TextBoxX1.ReadOnly = True
        Me.TableLayoutPanel3.SetRowSpan(Me.TextBoxX1, 2)
        Me.TextBoxX1.Size = New System.Drawing.Size(325, 137)
        Me.TextBoxX1.TabIndex = 24
        Me.TextBoxX1.Text = ""
        '
        'LabelX8
        '
        Me.LabelX8.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.TableLayoutPanel3.SetColumnSpan(Me.LabelX8, 3)
        Me.LabelX8.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelX8.Font = New System.Drawing.Font("微软雅黑", 9.0!)
        Me.LabelX8.Location = New System.Drawing.Point(3, 3)
        Me.LabelX8.Name = "LabelX8"
        Me.LabelX8.Size = New System.Drawing.Size(327, 21)
        Me.LabelX8.Symbol = ""
        Me.LabelX8.SymbolSize = 10.0!
        Me.LabelX8.TabIndex = 25
        Me.LabelX8.Text = ""
        Me.LabelX8.TextAlignment = System.Drawing.StringAlignment.Center
        '
        'ComboBox1
        '
        Me.TableLayoutPanel3.SetColumnSpan(Me.ComboBox1, 2)
        Me.ComboBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ComboBox1.Font = New System.Drawing.Font("微软雅黑", 8.0!)
        Me.ComboBox1.FormattingEnabled = True
        Me.ComboBox1.Items.AddRange(New Object() {"", "", ""})
        Me.ComboBox1.Location = New System.Drawing.Point(123, 30)
        Me.ComboBox1.Name = "ComboBox1"
        Me.ComboBox1.Size = New System.Drawing.Size(207, 25)
        Me.ComboBox1.TabIndex = 26
        Me.ComboBox1.Text = ""
        '
        'ComboBox2
        '
        Me.TableLayoutPanel3.SetColumnSpan(Me.ComboBox2, 2)
        Me.ComboBox2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ComboBox2.Font = New System.Drawing.Font("微软雅黑", 8.0!)
        Me.ComboBox2.FormattingEnabled = True
        Me.ComboBox2.Items.AddRange(New Object() {"", ""})
        Me.ComboBox2.Location = New System.Drawing.Point(123, 64)
        Me.ComboBox2.Name = "ComboBox2"
        Me.ComboBox2.Size = New System.Drawing.Size(207, 25)
        Me.ComboBox2.TabIndex = 27
        Me.ComboBox2.Text = ""
        '
        'ComboBox3
        '
        Me.TableLayoutPanel3.SetColumnSpan(Me.ComboBox3, 2)
        Me.ComboBox3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ComboBox3.Font = New System.Drawing.Font("微软雅黑", 9.0!)
        Me.ComboBox3.FormattingEnabled = True
        Me.ComboBox3.Items.AddRange(New Object() {"", ""})
        Me.ComboBox3.Location = New System.Drawing.Point(123, 166)
        Me.ComboBox3.Name = "ComboBox3"
        Me.ComboBox3.Size = New System.Drawing.Size(207, 27)
        Me.ComboBox3.TabIndex = 28
        Me.ComboBox3.Text = ""
        '
        'TabControl1
        '
        Me.TableLayoutPanel1.SetColumnSpan(Me.TabControl1, 3)
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Cursor = System.Windows.Forms.Cursors.Default
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.Font = New System.Drawing.Font("微软雅黑", 9.0!)
        Me.TabControl1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.TabControl1.ItemDistance = 5
        Me.TabControl1.Location = New System.Drawing.Point(4, 3)
        Me.TabControl1.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.Padding = New System.Windows.Forms.Padding(1, 31, 1, 1)
        Me.TabControl1.PaddingEdgesSize = 0
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.SelectedTab = Me.TabPage1
        Me.TabControl1.ShowButton = False
        Me.TabControl1.Size = New System.Drawing.Size(939, 474)
        Me.TabControl1.TabIndex = 1
        Me.TabControl1.TabPages.AddRange(New Norneto.Windows.Forms.TabPage() {Me.TabPage1, Me.TabPage2})
        Me.TabControl1.Text = "TabControl1"
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.TableLayoutPanel2)
        Me.TabPage1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabPage1.Location = New System.Drawing.Point(1, 31)
        Me.TabPage1.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Selected = True
        Me.TabPage1.Size = New System.Drawing.Size(937, 442)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Title = ""
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.BackColor = System.Drawing.Color.Transparent
        Me.TableLayoutPanel2.ColumnCount = 7
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 105.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 126.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 98.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 511.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 133.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 125.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.LabelX1, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.Report1, 1, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.TextBoxX2, 0, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.HaveOpenFileList, 1, 0)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Font = New System.Drawing.Font("微软雅黑", 7.5!)
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel2.Margin = New System.Windows.Forms.Padding(4)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 3
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 140.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 294.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(937, 442)
        Me.TableLayoutPanel2.TabIndex = 6
        '
        'LabelX1
        '
        Me.LabelX1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelX1.Font = New System.Drawing.Font("微软雅黑", 9.0!)
        Me.LabelX1.Location = New System.Drawing.Point(4, 4)
        Me.LabelX1.Margin = New System.Windows.Forms.Padding(4)
        Me.LabelX1.Name = "LabelX1"
        Me.LabelX1.Size = New System.Drawing.Size(97, 132)
        Me.LabelX1.TabIndex = 0
        Me.LabelX1.Text = ""
        '
        'Report1
        '
        Me.Report1.AllowOrder = False
        Me.Report1.AllowUserToResizeRows = False
        Me.Report1.BackColor = System.Drawing.Color.White
        Me.Report1.BorderColor = System.Drawing.Color.FromArgb(101, 147, 207)
        Column1.Name = "Column1"
        Column1.Width = 117
        Column2.Name = "Column2"
        Column2.Width = 214
        Column3.Name = "Column3"
        Column3.Width = 25
        Column4.CellValueType = Reporting.ColumnValueType.Number
        Column4.Name = "Column4"
        Column4.Width = 45
        Column5.Name = "Column5"
        Column5.Width = 358
        Column6.Name = "Column6"
        Column6.Width = 25
        Me.Report1.Columns.AddRange(New Reporting.Column() {Column1, Column2, Column3, Column4, Column5, Column6})
        Me.TableLayoutPanel2.SetColumnSpan(Me.Report1, 6)
        Me.Report1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Report1.Font = New System.Drawing.Font("微软雅黑", 7.5!)
        Cell1.Alignment = System.Drawing.StringAlignment.Center
        Cell1.BackColor = System.Drawing.Color.Azure
        Cell1.Font = New System.Drawing.Font("微软雅黑", 8.0!)
        Cell1.Value = ""
        Cell2.Alignment = System.Drawing.StringAlignment.Center
        Cell2.BackColor = System.Drawing.Color.Azure
        Cell2.Font = New System.Drawing.Font("微软雅黑", 8.0!)
        Cell2.Value = ""
        Cell3.Alignment = System.Drawing.StringAlignment.Center
        Cell3.BackColor = System.Drawing.Color.Azure
        Cell3.Font = New System.Drawing.Font("微软雅黑", 8.0!)
        Cell4.Alignment = System.Drawing.StringAlignment.Center
        Cell4.BackColor = System.Drawing.Color.Azure
        Cell4.Font = New System.Drawing.Font("微软雅黑", 8.0!)
        Cell4.Value = ""
        Cell5.Alignment = System.Drawing.StringAlignment.Center
        Cell5.BackColor = System.Drawing.Color.Azure
        Cell5.Font = New System.Drawing.Font("微软雅黑", 8.0!)
        Cell5.Value = ""
        Cell6.Alignment = System.Drawing.StringAlignment.Center
        Cell6.BackColor = System.Drawing.Color.Azure
        Cell6.Font = New System.Drawing.Font("微软雅黑", 8.0!)
        Row1.Cells.AddRange(New Reporting.Cell() {Cell1, Cell2, Cell3, Cell4, Cell5, Cell6})
        Row1.Height = 28
        Cell7.BackColor = System.Drawing.Color.Azure
        Cell7.Font = New System.Drawing.Font("微软雅黑", 8.0!)
        Cell7.Value = ""
        Cell8.Font = New System.Drawing.Font("微软雅黑", 8.0!)
        Cell8.ReadOnly = False
        Cell9.DrawMode = Reporting.CellDrawMode.CheckBox
        Cell9.Font = New System.Drawing.Font("微软雅黑", 8.0!)
        Cell10.Alignment = System.Drawing.StringAlignment.Center
        Cell10.Font = New System.Drawing.Font("微软雅黑", 8.0!)
        Cell10.ReadOnly = False
        Cell11.Font = New System.Drawing.Font("微软雅黑", 8.0!)
        Cell11.ReadOnly = False
        Cell12.DrawMode = Reporting.CellDrawMode.CheckBox
        Cell12.Font = New System.Drawing.Font("微软雅黑", 8.0!)
        Row2.Cells.AddRange(New Reporting.Cell() {Cell7, Cell8, Cell9, Cell10, Cell11, Cell12})
        Row2.Height = 28
        Cell13.BackColor = System.Drawing.Color.Azure
        Cell13.Font = New System.Drawing.Font("微软雅黑", 8.0!)
        Cell13.Value = ""
        Cell14.Font = New System.Drawing.Font("微软雅黑", 8.0!)
        Cell14.ReadOnly = False
        Cell15.DrawMode = Reporting.CellDrawMode.CheckBox
        Cell15.Font = New System.Drawing.Font("微软雅黑", 8.0!)
        Cell16.Alignment = System.Drawing.StringAlignment.Center
        Cell16.Font = New System.Drawing.Font("微软雅黑", 8.0!)
        Cell16.ReadOnly = False
        Cell17.Font = New System.Drawing.Font("微软雅黑", 8.0!)
        Cell17.ReadOnly = False
        Cell18.DrawMode = Reporting.CellDrawMode.CheckBox
        Cell18.Font = New System.Drawing.Font("微软雅黑", 8.0!)
        Row3.Cells.AddRange(New Reporting.Cell() {Cell13, Cell14, Cell15, Cell16, Cell17, Cell18})
        Row3.Height = 28
        Cell19.BackColor = System.Drawing.Color.Azure
        Cell19.Font = New System.Drawing.Font("微软雅黑", 8.0!)
        Cell19.Value = ""
        Cell20.Font = New System.Drawing.Font("微软雅黑", 8.0!)
        Cell20.ReadOnly = False
        Cell21.DrawMode = Reporting.CellDrawMode.CheckBox
        Cell21.Font = New System.Drawing.Font("微软雅黑", 8.0!)
        Cell22.Alignment = System.Drawing.StringAlignment.Center
        Cell22.Font = New System.Drawing.Font("微软雅黑", 8.0!)
        Cell22.ReadOnly = False
        Cell23.Font = New System.Drawing.Font("微软雅黑", 8.0!)
        Cell23.ReadOnly = False
        Cell24.DrawMode = Reporting.CellDrawMode.CheckBox
        Cell24.Font = New System.Drawing.Font("微软雅黑", 8.0!)
        Row4.Cells.AddRange(New Reporting.Cell() {Cell19, Cell20, Cell21, Cell22, Cell23, Cell24})
        Row4.Height = 28
        Cell25.BackColor = System.Drawing.Color.Azure
        Cell25.Font = New System.Drawing.Font("微软雅黑", 8.0!)
        Cell25.Value = ""
        Cell26.Font = New System.Drawing.Font("微软雅黑", 8.0!)
        Cell26.ReadOnly = False
        Cell27.DrawMode = Reporting.CellDrawMode.CheckBox
        Cell27.Font = New System.Drawing.Font("微软雅黑", 8.0!)
        Cell28.Alignment = System.Drawing.StringAlignment.Center
        Cell28.Font = New System.Drawing.Font("微软雅黑", 8.0!)
        Cell28.ReadOnly = False
        Cell29.Font = New System.Drawing.Font("微软雅黑", 8.0!)
        Cell29.ReadOnly = False
        Cell30.DrawMode = Reporting.CellDrawMode.CheckBox
        Cell30.Font = New System.Drawing.Font("微软雅黑", 8.0!)
        Row5.Cells.AddRange(New Reporting.Cell() {Cell25, Cell26, Cell27, Cell28, Cell29, Cell30})
        Row5.Height = 28
        Cell31.BackColor = System.Drawing.Color.Azure
        Cell31.Font = New System.Drawing.Font("微软雅黑", 8.0!)
        Cell31.Value = ""
        Cell32.Font = New System.Drawing.Font("微软雅黑", 8.0!)
        Cell32.ReadOnly = False
        Cell33.DrawMode = Reporting.CellDrawMode.CheckBox
        Cell33.Font = New System.Drawing.Font("微软雅黑", 8.0!)
        Cell34.Alignment = System.Drawing.StringAlignment.Center
        Cell34.Font = New System.Drawing.Font("微软雅黑", 8.0!)
        Cell34.ReadOnly = False
        Cell35.Font = New System.Drawing.Font("微软雅黑", 8.0!)
        Cell35.ReadOnly = False
        Cell36.DrawMode = Reporting.CellDrawMode.CheckBox
        Cell36.Font = New System.Drawing.Font("微软雅黑", 8.0!)
        Row6.Cells.AddRange(New Reporting.Cell() {Cell31, Cell32, Cell33, Cell34, Cell35, Cell36})
        Row6.Height = 28
        Cell37.BackColor = System.Drawing.Color.Azure
        Cell37.Font = New System.Drawing.Font("微软雅黑", 8.0!)
        Cell37.Value = ""
        Cell38.Font = New System.Drawing.Font("微软雅黑", 8.0!)
        Cell38.ReadOnly = False
        Cell39.DrawMode = Reporting.CellDrawMode.CheckBox
        Cell39.Font = New System.Drawing.Font("微软雅黑", 8.0!)
        Cell40.Alignment = System.Drawing.StringAlignment.Center
        Cell40.Font = New System.Drawing.Font("微软雅黑", 8.0!)
        Cell40.ReadOnly = False
        Cell41.Font = New System.Drawing.Font("微软雅黑", 8.0!)
        Cell41.ReadOnly = False
        Cell42.DrawMode = Reporting.CellDrawMode.CheckBox
        Cell42.Font = New System.Drawing.Font("微软雅黑", 8.0!)
        Row7.Cells.AddRange(New Reporting.Cell() {Cell37, Cell38, Cell39, Cell40, Cell41, Cell42})
        Row7.Height = 28
        Cell43.BackColor = System.Drawing.Color.Azure
        Cell43.Font = New System.Drawing.Font("微软雅黑", 8.0!)
        Cell43.Value = ""
        Cell44.Font = New System.Drawing.Font("微软雅黑", 8.0!)
        Cell44.ReadOnly = False
        Cell45.DrawMode = Reporting.CellDrawMode.CheckBox
        Cell45.Font = New System.Drawing.Font("微软雅黑", 8.0!)
        Cell46.Alignment = System.Drawing.StringAlignment.Center
        Cell46.Font = New System.Drawing.Font("微软雅黑", 8.0!)
        Cell46.ReadOnly = False
        Cell47.Font = New System.Drawing.Font("微软雅黑", 8.0!)
        Cell47.ReadOnly = False
        Cell48.DrawMode = Reporting.CellDrawMode.CheckBox
        Cell48.Font = New System.Drawing.Font("微软雅黑", 8.0!)
        Row8.Cells.AddRange(New Reporting.Cell() {Cell43, Cell44, Cell45, Cell46, Cell47, Cell48})
        Row8.Height = 28
        Cell49.BackColor = System.Drawing.Color.Azure
        Cell49.Font = New System.Drawing.Font("微软雅黑", 8.0!)
        Cell49.Value = ""
        Cell50.Font = New System.Drawing.Font("微软雅黑", 8.0!)
        Cell50.ReadOnly = False
        Cell51.DrawMode = Reporting.CellDrawMode.CheckBox
        Cell51.Font = New System.Drawing.Font("微软雅黑", 8.0!)
        Cell52.Alignment = System.Drawing.StringAlignment.Center
        Cell52.Font = New System.Drawing.Font("微软雅黑", 8.0!)
        Cell52.ReadOnly = False
        Cell53.Font = New System.Drawing.Font("微软雅黑", 8.0!)
        Cell53.ReadOnly = False
        Cell54.DrawMode = Reporting.CellDrawMode.CheckBox
        Cell54.Font = New System.Drawing.Font("微软雅黑", 8.0!)
        Row9.Cells.AddRange(New Reporting.Cell() {Cell49, Cell50, Cell51, Cell52, Cell53, Cell54})
        Row9.Height = 28
        Me.Report1.HeaderRows.AddRange(New Reporting.Row() {Row1, Row2, Row3, Row4, Row5, Row6, Row7, Row8, Row9})
        Me.Report1.HKSelect = Reporting.HKSelectType.Row
        Me.Report1.Location = New System.Drawing.Point(109, 144)
        Me.Report1.Margin = New System.Windows.Forms.Padding(4)
        Me.Report1.Name = "Report1"
        Me.Report1.PrintLandscape = True
        Me.Report1.PrintMargins = New System.Drawing.Printing.Margins(50, 50, 50, 50)
        Me.Report1.ReadOnly = False
        Me.Report1.ShowGroupExpand = True
        Me.Report1.ShowSeriesHeader = False
        Me.Report1.Size = New System.Drawing.Size(824, 286)
        Me.Report1.TabIndex = 2
        Me.Report1.Text = ""
        '
        'TextBoxX2
        '
        Me.TextBoxX2.BackColor = System.Drawing.Color.White
        Me.TextBoxX2.Border.Class = ""
        Me.TextBoxX2.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.TextBoxX2.DisabledBackColor = System.Drawing.Color.White
        Me.TextBoxX2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBoxX2.Enabled = False
        Me.TextBoxX2.Font = New System.Drawing.Font("微软雅黑", 9.0!)
        Me.TextBoxX2.ForeColor = System.Drawing.Color.Black
        Me.TextBoxX2.Location = New System.Drawing.Point(4, 144)
        Me.TextBoxX2.Margin = New System.Windows.Forms.Padding(4)
        Me.TextBoxX2.Multiline = True
        Me.TextBoxX2.Name = "TextBoxX2"
        Me.TextBoxX2.PreventEnterBeep = True
        Me.TextBoxX2.ReadOnly = True
        Me.TextBoxX2.Size = New System.Drawing.Size(97, 286)
        Me.TextBoxX2.TabIndex = 5
        Me.TextBoxX2.Text = ""
        '
        'HaveOpenFileList
        '
        Me.HaveOpenFileList.AutoScroll = True
        Me.HaveOpenFileList.BackgroundStyle.Class = "ItemTree"
        Me.HaveOpenFileList.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.HaveOpenFileList.CheckStateMember = Nothing
        Me.TableLayoutPanel2.SetColumnSpan(Me.HaveOpenFileList, 6)
        Me.HaveOpenFileList.ContainerControlProcessDialogKey = True
        Me.HaveOpenFileList.Dock = System.Windows.Forms.DockStyle.Fill
        Me.HaveOpenFileList.DragDropSupport = True
        Me.HaveOpenFileList.Font = New System.Drawing.Font("微软雅黑", 9.0!)
        Me.HaveOpenFileList.LicenseKey = "YOUR-LICENSE-KEY"
        Me.HaveOpenFileList.Location = New System.Drawing.Point(109, 4)
        Me.HaveOpenFileList.Margin = New System.Windows.Forms.Padding(4)
        Me.HaveOpenFileList.Name = "HaveOpenFileList"
        Me.HaveOpenFileList.Size = New System.Drawing.Size(824, 132)
        Me.HaveOpenFileList.TabIndex = 9
        Me.HaveOpenFileList.Text = ""
        Me.HaveOpenFileList.TouchEnabled = False
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.Report2)
        Me.TabPage2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabPage2.Location = New System.Drawing.Point(1, 31)
        Me.TabPage2.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Size = New System.Drawing.Size(937, 442)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Title = ""
        '
        'Report2
        '
        Me.Report2.AllowOrder = False
        Me.Report2.AllowUserToResizeRows = False
        Me.Report2.BackColor = System.Drawing.Color.White
        Report2Column1.Name = "Column1"
        Report2Column1.Width = 382
        Report2Column2.Name = "Column2"
        Report2Column2.Width = 304
        Me.Report2.Columns.AddRange(New Reporting.Column() {Report2Column1, Report2Column2})
        Report2DetailCell1.DataField = ""
        Report2DetailCell1.Font = New System.Drawing.Font("微软雅黑", 8.0!)
        Report2DetailCell1.ReadOnly = False
        Report2DetailCell2.DataField = ""
        Report2DetailCell2.Font = New System.Drawing.Font("微软雅黑", 8.0!)
        Report2DetailCell2.ReadOnly = False
        Report2DetailRow.Cells.AddRange(New Reporting.Cell() {Report2DetailCell1, Report2DetailCell2})
        Report2DetailRow.Height = 25
        Me.Report2.DetailRows.AddRange(New Reporting.Row() {Report2DetailRow})
        Me.Report2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Report2.Font = New System.Drawing.Font("微软雅黑", 7.5!)
        Report2HeaderCell1.Alignment = System.Drawing.StringAlignment.Center
        Report2HeaderCell1.Font = New System.Drawing.Font("微软雅黑", 8.0!)
        Report2HeaderCell1.Value = ""
        Report2HeaderCell2.Alignment = System.Drawing.StringAlignment.Center
        Report2HeaderCell2.Font = New System.Drawing.Font("微软雅黑", 8.0!)
        Report2HeaderCell2.Value = ""
        Report2HeaderRow.Cells.AddRange(New Reporting.Cell() {Report2HeaderCell1, Report2HeaderCell2})
        Report2HeaderRow.Height = 25
        Me.Report2.HeaderRows.AddRange(New Reporting.Row() {Report2HeaderRow})
        Me.Report2.Location = New System.Drawing.Point(0, 0)
        Me.Report2.Margin = New System.Windows.Forms.Padding(4)
        Me.Report2.Name = "Report2"
        Me.Report2.PrintLandscape = True
        Me.Report2.PrintMargins = New System.Drawing.Printing.Margins(50, 50, 50, 50)
        Me.Report2.ReadOnly = False
        Me.Report2.ShowGroupExpand = True
        Me.Report2.ShowSeriesHeader = False
        Me.Report2.Size = New System.Drawing.Size(937, 442)
        Me.Report2.TabIndex = 1
        Me.Report2.Text = "Report2"
        '
        'LabelX3
        '
        Me.LabelX3.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelX3.Location = New System.Drawing.Point(4, 484)
        Me.LabelX3.Margin = New System.Windows.Forms.Padding(4)
        Me.LabelX3.Name = "LabelX3"
        Me.LabelX3.Size = New System.Drawing.Size(707, 42)
        Me.LabelX3.TabIndex = 6
        '
        'ButtonX2
        '
        Me.ButtonX2.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.ButtonX2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ButtonX2.Location = New System.Drawing.Point(836, 484)
        Me.ButtonX2.Margin = New System.Windows.Forms.Padding(4)
        Me.ButtonX2.Name = "ButtonX2"
        Me.ButtonX2.Size = New System.Drawing.Size(107, 42)
        Me.ButtonX2.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.ButtonX2.Symbol = ""
        Me.ButtonX2.SymbolSize = 10.0!
        Me.ButtonX2.TabIndex = 8
        Me.ButtonX2.Text = ""
        Me.ButtonX2.Tooltip = ""
        '
        'FTableAndSingleValue_Noteszhushihao
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(120.0!, 120.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(1288, 530)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.DoubleBuffered = True
        Me.EnableGlass = False
        Me.Font = New System.Drawing.Font("微软雅黑", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FTableAndSingleValue_Noteszhushihao"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = ""
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel3.ResumeLayout(False)
        CType(Me.IntegerInput3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IntegerInput2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IntegerInput1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TabControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TableLayoutPanel2.ResumeLayout(False)
        CType(Me.Report1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage2.ResumeLayout(False)
        CType(Me.Report2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
