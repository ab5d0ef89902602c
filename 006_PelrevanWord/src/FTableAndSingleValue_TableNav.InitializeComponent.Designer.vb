Partial Class FTableAndSingleValue_TableNav
    Inherits DevComponents.DotNetBar.Office2007Form

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me._components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FTableAndSingleValue_TableNav))
        Me.StyleManager1 = New DevComponents.DotNetBar.StyleManager(Me._components)
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me._components)
        Me.UC_Navigation1 = New UC_Navigation()
        Me.UC_Navigation2 = New UC_Navigation()
        Me.FieldNavigation = New UC_Navigation()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me._components)
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.ButtonX1 = New DevComponents.DotNetBar.ButtonX()
        Me.LabelX1 = New DevComponents.DotNetBar.LabelX()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.ResultTextBox = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.NumericUpDown1 = New Norneto.Windows.Forms.NumericUpDown()
        Me.AutoScrollButton = New DevComponents.DotNetBar.ButtonX()
        Me.TreeView1 = New System.Windows.Forms.TreeView()
        Me.SearchTextBox = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.SearchTable = New Norneto.Windows.Forms.RadioButton()
        Me.SearchDanzhi = New Norneto.Windows.Forms.RadioButton()
        Me.Panel1.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.NumericUpDown1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'StyleManager1
        '
        Me.StyleManager1.ManagerStyle = DevComponents.DotNetBar.eStyle.OfficeMobile2014
        Me.StyleManager1.MetroColorParameters = New DevComponents.DotNetBar.Metro.ColorTables.MetroColorGeneratorParameters(System.Drawing.Color.White, System.Drawing.Color.FromArgb(CType(CType(113, Byte), Integer), CType(CType(171, Byte), Integer), CType(CType(46, Byte), Integer)))
        '
        'UC_Navigation1
        '
        Me.UC_Navigation1.BackColor = System.Drawing.Color.Transparent
        Me.TableLayoutPanel1.SetColumnSpan(Me.UC_Navigation1, 5)
        Me.UC_Navigation1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UC_Navigation1.Location = New System.Drawing.Point(3, 3)
        Me.UC_Navigation1.Name = "UC_Navigation1"
        Me.UC_Navigation1.Size = New System.Drawing.Size(222, 29)
        Me.UC_Navigation1.TabIndex = 20
        Me.ToolTip1.SetToolTip(Me.UC_Navigation1, "")
        '
        'UC_Navigation2
        '
        Me.UC_Navigation2.BackColor = System.Drawing.Color.Transparent
        Me.TableLayoutPanel1.SetColumnSpan(Me.UC_Navigation2, 5)
        Me.UC_Navigation2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UC_Navigation2.Location = New System.Drawing.Point(3, 73)
        Me.UC_Navigation2.Name = "UC_Navigation2"
        Me.UC_Navigation2.Size = New System.Drawing.Size(222, 29)
        Me.UC_Navigation2.TabIndex = 21
        Me.ToolTip1.SetToolTip(Me.UC_Navigation2, "")
        '
        'FieldNavigation
        '
        Me.FieldNavigation.BackColor = System.Drawing.Color.Transparent
        Me.TableLayoutPanel1.SetColumnSpan(Me.FieldNavigation, 5)
        Me.FieldNavigation.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FieldNavigation.Location = New System.Drawing.Point(3, 38)
        Me.FieldNavigation.Name = "FieldNavigation"
        Me.FieldNavigation.Size = New System.Drawing.Size(222, 29)
        Me.FieldNavigation.TabIndex = 32
        Me.ToolTip1.SetToolTip(Me.FieldNavigation, "")
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.AddRange(Enumerable.Repeat(Of Image)(New Bitmap(16, 16), 3).ToArray()) ' The images are not shipped: blank placeholders, one per key below.
        Me.ImageList1.Images.SetKeyName(0, "")
        Me.ImageList1.Images.SetKeyName(1, "")
        Me.ImageList1.Images.SetKeyName(2, "")
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.AliceBlue
        Me.Panel1.Controls.Add(Me.ButtonX1)
        Me.Panel1.Controls.Add(Me.LabelX1)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(234, 29)
        Me.Panel1.TabIndex = 34
        '
        'ButtonX1
        '
        Me.ButtonX1.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.ButtonX1.ColorTable = DevComponents.DotNetBar.eButtonColor.Magenta
        Me.ButtonX1.Dock = System.Windows.Forms.DockStyle.Right
        Me.ButtonX1.Location = New System.Drawing.Point(209, 0)
        Me.ButtonX1.Name = "ButtonX1"
        Me.ButtonX1.Size = New System.Drawing.Size(25, 29)
        Me.ButtonX1.Style = DevComponents.DotNetBar.eDotNetBarStyle.OfficeMobile2014
        Me.ButtonX1.Symbol = ""
        Me.ButtonX1.SymbolColor = System.Drawing.Color.DimGray
        Me.ButtonX1.SymbolSize = 8.0!
        Me.ButtonX1.TabIndex = 1
        '
        'LabelX1
        '
        '
        '
        '
        Me.LabelX1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX1.Dock = System.Windows.Forms.DockStyle.Left
        Me.LabelX1.FontBold = True
        Me.LabelX1.Location = New System.Drawing.Point(0, 0)
        Me.LabelX1.Name = "LabelX1"
        Me.LabelX1.Size = New System.Drawing.Size(82, 29)
        Me.LabelX1.TabIndex = 0
        Me.LabelX1.Text = ""
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.BackColor = System.Drawing.Color.AliceBlue
        Me.TableLayoutPanel1.ColumnCount = 6
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 61.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 61.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 38.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 37.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 31.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.ResultTextBox, 0, 7)
        Me.TableLayoutPanel1.Controls.Add(Me.UC_Navigation1, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.NumericUpDown1, 0, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.AutoScrollButton, 2, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.UC_Navigation2, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.FieldNavigation, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.TreeView1, 0, 6)
        Me.TableLayoutPanel1.Controls.Add(Me.SearchTextBox, 0, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.SearchTable, 0, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.SearchDanzhi, 1, 4)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 29)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 8
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 35.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 35.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 35.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 35.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 29.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 27.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 188.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(234, 487)
        Me.TableLayoutPanel1.TabIndex = 35
        '
        'ResultTextBox
        '
        Me.ResultTextBox.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.ResultTextBox.Border.Class = ""
        Me.ResultTextBox.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.TableLayoutPanel1.SetColumnSpan(Me.ResultTextBox, 5)
        Me.ResultTextBox.DisabledBackColor = System.Drawing.Color.White
        Me.ResultTextBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ResultTextBox.ForeColor = System.Drawing.Color.Black
        Me.ResultTextBox.Location = New System.Drawing.Point(3, 387)
        Me.ResultTextBox.Multiline = True
        Me.ResultTextBox.Name = "ResultTextBox"
        Me.ResultTextBox.PreventEnterBeep = True
        Me.ResultTextBox.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.ResultTextBox.Size = New System.Drawing.Size(222, 97)
        Me.ResultTextBox.TabIndex = 38
        '
        'NumericUpDown1
        '
        Me.NumericUpDown1.BackColorButton = System.Drawing.Color.AliceBlue
        Me.NumericUpDown1.BorderRadius = 2
        Me.TableLayoutPanel1.SetColumnSpan(Me.NumericUpDown1, 2)
        Me.NumericUpDown1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.NumericUpDown1.Location = New System.Drawing.Point(3, 108)
        Me.NumericUpDown1.Maximum = New Decimal(New Integer() {200, 0, 0, 0})
        Me.NumericUpDown1.Minimum = New Decimal(New Integer() {200, 0, 0, -2147483648})
        Me.NumericUpDown1.Name = "NumericUpDown1"
        Me.NumericUpDown1.Size = New System.Drawing.Size(116, 29)
        Me.NumericUpDown1.TabIndex = 31
        Me.NumericUpDown1.UpDownButtonLayoutStyle = Norneto.Windows.Forms.UpDownButtonLayoutStyle.LeftRight
        Me.NumericUpDown1.Value = New Decimal(New Integer() {2, 0, 0, 0})
        '
        'AutoScrollButton
        '
        Me.AutoScrollButton.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.AutoScrollButton.ColorTable = DevComponents.DotNetBar.eButtonColor.Flat
        Me.AutoScrollButton.Dock = System.Windows.Forms.DockStyle.Fill
        Me.AutoScrollButton.Image = My.Resources.StartState
        Me.AutoScrollButton.ImageFixedSize = New System.Drawing.Size(25, 25)
        Me.AutoScrollButton.Location = New System.Drawing.Point(125, 108)
        Me.AutoScrollButton.Name = "AutoScrollButton"
        Me.AutoScrollButton.Size = New System.Drawing.Size(32, 29)
        Me.AutoScrollButton.Style = DevComponents.DotNetBar.eDotNetBarStyle.OfficeMobile2014
        Me.AutoScrollButton.SymbolColor = System.Drawing.Color.FromArgb(CType(CType(52, Byte), Integer), CType(CType(188, Byte), Integer), CType(CType(223, Byte), Integer))
        Me.AutoScrollButton.SymbolSize = 10.0!
        Me.AutoScrollButton.TabIndex = 26
        Me.AutoScrollButton.Tag = ""
        '
        'TreeView1
        '
        Me.TableLayoutPanel1.SetColumnSpan(Me.TreeView1, 5)
        Me.TreeView1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TreeView1.ImageIndex = 0
        Me.TreeView1.ImageList = Me.ImageList1
        Me.TreeView1.Location = New System.Drawing.Point(3, 199)
        Me.TreeView1.Name = "TreeView1"
        Me.TreeView1.SelectedImageIndex = 0
        Me.TreeView1.Size = New System.Drawing.Size(222, 182)
        Me.TreeView1.TabIndex = 40
        '
        'SearchTextBox
        '
        Me.SearchTextBox.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.SearchTextBox.Border.Class = ""
        Me.SearchTextBox.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.SearchTextBox.ButtonCustom.Symbol = ""
        Me.SearchTextBox.ButtonCustom.SymbolColor = System.Drawing.Color.Green
        Me.SearchTextBox.ButtonCustom.Visible = True
        Me.TableLayoutPanel1.SetColumnSpan(Me.SearchTextBox, 5)
        Me.SearchTextBox.DisabledBackColor = System.Drawing.Color.White
        Me.SearchTextBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SearchTextBox.ForeColor = System.Drawing.Color.Black
        Me.SearchTextBox.Location = New System.Drawing.Point(3, 172)
        Me.SearchTextBox.Name = "SearchTextBox"
        Me.SearchTextBox.PreventEnterBeep = True
        Me.SearchTextBox.Size = New System.Drawing.Size(222, 24)
        Me.SearchTextBox.TabIndex = 12
        Me.SearchTextBox.WatermarkText = ""
        '
        'SearchTable
        '
        Me.SearchTable.AutoSize = True
        Me.SearchTable.Checked = True
        Me.SearchTable.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SearchTable.Location = New System.Drawing.Point(3, 143)
        Me.SearchTable.Name = "SearchTable"
        Me.SearchTable.Size = New System.Drawing.Size(55, 23)
        Me.SearchTable.TabIndex = 41
        Me.SearchTable.TabStop = True
        Me.SearchTable.Text = ""
        '
        'SearchDanzhi
        '
        Me.SearchDanzhi.AutoSize = True
        Me.SearchDanzhi.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SearchDanzhi.Location = New System.Drawing.Point(64, 143)
        Me.SearchDanzhi.Name = "SearchDanzhi"
        Me.SearchDanzhi.Size = New System.Drawing.Size(55, 23)
        Me.SearchDanzhi.TabIndex = 42
        Me.SearchDanzhi.Text = ""
        '
        'FTableAndSingleValue_TableNav
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(120.0!, 120.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(234, 516)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Controls.Add(Me.Panel1)
        Me.DoubleBuffered = True
        Me.EnableGlass = False
        Me.Font = New System.Drawing.Font("", 8.0!)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FTableAndSingleValue_TableNav"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "FTableAndSingleValue_TableNav"
        Me.TopMost = True
        Me.Panel1.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        CType(Me.NumericUpDown1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
