Partial Class FFormat_Set
    Inherits DevComponents.DotNetBar.Office2007Form

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me._components = New System.ComponentModel.Container()
        Dim column1 As Reporting.Column = New Reporting.Column()
        Dim column2 As Reporting.Column = New Reporting.Column()
        Dim column3 As Reporting.Column = New Reporting.Column()
        Dim row1 As Reporting.Row = New Reporting.Row()
        Dim cell1 As Reporting.Cell = New Reporting.Cell()
        Dim cell2 As Reporting.Cell = New Reporting.Cell()
        Dim cell3 As Reporting.Cell = New Reporting.Cell()
        Dim row2 As Reporting.Row = New Reporting.Row()
        Dim cell4 As Reporting.Cell = New Reporting.Cell()
        Dim cell5 As Reporting.Cell = New Reporting.Cell()
        Dim cell6 As Reporting.Cell = New Reporting.Cell()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.ButtonX1 = New DevComponents.DotNetBar.ButtonX()
        Me.SetFormatPaiChuxiang = New DevComponents.DotNetBar.ButtonX()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.LabelX4 = New DevComponents.DotNetBar.LabelX()
        Me.LabelX1 = New DevComponents.DotNetBar.LabelX()
        Me.LabelX2 = New DevComponents.DotNetBar.LabelX()
        Me.TableSelectPageOrientationStyle = New DevComponents.DotNetBar.LabelX()
        Me.LabelX5 = New DevComponents.DotNetBar.LabelX()
        Me.LabelX6 = New DevComponents.DotNetBar.LabelX()
        Me.SelectZongxiangPage = New Norneto.Windows.Forms.CheckBox()
        Me.SelectHengxiangPage = New Norneto.Windows.Forms.CheckBox()
        Me.SelectContainsFirstAndLast = New Norneto.Windows.Forms.CheckBox()
        Me.ParaAdd00 = New Norneto.Windows.Forms.CheckBox()
        Me.TableAdd00 = New Norneto.Windows.Forms.CheckBox()
        Me.ParaRound2 = New Norneto.Windows.Forms.CheckBox()
        Me.TableRound2 = New Norneto.Windows.Forms.CheckBox()
        Me.LabelX3 = New DevComponents.DotNetBar.LabelX()
        Me.AddThousandNoEndwith = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.LabelX7 = New DevComponents.DotNetBar.LabelX()
        Me.SelectParStyle = New System.Windows.Forms.ComboBox()
        Me.LabelX8 = New DevComponents.DotNetBar.LabelX()
        Me.LabelX9 = New DevComponents.DotNetBar.LabelX()
        Me.SplitBasicRow = New Norneto.Windows.Forms.CheckBox()
        Me.LabelX10 = New DevComponents.DotNetBar.LabelX()
        Me.MergeCellIsBlank = New Norneto.Windows.Forms.CheckBox()
        Me.LabelX12 = New DevComponents.DotNetBar.LabelX()
        Me.BottomBorderDifCheckBox = New Norneto.Windows.Forms.CheckBox()
        Me.LastRowFirstColTextBox = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.LabelX13 = New DevComponents.DotNetBar.LabelX()
        Me.StyleManager1 = New DevComponents.DotNetBar.StyleManager(Me._components)
        Me.TabPage2 = New Norneto.Windows.Forms.TabPage()
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel()
        Me.GallerySelect = New System.Windows.Forms.ComboBox()
        Me.ReName = New DevComponents.DotNetBar.ButtonX()
        Me.DelFile = New DevComponents.DotNetBar.ButtonX()
        Me.Report1 = New Reporting.Report()
        Me.LabelX11 = New DevComponents.DotNetBar.LabelX()
        Me.TabPage1 = New Norneto.Windows.Forms.TabPage()
        Me.TabControl1 = New Norneto.Windows.Forms.TabControl()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me._components)
        Me.TableLayoutPanel1.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()
        CType(Me.Report1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage1.SuspendLayout()
        CType(Me.TabControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControl1.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 3
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 84.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 101.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.ButtonX1, 2, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.SetFormatPaiChuxiang, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.TableLayoutPanel2, 0, 0)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Margin = New System.Windows.Forms.Padding(2)
        Me.TableLayoutPanel1.Name = ""
        Me.TableLayoutPanel1.RowCount = 2
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 91.15044!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 8.849558!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(540, 452)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'ButtonX1
        '
        Me.ButtonX1.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.ButtonX1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ButtonX1.Font = New System.Drawing.Font("", 9.0!)
        Me.ButtonX1.Location = New System.Drawing.Point(441, 414)
        Me.ButtonX1.Margin = New System.Windows.Forms.Padding(2)
        Me.ButtonX1.Name = ""
        Me.ButtonX1.Size = New System.Drawing.Size(97, 36)
        Me.ButtonX1.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.ButtonX1.Symbol = ""
        Me.ButtonX1.SymbolSize = 10.0!
        Me.ButtonX1.TabIndex = 2
        Me.ButtonX1.Text = ""
        '
        'SetFormatPaiChuxiang
        '
        Me.SetFormatPaiChuxiang.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.SetFormatPaiChuxiang.ColorTable = DevComponents.DotNetBar.eButtonColor.Flat
        Me.SetFormatPaiChuxiang.Dock = System.Windows.Forms.DockStyle.Left
        Me.SetFormatPaiChuxiang.Font = New System.Drawing.Font("", 9.0!)
        Me.SetFormatPaiChuxiang.Location = New System.Drawing.Point(3, 415)
        Me.SetFormatPaiChuxiang.Name = ""
        Me.SetFormatPaiChuxiang.Size = New System.Drawing.Size(121, 34)
        Me.SetFormatPaiChuxiang.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.SetFormatPaiChuxiang.Symbol = ""
        Me.SetFormatPaiChuxiang.SymbolColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.SetFormatPaiChuxiang.SymbolSize = 10.0!
        Me.SetFormatPaiChuxiang.TabIndex = 3
        Me.SetFormatPaiChuxiang.Text = ""
        Me.SetFormatPaiChuxiang.TextAlignment = DevComponents.DotNetBar.eButtonTextAlignment.Left
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 6
        Me.TableLayoutPanel1.SetColumnSpan(Me.TableLayoutPanel2, 3)
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 86.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 108.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 127.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 158.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 37.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.LabelX4, 0, 7)
        Me.TableLayoutPanel2.Controls.Add(Me.LabelX1, 0, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.LabelX2, 0, 4)
        Me.TableLayoutPanel2.Controls.Add(Me.TableSelectPageOrientationStyle, 0, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.LabelX5, 0, 8)
        Me.TableLayoutPanel2.Controls.Add(Me.LabelX6, 0, 9)
        Me.TableLayoutPanel2.Controls.Add(Me.SelectZongxiangPage, 1, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.SelectHengxiangPage, 2, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.SelectContainsFirstAndLast, 1, 4)
        Me.TableLayoutPanel2.Controls.Add(Me.ParaAdd00, 1, 8)
        Me.TableLayoutPanel2.Controls.Add(Me.TableAdd00, 1, 9)
        Me.TableLayoutPanel2.Controls.Add(Me.ParaRound2, 2, 8)
        Me.TableLayoutPanel2.Controls.Add(Me.TableRound2, 2, 9)
        Me.TableLayoutPanel2.Controls.Add(Me.LabelX3, 0, 10)
        Me.TableLayoutPanel2.Controls.Add(Me.AddThousandNoEndwith, 0, 11)
        Me.TableLayoutPanel2.Controls.Add(Me.LabelX7, 0, 5)
        Me.TableLayoutPanel2.Controls.Add(Me.SelectParStyle, 1, 6)
        Me.TableLayoutPanel2.Controls.Add(Me.LabelX8, 0, 6)
        Me.TableLayoutPanel2.Controls.Add(Me.LabelX9, 3, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.SplitBasicRow, 3, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.LabelX10, 3, 4)
        Me.TableLayoutPanel2.Controls.Add(Me.MergeCellIsBlank, 3, 5)
        Me.TableLayoutPanel2.Controls.Add(Me.LabelX12, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.BottomBorderDifCheckBox, 0, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.LastRowFirstColTextBox, 3, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.LabelX13, 4, 1)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Font = New System.Drawing.Font("", 9.0!)
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(2, 3)
        Me.TableLayoutPanel2.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.TableLayoutPanel2.Name = ""
        Me.TableLayoutPanel2.RowCount = 13
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 34.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 34.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 34.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 34.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 34.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 34.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 34.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 34.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 34.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 35.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(536, 406)
        Me.TableLayoutPanel2.TabIndex = 1
        '
        'LabelX4
        '
        Me.LabelX4.BackColor = System.Drawing.Color.WhiteSmoke
        '
        '
        '
        Me.LabelX4.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.TableLayoutPanel2.SetColumnSpan(Me.LabelX4, 5)
        Me.LabelX4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelX4.Location = New System.Drawing.Point(2, 237)
        Me.LabelX4.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.LabelX4.Name = ""
        Me.LabelX4.Size = New System.Drawing.Size(512, 24)
        Me.LabelX4.Symbol = ""
        Me.LabelX4.SymbolSize = 9.0!
        Me.LabelX4.TabIndex = 6
        Me.LabelX4.Text = ""
        '
        'LabelX1
        '
        Me.LabelX1.BackColor = System.Drawing.Color.WhiteSmoke
        '
        '
        '
        Me.LabelX1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.TableLayoutPanel2.SetColumnSpan(Me.LabelX1, 3)
        Me.LabelX1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelX1.Location = New System.Drawing.Point(2, 71)
        Me.LabelX1.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.LabelX1.Name = ""
        Me.LabelX1.Size = New System.Drawing.Size(317, 28)
        Me.LabelX1.Symbol = ""
        Me.LabelX1.SymbolSize = 9.0!
        Me.LabelX1.TabIndex = 0
        Me.LabelX1.Text = ""
        '
        'LabelX2
        '
        '
        '
        '
        Me.LabelX2.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelX2.Location = New System.Drawing.Point(2, 139)
        Me.LabelX2.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.LabelX2.Name = ""
        Me.LabelX2.Size = New System.Drawing.Size(82, 28)
        Me.LabelX2.TabIndex = 1
        Me.LabelX2.Text = ""
        '
        'TableSelectPageOrientationStyle
        '
        '
        '
        '
        Me.TableSelectPageOrientationStyle.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.TableSelectPageOrientationStyle.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableSelectPageOrientationStyle.Location = New System.Drawing.Point(2, 104)
        Me.TableSelectPageOrientationStyle.Margin = New System.Windows.Forms.Padding(2)
        Me.TableSelectPageOrientationStyle.Name = ""
        Me.TableSelectPageOrientationStyle.Size = New System.Drawing.Size(82, 30)
        Me.TableSelectPageOrientationStyle.TabIndex = 5
        Me.TableSelectPageOrientationStyle.Text = ""
        '
        'LabelX5
        '
        '
        '
        '
        Me.LabelX5.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelX5.Location = New System.Drawing.Point(2, 266)
        Me.LabelX5.Margin = New System.Windows.Forms.Padding(2)
        Me.LabelX5.Name = ""
        Me.LabelX5.Size = New System.Drawing.Size(82, 30)
        Me.LabelX5.TabIndex = 7
        Me.LabelX5.Text = ""
        '
        'LabelX6
        '
        '
        '
        '
        Me.LabelX6.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelX6.Location = New System.Drawing.Point(2, 300)
        Me.LabelX6.Margin = New System.Windows.Forms.Padding(2)
        Me.LabelX6.Name = ""
        Me.LabelX6.Size = New System.Drawing.Size(82, 30)
        Me.LabelX6.TabIndex = 8
        Me.LabelX6.Text = ""
        '
        'SelectZongxiangPage
        '
        Me.SelectZongxiangPage.AutoSize = True
        Me.SelectZongxiangPage.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SelectZongxiangPage.Location = New System.Drawing.Point(89, 105)
        Me.SelectZongxiangPage.Name = ""
        Me.SelectZongxiangPage.Size = New System.Drawing.Size(102, 28)
        Me.SelectZongxiangPage.TabIndex = 13
        Me.SelectZongxiangPage.Text = ""
        '
        'SelectHengxiangPage
        '
        Me.SelectHengxiangPage.AutoSize = True
        Me.SelectHengxiangPage.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SelectHengxiangPage.Location = New System.Drawing.Point(197, 105)
        Me.SelectHengxiangPage.Name = ""
        Me.SelectHengxiangPage.Size = New System.Drawing.Size(121, 28)
        Me.SelectHengxiangPage.TabIndex = 14
        Me.SelectHengxiangPage.Text = ""
        '
        'SelectContainsFirstAndLast
        '
        Me.SelectContainsFirstAndLast.AutoSize = True
        Me.TableLayoutPanel2.SetColumnSpan(Me.SelectContainsFirstAndLast, 2)
        Me.SelectContainsFirstAndLast.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SelectContainsFirstAndLast.Location = New System.Drawing.Point(89, 139)
        Me.SelectContainsFirstAndLast.Name = ""
        Me.SelectContainsFirstAndLast.Size = New System.Drawing.Size(229, 28)
        Me.SelectContainsFirstAndLast.TabIndex = 15
        Me.SelectContainsFirstAndLast.Text = ""
        '
        'ParaAdd00
        '
        Me.ParaAdd00.AutoSize = True
        Me.ParaAdd00.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ParaAdd00.Location = New System.Drawing.Point(89, 267)
        Me.ParaAdd00.Name = ""
        Me.ParaAdd00.Size = New System.Drawing.Size(102, 28)
        Me.ParaAdd00.TabIndex = 16
        Me.ParaAdd00.Text = ""
        '
        'TableAdd00
        '
        Me.TableAdd00.AutoSize = True
        Me.TableAdd00.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableAdd00.Location = New System.Drawing.Point(89, 301)
        Me.TableAdd00.Name = ""
        Me.TableAdd00.Size = New System.Drawing.Size(102, 28)
        Me.TableAdd00.TabIndex = 17
        Me.TableAdd00.Text = ""
        '
        'ParaRound2
        '
        Me.ParaRound2.AutoSize = True
        Me.TableLayoutPanel2.SetColumnSpan(Me.ParaRound2, 2)
        Me.ParaRound2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ParaRound2.Location = New System.Drawing.Point(197, 267)
        Me.ParaRound2.Name = ""
        Me.ParaRound2.Size = New System.Drawing.Size(279, 28)
        Me.ParaRound2.TabIndex = 18
        Me.ParaRound2.Text = ""
        '
        'TableRound2
        '
        Me.TableRound2.AutoSize = True
        Me.TableLayoutPanel2.SetColumnSpan(Me.TableRound2, 2)
        Me.TableRound2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableRound2.Location = New System.Drawing.Point(197, 301)
        Me.TableRound2.Name = ""
        Me.TableRound2.Size = New System.Drawing.Size(279, 28)
        Me.TableRound2.TabIndex = 19
        Me.TableRound2.Text = ""
        '
        'LabelX3
        '
        '
        '
        '
        Me.LabelX3.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.TableLayoutPanel2.SetColumnSpan(Me.LabelX3, 4)
        Me.LabelX3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelX3.Location = New System.Drawing.Point(3, 335)
        Me.LabelX3.Name = ""
        Me.LabelX3.Size = New System.Drawing.Size(473, 28)
        Me.LabelX3.Symbol = ""
        Me.LabelX3.SymbolColor = System.Drawing.Color.Green
        Me.LabelX3.SymbolSize = 10.0!
        Me.LabelX3.TabIndex = 20
        Me.LabelX3.Text = ""
        '
        'AddThousandNoEndwith
        '
        Me.AddThousandNoEndwith.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.AddThousandNoEndwith.Border.Class = ""
        Me.AddThousandNoEndwith.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.TableLayoutPanel2.SetColumnSpan(Me.AddThousandNoEndwith, 3)
        Me.AddThousandNoEndwith.DisabledBackColor = System.Drawing.Color.White
        Me.AddThousandNoEndwith.Dock = System.Windows.Forms.DockStyle.Fill
        Me.AddThousandNoEndwith.ForeColor = System.Drawing.Color.Black
        Me.AddThousandNoEndwith.Location = New System.Drawing.Point(3, 369)
        Me.AddThousandNoEndwith.Name = ""
        Me.AddThousandNoEndwith.PreventEnterBeep = True
        Me.AddThousandNoEndwith.Size = New System.Drawing.Size(315, 27)
        Me.AddThousandNoEndwith.TabIndex = 21
        '
        'LabelX7
        '
        Me.LabelX7.BackColor = System.Drawing.Color.WhiteSmoke
        '
        '
        '
        Me.LabelX7.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.TableLayoutPanel2.SetColumnSpan(Me.LabelX7, 3)
        Me.LabelX7.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelX7.Location = New System.Drawing.Point(3, 173)
        Me.LabelX7.Name = ""
        Me.LabelX7.Size = New System.Drawing.Size(315, 24)
        Me.LabelX7.Symbol = ""
        Me.LabelX7.SymbolSize = 10.0!
        Me.LabelX7.TabIndex = 22
        Me.LabelX7.Text = ""
        '
        'SelectParStyle
        '
        Me.TableLayoutPanel2.SetColumnSpan(Me.SelectParStyle, 2)
        Me.SelectParStyle.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SelectParStyle.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.SelectParStyle.FormattingEnabled = True
        Me.SelectParStyle.Items.AddRange(New Object() {"", ""})
        Me.SelectParStyle.Location = New System.Drawing.Point(89, 203)
        Me.SelectParStyle.Name = ""
        Me.SelectParStyle.Size = New System.Drawing.Size(229, 27)
        Me.SelectParStyle.TabIndex = 23
        '
        'LabelX8
        '
        '
        '
        '
        Me.LabelX8.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX8.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelX8.Location = New System.Drawing.Point(3, 203)
        Me.LabelX8.Name = ""
        Me.LabelX8.Size = New System.Drawing.Size(80, 28)
        Me.LabelX8.TabIndex = 24
        Me.LabelX8.Text = ""
        '
        'LabelX9
        '
        Me.LabelX9.BackColor = System.Drawing.Color.WhiteSmoke
        '
        '
        '
        Me.LabelX9.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.TableLayoutPanel2.SetColumnSpan(Me.LabelX9, 2)
        Me.LabelX9.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelX9.Location = New System.Drawing.Point(323, 71)
        Me.LabelX9.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.LabelX9.Name = ""
        Me.LabelX9.Size = New System.Drawing.Size(191, 28)
        Me.LabelX9.Symbol = ""
        Me.LabelX9.SymbolSize = 9.0!
        Me.LabelX9.TabIndex = 25
        Me.LabelX9.Text = ""
        '
        'SplitBasicRow
        '
        Me.SplitBasicRow.AutoSize = True
        Me.SplitBasicRow.Checked = True
        Me.SplitBasicRow.CheckState = System.Windows.Forms.CheckState.Checked
        Me.TableLayoutPanel2.SetColumnSpan(Me.SplitBasicRow, 2)
        Me.SplitBasicRow.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitBasicRow.Location = New System.Drawing.Point(324, 105)
        Me.SplitBasicRow.Name = ""
        Me.SplitBasicRow.Size = New System.Drawing.Size(189, 28)
        Me.SplitBasicRow.TabIndex = 26
        Me.SplitBasicRow.Text = ""
        '
        'LabelX10
        '
        Me.LabelX10.BackColor = System.Drawing.Color.WhiteSmoke
        '
        '
        '
        Me.LabelX10.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.TableLayoutPanel2.SetColumnSpan(Me.LabelX10, 2)
        Me.LabelX10.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelX10.Location = New System.Drawing.Point(323, 139)
        Me.LabelX10.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.LabelX10.Name = ""
        Me.LabelX10.Size = New System.Drawing.Size(191, 28)
        Me.LabelX10.Symbol = ""
        Me.LabelX10.SymbolSize = 9.0!
        Me.LabelX10.TabIndex = 27
        Me.LabelX10.Text = ""
        '
        'MergeCellIsBlank
        '
        Me.MergeCellIsBlank.AutoSize = True
        Me.MergeCellIsBlank.Checked = True
        Me.MergeCellIsBlank.CheckState = System.Windows.Forms.CheckState.Checked
        Me.TableLayoutPanel2.SetColumnSpan(Me.MergeCellIsBlank, 2)
        Me.MergeCellIsBlank.Dock = System.Windows.Forms.DockStyle.Fill
        Me.MergeCellIsBlank.Location = New System.Drawing.Point(324, 173)
        Me.MergeCellIsBlank.Name = ""
        Me.MergeCellIsBlank.Size = New System.Drawing.Size(189, 24)
        Me.MergeCellIsBlank.TabIndex = 28
        Me.MergeCellIsBlank.Text = ""
        '
        'LabelX12
        '
        Me.LabelX12.BackColor = System.Drawing.Color.WhiteSmoke
        '
        '
        '
        Me.LabelX12.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.TableLayoutPanel2.SetColumnSpan(Me.LabelX12, 5)
        Me.LabelX12.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelX12.Location = New System.Drawing.Point(2, 3)
        Me.LabelX12.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.LabelX12.Name = ""
        Me.LabelX12.Size = New System.Drawing.Size(512, 28)
        Me.LabelX12.Symbol = ""
        Me.LabelX12.SymbolSize = 9.0!
        Me.LabelX12.TabIndex = 29
        Me.LabelX12.Text = ""
        '
        'BottomBorderDifCheckBox
        '
        Me.BottomBorderDifCheckBox.AutoSize = True
        Me.TableLayoutPanel2.SetColumnSpan(Me.BottomBorderDifCheckBox, 3)
        Me.BottomBorderDifCheckBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.BottomBorderDifCheckBox.Font = New System.Drawing.Font("", 8.0!)
        Me.BottomBorderDifCheckBox.Location = New System.Drawing.Point(3, 37)
        Me.BottomBorderDifCheckBox.Name = ""
        Me.BottomBorderDifCheckBox.Size = New System.Drawing.Size(315, 28)
        Me.BottomBorderDifCheckBox.TabIndex = 30
        Me.BottomBorderDifCheckBox.Text = ""
        '
        'LastRowFirstColTextBox
        '
        Me.LastRowFirstColTextBox.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.LastRowFirstColTextBox.Border.Class = ""
        Me.LastRowFirstColTextBox.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LastRowFirstColTextBox.DisabledBackColor = System.Drawing.Color.White
        Me.LastRowFirstColTextBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LastRowFirstColTextBox.Enabled = False
        Me.LastRowFirstColTextBox.ForeColor = System.Drawing.Color.Black
        Me.LastRowFirstColTextBox.Location = New System.Drawing.Point(324, 37)
        Me.LastRowFirstColTextBox.Name = ""
        Me.LastRowFirstColTextBox.PreventEnterBeep = True
        Me.LastRowFirstColTextBox.Size = New System.Drawing.Size(152, 27)
        Me.LastRowFirstColTextBox.TabIndex = 31
        Me.LastRowFirstColTextBox.Text = ""
        Me.ToolTip1.SetToolTip(Me.LastRowFirstColTextBox, "")
        '
        'LabelX13
        '
        '
        '
        '
        Me.LabelX13.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX13.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelX13.Font = New System.Drawing.Font("", 7.0!)
        Me.LabelX13.Location = New System.Drawing.Point(482, 37)
        Me.LabelX13.Name = ""
        Me.LabelX13.Size = New System.Drawing.Size(31, 28)
        Me.LabelX13.Symbol = ""
        Me.LabelX13.SymbolColor = System.Drawing.Color.Green
        Me.LabelX13.SymbolSize = 10.0!
        Me.LabelX13.TabIndex = 32
        Me.ToolTip1.SetToolTip(Me.LabelX13, "")
        '
        'StyleManager1
        '
        Me.StyleManager1.ManagerStyle = DevComponents.DotNetBar.eStyle.OfficeMobile2014
        Me.StyleManager1.MetroColorParameters = New DevComponents.DotNetBar.Metro.ColorTables.MetroColorGeneratorParameters(System.Drawing.Color.White, System.Drawing.Color.SteelBlue)
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.TableLayoutPanel3)
        Me.TabPage2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabPage2.Location = New System.Drawing.Point(3, 33)
        Me.TabPage2.Name = ""
        Me.TabPage2.Size = New System.Drawing.Size(540, 452)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Title = ""
        '
        'TableLayoutPanel3
        '
        Me.TableLayoutPanel3.ColumnCount = 3
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 56.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 79.10112!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.89888!))
        Me.TableLayoutPanel3.Controls.Add(Me.GallerySelect, 1, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.ReName, 2, 2)
        Me.TableLayoutPanel3.Controls.Add(Me.DelFile, 2, 3)
        Me.TableLayoutPanel3.Controls.Add(Me.Report1, 0, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.LabelX11, 0, 0)
        Me.TableLayoutPanel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel3.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel3.Name = ""
        Me.TableLayoutPanel3.RowCount = 5
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 34.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 34.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 34.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 34.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel3.Size = New System.Drawing.Size(540, 452)
        Me.TableLayoutPanel3.TabIndex = 0
        '
        'GallerySelect
        '
        Me.GallerySelect.Dock = System.Windows.Forms.DockStyle.Left
        Me.GallerySelect.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.GallerySelect.FormattingEnabled = True
        Me.GallerySelect.Items.AddRange(New Object() {"", ""})
        Me.GallerySelect.Location = New System.Drawing.Point(59, 3)
        Me.GallerySelect.Name = ""
        Me.GallerySelect.Size = New System.Drawing.Size(196, 27)
        Me.GallerySelect.TabIndex = 0
        '
        'ReName
        '
        Me.ReName.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.ReName.ColorTable = DevComponents.DotNetBar.eButtonColor.Flat
        Me.ReName.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ReName.Font = New System.Drawing.Font("", 9.0!)
        Me.ReName.Location = New System.Drawing.Point(441, 71)
        Me.ReName.Name = ""
        Me.ReName.Size = New System.Drawing.Size(96, 28)
        Me.ReName.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.ReName.Symbol = ""
        Me.ReName.SymbolColor = System.Drawing.Color.Green
        Me.ReName.SymbolSize = 12.0!
        Me.ReName.TabIndex = 2
        Me.ReName.Text = ""
        '
        'DelFile
        '
        Me.DelFile.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.DelFile.ColorTable = DevComponents.DotNetBar.eButtonColor.Flat
        Me.DelFile.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DelFile.Font = New System.Drawing.Font("", 9.0!)
        Me.DelFile.Location = New System.Drawing.Point(441, 105)
        Me.DelFile.Name = ""
        Me.DelFile.Size = New System.Drawing.Size(96, 28)
        Me.DelFile.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.DelFile.Symbol = ""
        Me.DelFile.SymbolColor = System.Drawing.Color.Red
        Me.DelFile.SymbolSize = 12.0!
        Me.DelFile.TabIndex = 3
        Me.DelFile.Text = ""
        '
        'Report1
        '
        Me.Report1.BackColor = System.Drawing.Color.White
        Me.Report1.BorderColor = System.Drawing.Color.Silver
        column1.CellValueType = Reporting.ColumnValueType.Number
        column1.Name = ""
        column1.Width = 31
        column2.Name = ""
        column2.Width = 188
        column3.Name = ""
        column3.Width = 171
        Me.Report1.Columns.AddRange(New Reporting.Column() {column1, column2, column3})
        Me.TableLayoutPanel3.SetColumnSpan(Me.Report1, 2)
        cell1.DrawMode = Reporting.CellDrawMode.RowNumber
        cell1.Font = New System.Drawing.Font("", 8.0!)
        cell1.ReadOnly = False
        cell1.Value = 0R
        cell2.BackColor = System.Drawing.Color.Azure
        cell2.DataField = ""
        cell2.Font = New System.Drawing.Font("", 8.0!)
        cell3.Font = New System.Drawing.Font("", 8.0!)
        cell3.ReadOnly = False
        row1.Cells.AddRange(New Reporting.Cell() {cell1, cell2, cell3})
        row1.Height = 28
        Me.Report1.DetailRows.AddRange(New Reporting.Row() {row1})
        Me.Report1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Report1.Font = New System.Drawing.Font("", 9.0!)
        cell4.Alignment = System.Drawing.StringAlignment.Center
        cell4.BackColor = System.Drawing.Color.Azure
        cell4.Font = New System.Drawing.Font("", 8.0!)
        cell5.Alignment = System.Drawing.StringAlignment.Center
        cell5.BackColor = System.Drawing.Color.Azure
        cell5.Font = New System.Drawing.Font("", 8.0!)
        cell5.Value = ""
        cell6.Alignment = System.Drawing.StringAlignment.Center
        cell6.BackColor = System.Drawing.Color.Azure
        cell6.Font = New System.Drawing.Font("", 8.0!)
        cell6.Value = ""
        row2.Cells.AddRange(New Reporting.Cell() {cell4, cell5, cell6})
        row2.Height = 28
        Me.Report1.HeaderRows.AddRange(New Reporting.Row() {row2})
        Me.Report1.Location = New System.Drawing.Point(3, 37)
        Me.Report1.Name = ""
        Me.Report1.PrintMargins = New System.Drawing.Printing.Margins(50, 50, 50, 50)
        Me.Report1.ReadOnly = False
        Me.TableLayoutPanel3.SetRowSpan(Me.Report1, 4)
        Me.Report1.ShowSeriesHeader = False
        Me.Report1.Size = New System.Drawing.Size(432, 412)
        Me.Report1.TabIndex = 1
        Me.Report1.Text = ""
        '
        'LabelX11
        '
        '
        '
        '
        Me.LabelX11.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX11.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelX11.Location = New System.Drawing.Point(3, 3)
        Me.LabelX11.Name = ""
        Me.LabelX11.Size = New System.Drawing.Size(50, 28)
        Me.LabelX11.TabIndex = 4
        Me.LabelX11.Text = ""
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.TableLayoutPanel1)
        Me.TabPage1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabPage1.Location = New System.Drawing.Point(3, 33)
        Me.TabPage1.Name = ""
        Me.TabPage1.Selected = True
        Me.TabPage1.Size = New System.Drawing.Size(540, 452)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Title = ""
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Cursor = System.Windows.Forms.Cursors.Default
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.Font = New System.Drawing.Font("", 9.0!)
        Me.TabControl1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.TabControl1.Location = New System.Drawing.Point(0, 0)
        Me.TabControl1.Margin = New System.Windows.Forms.Padding(0)
        Me.TabControl1.Name = ""
        Me.TabControl1.Padding = New System.Windows.Forms.Padding(3, 33, 3, 3)
        Me.TabControl1.PaddingEdgesSize = 2
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.SelectedTab = Me.TabPage1
        Me.TabControl1.ShowButton = False
        Me.TabControl1.Size = New System.Drawing.Size(546, 488)
        Me.TabControl1.TabIndex = 1
        Me.TabControl1.TabPages.AddRange(New Norneto.Windows.Forms.TabPage() {Me.TabPage1, Me.TabPage2})
        Me.TabControl1.Text = ""
        '
        'FFormat_Set
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(120.0!, 120.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(546, 488)
        Me.Controls.Add(Me.TabControl1)
        Me.DoubleBuffered = True
        Me.EnableGlass = False
        Me.Font = New System.Drawing.Font("", 7.5!)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = ""
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = ""
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.TableLayoutPanel3.ResumeLayout(False)
        CType(Me.Report1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage1.ResumeLayout(False)
        CType(Me.TabControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControl1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
