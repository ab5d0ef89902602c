Partial Class FRegMain
  Inherits DevComponents.DotNetBar.Office2007Form

  <System.Diagnostics.DebuggerStepThrough()>
  Private Sub InitializeComponent()
    Dim resources As System.ComponentModel.ComponentResourceManager
    Me.components = New System.ComponentModel.Container
    resources = New System.ComponentModel.ComponentResourceManager(GetType(FRegMain))
    Me.StyleManager1 = New DevComponents.DotNetBar.StyleManager(Me.components)
    Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
    Me.TabControl1 = New System.Windows.Forms.TabControl
    Me.TabPage1 = New System.Windows.Forms.TabPage
    Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel
    Me.TextBox2 = New System.Windows.Forms.TextBox
    Me.PictureBox1 = New System.Windows.Forms.PictureBox
    Me.LabelX1 = New DevComponents.DotNetBar.LabelX
    Me.LabelX2 = New DevComponents.DotNetBar.LabelX
    Me.LabelX3 = New DevComponents.DotNetBar.LabelX
    Me.UserQQName = New DevComponents.DotNetBar.Controls.TextBoxX
    Me.UserRegStyle = New System.Windows.Forms.ComboBox
    Me.TabPage2 = New System.Windows.Forms.TabPage
    Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel
    Me.LabelX4 = New DevComponents.DotNetBar.LabelX
    Me.LabelX5 = New DevComponents.DotNetBar.LabelX
    Me.LabelX6 = New DevComponents.DotNetBar.LabelX
    Me.LabelX7 = New DevComponents.DotNetBar.LabelX
    Me.LabelX8 = New DevComponents.DotNetBar.LabelX
    Me.LabelX9 = New DevComponents.DotNetBar.LabelX
    Me.LabelX10 = New DevComponents.DotNetBar.LabelX
    Me.LabelX11 = New DevComponents.DotNetBar.LabelX
    Me.LabelX12 = New DevComponents.DotNetBar.LabelX
    Me.ProjectID = New DevComponents.DotNetBar.Controls.TextBoxX
    Me.ProjectName = New DevComponents.DotNetBar.Controls.TextBoxX
    Me.DepartmentName = New DevComponents.DotNetBar.Controls.TextBoxX
    Me.EmployeeName = New DevComponents.DotNetBar.Controls.TextBoxX
    Me.PhoneNo = New DevComponents.DotNetBar.Controls.TextBoxX
    Me.EmailAddress = New DevComponents.DotNetBar.Controls.TextBoxX
    Me.CompanysName = New System.Windows.Forms.ComboBox
    Me.SubBranchName = New System.Windows.Forms.ComboBox
    Me.EmployeeStyle = New System.Windows.Forms.ComboBox
    Me.ButtonX1 = New DevComponents.DotNetBar.ButtonX
    Me.ButtonX3 = New DevComponents.DotNetBar.ButtonX
    Me.userName = New DevComponents.DotNetBar.Controls.TextBoxX
    Me.userpwd = New DevComponents.DotNetBar.Controls.TextBoxX
    Me.TableLayoutPanel1.SuspendLayout()
    Me.TabControl1.SuspendLayout()
    Me.TabPage1.SuspendLayout()
    Me.TableLayoutPanel2.SuspendLayout()
    CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.TabPage2.SuspendLayout()
    Me.TableLayoutPanel3.SuspendLayout()
    Me.SuspendLayout()
    '
    'StyleManager1
    '
    Me.StyleManager1.ManagerStyle = CType(13, DevComponents.DotNetBar.eStyle)
    Me.StyleManager1.MetroColorParameters = New DevComponents.DotNetBar.Metro.ColorTables.MetroColorGeneratorParameters(System.Drawing.Color.White, System.Drawing.Color.SteelBlue)
    '
    'TableLayoutPanel1
    '
    Me.TableLayoutPanel1.ColumnCount = 3
    Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
    Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 112.0!))
    Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 112.0!))
    Me.TableLayoutPanel1.Controls.Add(Me.TabControl1, 0, 0)
    Me.TableLayoutPanel1.Controls.Add(Me.ButtonX1, 1, 1)
    Me.TableLayoutPanel1.Controls.Add(Me.ButtonX3, 2, 1)
    Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
    Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
    Me.TableLayoutPanel1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
    Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
    Me.TableLayoutPanel1.RowCount = 2
    Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 89.21053!))
    Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 10.78947!))
    Me.TableLayoutPanel1.Size = New System.Drawing.Size(713, 380)
    Me.TableLayoutPanel1.TabIndex = 0
    '
    'TabControl1
    '
    Me.TableLayoutPanel1.SetColumnSpan(Me.TabControl1, 3)
    Me.TabControl1.Controls.Add(Me.TabPage1)
    Me.TabControl1.Controls.Add(Me.TabPage2)
    Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
    Me.TabControl1.Location = New System.Drawing.Point(3, 4)
    Me.TabControl1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
    Me.TabControl1.Name = "TabControl1"
    Me.TabControl1.SelectedIndex = 0
    Me.TabControl1.Size = New System.Drawing.Size(707, 331)
    Me.TabControl1.TabIndex = 0
    '
    'TabPage1
    '
    Me.TabPage1.Controls.Add(Me.TableLayoutPanel2)
    Me.TabPage1.Location = New System.Drawing.Point(4, 28)
    Me.TabPage1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
    Me.TabPage1.Name = "TabPage1"
    Me.TabPage1.Padding = New System.Windows.Forms.Padding(3, 4, 3, 4)
    Me.TabPage1.Size = New System.Drawing.Size(699, 299)
    Me.TabPage1.TabIndex = 0
    Me.TabPage1.Text = "填写注册信息"
    Me.TabPage1.UseVisualStyleBackColor = True
    '
    'TableLayoutPanel2
    '
    Me.TableLayoutPanel2.BackColor = System.Drawing.Color.White
    Me.TableLayoutPanel2.ColumnCount = 5
    Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 34.05405!))
    Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 65.94595!))
    Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 16.0!))
    Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 90.0!))
    Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 220.0!))
    Me.TableLayoutPanel2.Controls.Add(Me.TextBox2, 0, 2)
    Me.TableLayoutPanel2.Controls.Add(Me.PictureBox1, 2, 1)
    Me.TableLayoutPanel2.Controls.Add(Me.LabelX1, 2, 0)
    Me.TableLayoutPanel2.Controls.Add(Me.LabelX2, 0, 0)
    Me.TableLayoutPanel2.Controls.Add(Me.LabelX3, 0, 1)
    Me.TableLayoutPanel2.Controls.Add(Me.UserQQName, 1, 0)
    Me.TableLayoutPanel2.Controls.Add(Me.UserRegStyle, 1, 1)
    Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
    Me.TableLayoutPanel2.Location = New System.Drawing.Point(3, 4)
    Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
    Me.TableLayoutPanel2.RowCount = 3
    Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 32.0!))
    Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 32.0!))
    Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
    Me.TableLayoutPanel2.Size = New System.Drawing.Size(693, 291)
    Me.TableLayoutPanel2.TabIndex = 1
    '
    'TextBox2
    '
    Me.TextBox2.BackColor = System.Drawing.Color.White
    Me.TableLayoutPanel2.SetColumnSpan(Me.TextBox2, 2)
    Me.TextBox2.Dock = System.Windows.Forms.DockStyle.Fill
    Me.TextBox2.Font = New System.Drawing.Font("宋体", 8.5!)
    Me.TextBox2.Location = New System.Drawing.Point(3, 67)
    Me.TextBox2.Multiline = True
    Me.TextBox2.Name = "TextBox2"
    Me.TextBox2.ReadOnly = True
    Me.TextBox2.Size = New System.Drawing.Size(360, 221)
    Me.TextBox2.TabIndex = 4
    Me.TextBox2.Text = resources.GetString("TextBox2.Text")
    '
    'PictureBox1
    '
    Me.TableLayoutPanel2.SetColumnSpan(Me.PictureBox1, 3)
    Me.PictureBox1.Dock = System.Windows.Forms.DockStyle.Fill
    Me.PictureBox1.Image = My.Resources.RegisterImage
    Me.PictureBox1.Location = New System.Drawing.Point(369, 35)
    Me.PictureBox1.Name = "PictureBox1"
    Me.TableLayoutPanel2.SetRowSpan(Me.PictureBox1, 2)
    Me.PictureBox1.Size = New System.Drawing.Size(321, 253)
    Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
    Me.PictureBox1.TabIndex = 8
    Me.PictureBox1.TabStop = False
    '
    'LabelX1
    '
    Me.LabelX1.BackColor = System.Drawing.Color.Transparent
    '
    '
    '
    Me.LabelX1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
    Me.TableLayoutPanel2.SetColumnSpan(Me.LabelX1, 3)
    Me.LabelX1.Dock = System.Windows.Forms.DockStyle.Fill
    Me.LabelX1.Font = New System.Drawing.Font("宋体", 7.0!)
    Me.LabelX1.WordWrap = True
    Me.LabelX1.Location = New System.Drawing.Point(369, 3)
    Me.LabelX1.Name = "LabelX1"
    Me.LabelX1.Size = New System.Drawing.Size(321, 26)
    Me.LabelX1.Symbol = ""
    Me.LabelX1.SymbolSize = 10.0!
    Me.LabelX1.TabIndex = 9
    Me.LabelX1.Text = "公司编号"
    Me.LabelX1.TextAlignment = System.Drawing.StringAlignment.Far
    '
    'LabelX2
    '
    '
    '
    '
    Me.LabelX2.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
    Me.LabelX2.Dock = System.Windows.Forms.DockStyle.Fill
    Me.LabelX2.Location = New System.Drawing.Point(3, 3)
    Me.LabelX2.Name = "LabelX2"
    Me.LabelX2.Size = New System.Drawing.Size(118, 26)
    Me.LabelX2.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
    Me.LabelX2.Symbol = ""
    Me.LabelX2.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
    Me.LabelX2.SymbolSize = 12.0!
    Me.LabelX2.TabIndex = 10
    Me.LabelX2.Text = "公司名称"
    '
    'LabelX3
    '
    '
    '
    '
    Me.LabelX3.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
    Me.LabelX3.Dock = System.Windows.Forms.DockStyle.Fill
    Me.LabelX3.Location = New System.Drawing.Point(3, 35)
    Me.LabelX3.Name = "LabelX3"
    Me.LabelX3.Size = New System.Drawing.Size(118, 26)
    Me.LabelX3.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
    Me.LabelX3.Symbol = ""
    Me.LabelX3.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
    Me.LabelX3.SymbolSize = 12.0!
    Me.LabelX3.TabIndex = 11
    Me.LabelX3.Text = "纳税人登记号"
    '
    'UserQQName
    '
    Me.UserQQName.BackColor = System.Drawing.Color.White
    '
    '
    '
    Me.UserQQName.Border.Class = "TextBoxBorder"
    Me.UserQQName.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
    Me.UserQQName.DisabledBackColor = System.Drawing.Color.White
    Me.UserQQName.Dock = System.Windows.Forms.DockStyle.Fill
    Me.UserQQName.ForeColor = System.Drawing.Color.Black
    Me.UserQQName.Location = New System.Drawing.Point(127, 3)
    Me.UserQQName.MaxLength = 150
    Me.UserQQName.Name = "UserQQName"
    Me.UserQQName.PreventEnterBeep = True
    Me.UserQQName.Size = New System.Drawing.Size(236, 27)
    Me.UserQQName.TabIndex = 12
    Me.UserQQName.WatermarkText = ""
    '
    'UserRegStyle
    '
    Me.UserRegStyle.Dock = System.Windows.Forms.DockStyle.Fill
    Me.UserRegStyle.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
    Me.UserRegStyle.FormattingEnabled = True
    Me.UserRegStyle.Items.AddRange(New Object() {"", ""})
    Me.UserRegStyle.Location = New System.Drawing.Point(127, 35)
    Me.UserRegStyle.Name = "UserRegStyle"
    Me.UserRegStyle.Size = New System.Drawing.Size(236, 27)
    Me.UserRegStyle.TabIndex = 13
    '
    'TabPage2
    '
    Me.TabPage2.Controls.Add(Me.TableLayoutPanel3)
    Me.TabPage2.Location = New System.Drawing.Point(4, 28)
    Me.TabPage2.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
    Me.TabPage2.Name = "TabPage2"
    Me.TabPage2.Padding = New System.Windows.Forms.Padding(3, 4, 3, 4)
    Me.TabPage2.Size = New System.Drawing.Size(699, 299)
    Me.TabPage2.TabIndex = 1
    Me.TabPage2.Text = "填写查询用户信息"
    Me.TabPage2.UseVisualStyleBackColor = True
    '
    'TableLayoutPanel3
    '
    Me.TableLayoutPanel3.BackColor = System.Drawing.Color.White
    Me.TableLayoutPanel3.ColumnCount = 4
    Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 107.0!))
    Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 193.0!))
    Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 92.0!))
    Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
    Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
    Me.TableLayoutPanel3.Controls.Add(Me.LabelX4, 0, 0)
    Me.TableLayoutPanel3.Controls.Add(Me.LabelX5, 2, 0)
    Me.TableLayoutPanel3.Controls.Add(Me.LabelX6, 0, 1)
    Me.TableLayoutPanel3.Controls.Add(Me.LabelX7, 2, 1)
    Me.TableLayoutPanel3.Controls.Add(Me.LabelX8, 0, 2)
    Me.TableLayoutPanel3.Controls.Add(Me.LabelX9, 0, 3)
    Me.TableLayoutPanel3.Controls.Add(Me.LabelX10, 2, 3)
    Me.TableLayoutPanel3.Controls.Add(Me.LabelX11, 0, 4)
    Me.TableLayoutPanel3.Controls.Add(Me.LabelX12, 2, 4)
    Me.TableLayoutPanel3.Controls.Add(Me.ProjectID, 1, 0)
    Me.TableLayoutPanel3.Controls.Add(Me.ProjectName, 3, 0)
    Me.TableLayoutPanel3.Controls.Add(Me.DepartmentName, 1, 2)
    Me.TableLayoutPanel3.Controls.Add(Me.EmployeeName, 3, 3)
    Me.TableLayoutPanel3.Controls.Add(Me.PhoneNo, 1, 4)
    Me.TableLayoutPanel3.Controls.Add(Me.EmailAddress, 3, 4)
    Me.TableLayoutPanel3.Controls.Add(Me.CompanysName, 1, 1)
    Me.TableLayoutPanel3.Controls.Add(Me.SubBranchName, 3, 1)
    Me.TableLayoutPanel3.Controls.Add(Me.EmployeeStyle, 1, 3)
    Me.TableLayoutPanel3.Dock = System.Windows.Forms.DockStyle.Fill
    Me.TableLayoutPanel3.Location = New System.Drawing.Point(3, 4)
    Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
    Me.TableLayoutPanel3.RowCount = 7
    Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 34.0!))
    Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 34.0!))
    Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 34.0!))
    Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 34.0!))
    Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 34.0!))
    Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 34.0!))
    Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
    Me.TableLayoutPanel3.Size = New System.Drawing.Size(693, 291)
    Me.TableLayoutPanel3.TabIndex = 1
    '
    'LabelX4
    '
    '
    '
    '
    Me.LabelX4.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
    Me.LabelX4.Dock = System.Windows.Forms.DockStyle.Fill
    Me.LabelX4.Location = New System.Drawing.Point(3, 3)
    Me.LabelX4.Name = "LabelX4"
    Me.LabelX4.Size = New System.Drawing.Size(101, 28)
    Me.LabelX4.TabIndex = 0
    Me.LabelX4.Text = "系统编号"
    '
    'LabelX5
    '
    '
    '
    '
    Me.LabelX5.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
    Me.LabelX5.Dock = System.Windows.Forms.DockStyle.Fill
    Me.LabelX5.Location = New System.Drawing.Point(303, 3)
    Me.LabelX5.Name = "LabelX5"
    Me.LabelX5.Size = New System.Drawing.Size(86, 28)
    Me.LabelX5.TabIndex = 1
    Me.LabelX5.Text = "公司网址"
    '
    'LabelX6
    '
    '
    '
    '
    Me.LabelX6.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
    Me.LabelX6.Dock = System.Windows.Forms.DockStyle.Fill
    Me.LabelX6.Location = New System.Drawing.Point(3, 37)
    Me.LabelX6.Name = "LabelX6"
    Me.LabelX6.Size = New System.Drawing.Size(101, 28)
    Me.LabelX6.TabIndex = 2
    Me.LabelX6.Text = "单位变量"
    '
    'LabelX7
    '
    '
    '
    '
    Me.LabelX7.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
    Me.LabelX7.Dock = System.Windows.Forms.DockStyle.Fill
    Me.LabelX7.Location = New System.Drawing.Point(303, 37)
    Me.LabelX7.Name = "LabelX7"
    Me.LabelX7.Size = New System.Drawing.Size(86, 28)
    Me.LabelX7.TabIndex = 3
    Me.LabelX7.Text = "注册日期"
    '
    'LabelX8
    '
    '
    '
    '
    Me.LabelX8.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
    Me.LabelX8.Dock = System.Windows.Forms.DockStyle.Fill
    Me.LabelX8.Location = New System.Drawing.Point(3, 71)
    Me.LabelX8.Name = "LabelX8"
    Me.LabelX8.Size = New System.Drawing.Size(101, 28)
    Me.LabelX8.TabIndex = 4
    Me.LabelX8.Text = "执照有效期"
    '
    'LabelX9
    '
    '
    '
    '
    Me.LabelX9.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
    Me.LabelX9.Dock = System.Windows.Forms.DockStyle.Fill
    Me.LabelX9.Location = New System.Drawing.Point(3, 105)
    Me.LabelX9.Name = "LabelX9"
    Me.LabelX9.Size = New System.Drawing.Size(101, 28)
    Me.LabelX9.TabIndex = 5
    Me.LabelX9.Text = "单位图片"
    '
    'LabelX10
    '
    '
    '
    '
    Me.LabelX10.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
    Me.LabelX10.Dock = System.Windows.Forms.DockStyle.Fill
    Me.LabelX10.Location = New System.Drawing.Point(303, 105)
    Me.LabelX10.Name = "LabelX10"
    Me.LabelX10.Size = New System.Drawing.Size(86, 28)
    Me.LabelX10.TabIndex = 6
    Me.LabelX10.Text = "注册资金(万"
    '
    'LabelX11
    '
    '
    '
    '
    Me.LabelX11.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
    Me.LabelX11.Dock = System.Windows.Forms.DockStyle.Fill
    Me.LabelX11.Location = New System.Drawing.Point(3, 139)
    Me.LabelX11.Name = "LabelX11"
    Me.LabelX11.Size = New System.Drawing.Size(101, 28)
    Me.LabelX11.TabIndex = 7
    Me.LabelX11.Text = "经营范围"
    '
    'LabelX12
    '
    '
    '
    '
    Me.LabelX12.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
    Me.LabelX12.Dock = System.Windows.Forms.DockStyle.Fill
    Me.LabelX12.Location = New System.Drawing.Point(303, 139)
    Me.LabelX12.Name = "LabelX12"
    Me.LabelX12.Size = New System.Drawing.Size(86, 28)
    Me.LabelX12.TabIndex = 8
    Me.LabelX12.Text = "数据保存到"
    '
    'ProjectID
    '
    Me.ProjectID.BackColor = System.Drawing.Color.White
    '
    '
    '
    Me.ProjectID.Border.Class = "TextBoxBorder"
    Me.ProjectID.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
    Me.ProjectID.DisabledBackColor = System.Drawing.Color.White
    Me.ProjectID.Dock = System.Windows.Forms.DockStyle.Fill
    Me.ProjectID.ForeColor = System.Drawing.Color.Black
    Me.ProjectID.Location = New System.Drawing.Point(110, 3)
    Me.ProjectID.Name = "ProjectID"
    Me.ProjectID.PreventEnterBeep = True
    Me.ProjectID.Size = New System.Drawing.Size(187, 27)
    Me.ProjectID.TabIndex = 9
    Me.ProjectID.WatermarkText = ""
    '
    'ProjectName
    '
    Me.ProjectName.BackColor = System.Drawing.Color.White
    '
    '
    '
    Me.ProjectName.Border.Class = "TextBoxBorder"
    Me.ProjectName.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
    Me.ProjectName.DisabledBackColor = System.Drawing.Color.White
    Me.ProjectName.Dock = System.Windows.Forms.DockStyle.Fill
    Me.ProjectName.ForeColor = System.Drawing.Color.Black
    Me.ProjectName.Location = New System.Drawing.Point(395, 3)
    Me.ProjectName.Name = "ProjectName"
    Me.ProjectName.PreventEnterBeep = True
    Me.ProjectName.Size = New System.Drawing.Size(295, 27)
    Me.ProjectName.TabIndex = 10
    Me.ProjectName.WatermarkText = ""
    '
    'DepartmentName
    '
    Me.DepartmentName.BackColor = System.Drawing.Color.White
    '
    '
    '
    Me.DepartmentName.Border.Class = "TextBoxBorder"
    Me.DepartmentName.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
    Me.DepartmentName.DisabledBackColor = System.Drawing.Color.White
    Me.DepartmentName.Dock = System.Windows.Forms.DockStyle.Fill
    Me.DepartmentName.ForeColor = System.Drawing.Color.Black
    Me.DepartmentName.Location = New System.Drawing.Point(110, 71)
    Me.DepartmentName.Name = "DepartmentName"
    Me.DepartmentName.PreventEnterBeep = True
    Me.DepartmentName.Size = New System.Drawing.Size(187, 27)
    Me.DepartmentName.TabIndex = 13
    Me.DepartmentName.WatermarkText = ""
    '
    'EmployeeName
    '
    Me.EmployeeName.BackColor = System.Drawing.Color.White
    '
    '
    '
    Me.EmployeeName.Border.Class = "TextBoxBorder"
    Me.EmployeeName.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
    Me.EmployeeName.DisabledBackColor = System.Drawing.Color.White
    Me.EmployeeName.Dock = System.Windows.Forms.DockStyle.Fill
    Me.EmployeeName.ForeColor = System.Drawing.Color.Black
    Me.EmployeeName.Location = New System.Drawing.Point(395, 105)
    Me.EmployeeName.Name = "EmployeeName"
    Me.EmployeeName.PreventEnterBeep = True
    Me.EmployeeName.Size = New System.Drawing.Size(295, 27)
    Me.EmployeeName.TabIndex = 15
    Me.EmployeeName.WatermarkText = ""
    '
    'PhoneNo
    '
    Me.PhoneNo.BackColor = System.Drawing.Color.White
    '
    '
    '
    Me.PhoneNo.Border.Class = "TextBoxBorder"
    Me.PhoneNo.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
    Me.PhoneNo.DisabledBackColor = System.Drawing.Color.White
    Me.PhoneNo.Dock = System.Windows.Forms.DockStyle.Fill
    Me.PhoneNo.ForeColor = System.Drawing.Color.Black
    Me.PhoneNo.Location = New System.Drawing.Point(110, 139)
    Me.PhoneNo.Name = "PhoneNo"
    Me.PhoneNo.PreventEnterBeep = True
    Me.PhoneNo.Size = New System.Drawing.Size(187, 27)
    Me.PhoneNo.TabIndex = 16
    Me.PhoneNo.WatermarkText = ""
    '
    'EmailAddress
    '
    Me.EmailAddress.BackColor = System.Drawing.Color.White
    '
    '
    '
    Me.EmailAddress.Border.Class = "TextBoxBorder"
    Me.EmailAddress.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
    Me.EmailAddress.DisabledBackColor = System.Drawing.Color.White
    Me.EmailAddress.Dock = System.Windows.Forms.DockStyle.Fill
    Me.EmailAddress.ForeColor = System.Drawing.Color.Black
    Me.EmailAddress.Location = New System.Drawing.Point(395, 139)
    Me.EmailAddress.Name = "EmailAddress"
    Me.EmailAddress.PreventEnterBeep = True
    Me.EmailAddress.Size = New System.Drawing.Size(295, 27)
    Me.EmailAddress.TabIndex = 17
    Me.EmailAddress.WatermarkText = ""
    '
    'CompanysName
    '
    Me.CompanysName.Dock = System.Windows.Forms.DockStyle.Fill
    Me.CompanysName.FormattingEnabled = True
    Me.CompanysName.Location = New System.Drawing.Point(110, 37)
    Me.CompanysName.Name = "CompanysName"
    Me.CompanysName.Size = New System.Drawing.Size(187, 27)
    Me.CompanysName.TabIndex = 18
    '
    'SubBranchName
    '
    Me.SubBranchName.Dock = System.Windows.Forms.DockStyle.Fill
    Me.SubBranchName.FormattingEnabled = True
    Me.SubBranchName.Location = New System.Drawing.Point(395, 37)
    Me.SubBranchName.Name = "SubBranchName"
    Me.SubBranchName.Size = New System.Drawing.Size(295, 27)
    Me.SubBranchName.TabIndex = 19
    '
    'EmployeeStyle
    '
    Me.EmployeeStyle.Dock = System.Windows.Forms.DockStyle.Fill
    Me.EmployeeStyle.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
    Me.EmployeeStyle.FormattingEnabled = True
    Me.EmployeeStyle.Items.AddRange(New Object() {"", ""})
    Me.EmployeeStyle.Location = New System.Drawing.Point(110, 105)
    Me.EmployeeStyle.Name = "EmployeeStyle"
    Me.EmployeeStyle.Size = New System.Drawing.Size(187, 27)
    Me.EmployeeStyle.TabIndex = 20
    '
    'ButtonX1
    '
    Me.ButtonX1.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
    Me.ButtonX1.Dock = System.Windows.Forms.DockStyle.Fill
    Me.ButtonX1.Location = New System.Drawing.Point(492, 342)
    Me.ButtonX1.Name = "ButtonX1"
    Me.ButtonX1.Size = New System.Drawing.Size(106, 35)
    Me.ButtonX1.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
    Me.ButtonX1.Symbol = ""
    Me.ButtonX1.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
    Me.ButtonX1.SymbolSize = 12.0!
    Me.ButtonX1.TabIndex = 15
    Me.ButtonX1.Text = ""
    '
    'ButtonX3
    '
    Me.ButtonX3.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
    Me.ButtonX3.Dock = System.Windows.Forms.DockStyle.Fill
    Me.ButtonX3.Font = New System.Drawing.Font("宋体", 9.0!)
    Me.ButtonX3.Location = New System.Drawing.Point(604, 342)
    Me.ButtonX3.Name = "ButtonX3"
    Me.ButtonX3.Size = New System.Drawing.Size(106, 35)
    Me.ButtonX3.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
    Me.ButtonX3.Symbol = ""
    Me.ButtonX3.SymbolSize = 12.0!
    Me.ButtonX3.TabIndex = 17
    Me.ButtonX3.Text = ""
    '
    'userName
    '
    Me.userName.Name = "userName"
    '
    'userpwd
    '
    Me.userpwd.Name = "userpwd"
    '
    'FRegMain
    '
    Me.AutoScaleDimensions = New System.Drawing.SizeF(120.0!, 120.0!)
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
    Me.ClientSize = New System.Drawing.Size(713, 380)
    Me.Controls.Add(Me.TableLayoutPanel1)
    Me.DoubleBuffered = True
    Me.EnableGlass = False
    Me.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
    Me.MaximizeBox = False
    Me.MinimizeBox = False
    Me.Name = "FRegMain"
    Me.ShowIcon = False
    Me.ShowInTaskbar = False
    Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
    Me.Text = "注册向导"
    Me.TableLayoutPanel1.ResumeLayout(False)
    Me.TabControl1.ResumeLayout(False)
    Me.TabPage1.ResumeLayout(False)
    Me.TableLayoutPanel2.ResumeLayout(False)
    Me.TableLayoutPanel2.PerformLayout()
    CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
    Me.TabPage2.ResumeLayout(False)
    Me.TableLayoutPanel3.ResumeLayout(False)
    Me.ResumeLayout(False)

  End Sub
  Private components As System.ComponentModel.IContainer
  Friend WithEvents StyleManager1 As DevComponents.DotNetBar.StyleManager
  Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
  Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
  Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
  Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
  Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
  Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
  Friend WithEvents LabelX1 As DevComponents.DotNetBar.LabelX
  Friend WithEvents LabelX2 As DevComponents.DotNetBar.LabelX
  Friend WithEvents LabelX3 As DevComponents.DotNetBar.LabelX
  Friend WithEvents UserQQName As DevComponents.DotNetBar.Controls.TextBoxX
  Friend WithEvents UserRegStyle As System.Windows.Forms.ComboBox
  Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
  Friend WithEvents TableLayoutPanel3 As System.Windows.Forms.TableLayoutPanel
  Friend WithEvents LabelX4 As DevComponents.DotNetBar.LabelX
  Friend WithEvents LabelX5 As DevComponents.DotNetBar.LabelX
  Friend WithEvents LabelX6 As DevComponents.DotNetBar.LabelX
  Friend WithEvents LabelX7 As DevComponents.DotNetBar.LabelX
  Friend WithEvents LabelX8 As DevComponents.DotNetBar.LabelX
  Friend WithEvents LabelX9 As DevComponents.DotNetBar.LabelX
  Friend WithEvents LabelX10 As DevComponents.DotNetBar.LabelX
  Friend WithEvents LabelX11 As DevComponents.DotNetBar.LabelX
  Friend WithEvents LabelX12 As DevComponents.DotNetBar.LabelX
  Friend WithEvents ProjectID As DevComponents.DotNetBar.Controls.TextBoxX
  Friend WithEvents ProjectName As DevComponents.DotNetBar.Controls.TextBoxX
  Friend WithEvents DepartmentName As DevComponents.DotNetBar.Controls.TextBoxX
  Friend WithEvents EmployeeName As DevComponents.DotNetBar.Controls.TextBoxX
  Friend WithEvents PhoneNo As DevComponents.DotNetBar.Controls.TextBoxX
  Friend WithEvents EmailAddress As DevComponents.DotNetBar.Controls.TextBoxX
  Friend WithEvents CompanysName As System.Windows.Forms.ComboBox
  Friend WithEvents SubBranchName As System.Windows.Forms.ComboBox
  Friend WithEvents EmployeeStyle As System.Windows.Forms.ComboBox
  Friend WithEvents ButtonX1 As DevComponents.DotNetBar.ButtonX
  Friend WithEvents ButtonX3 As DevComponents.DotNetBar.ButtonX
  Friend WithEvents userName As DevComponents.DotNetBar.Controls.TextBoxX
  Friend WithEvents userpwd As DevComponents.DotNetBar.Controls.TextBoxX

End Class
