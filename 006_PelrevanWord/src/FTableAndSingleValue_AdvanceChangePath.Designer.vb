Partial Class FTableAndSingleValue_AdvanceChangePath
    Inherits DevComponents.DotNetBar.Office2007Form

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me._components = New System.ComponentModel.Container()
        Dim Column1 As Reporting.Column = New Reporting.Column()
        Dim Column2 As Reporting.Column = New Reporting.Column()
        Dim Column3 As Reporting.Column = New Reporting.Column()
        Dim Column4 As Reporting.Column = New Reporting.Column()
        Dim Column5 As Reporting.Column = New Reporting.Column()
        Dim Row1 As Reporting.Row = New Reporting.Row()
        Dim Cell1 As Reporting.Cell = New Reporting.Cell()
        Dim Cell2 As Reporting.Cell = New Reporting.Cell()
        Dim Cell3 As Reporting.Cell = New Reporting.Cell()
        Dim Cell4 As Reporting.Cell = New Reporting.Cell()
        Dim Cell5 As Reporting.Cell = New Reporting.Cell()
        Dim Row2 As Reporting.Row = New Reporting.Row()
        Dim Cell6 As Reporting.Cell = New Reporting.Cell()
        Dim Cell7 As Reporting.Cell = New Reporting.Cell()
        Dim Cell8 As Reporting.Cell = New Reporting.Cell()
        Dim Cell9 As Reporting.Cell = New Reporting.Cell()
        Dim Cell10 As Reporting.Cell = New Reporting.Cell()
        Me.StyleManager1 = New DevComponents.DotNetBar.StyleManager(Me._components)
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel()
        Me.RefreshMore = New DevComponents.DotNetBar.ButtonX()
        Me.TableLayoutPanel5 = New System.Windows.Forms.TableLayoutPanel()
        Me.ChangeSheet = New Norneto.Windows.Forms.RadioButton()
        Me.ChangeDir = New Norneto.Windows.Forms.RadioButton()
        Me.ChangeMore = New Norneto.Windows.Forms.RadioButton()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.SetTable = New Norneto.Windows.Forms.RadioButton()
        Me.SetVar = New Norneto.Windows.Forms.RadioButton()
        Me.LabelX5 = New DevComponents.DotNetBar.LabelX()
        Me.LabelX6 = New DevComponents.DotNetBar.LabelX()
        Me.NewPath = New System.Windows.Forms.ComboBox()
        Me.SelectOneFile = New DevComponents.DotNetBar.ButtonX()
        Me.StartDo = New DevComponents.DotNetBar.ButtonX()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.BookText = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.DirText = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.Report1 = New Reporting.Report()
        Me.LabelX1 = New DevComponents.DotNetBar.LabelX()
        Me.LabelX2 = New DevComponents.DotNetBar.LabelX()
        Me.LabelX3 = New DevComponents.DotNetBar.LabelX()
        Me.LabelX4 = New DevComponents.DotNetBar.LabelX()
        Me.ChangeSheetCheck = New Norneto.Windows.Forms.CheckBox()
        Me.SheetNameText = New System.Windows.Forms.ComboBox()
        Me.ChangeDirCheck = New Norneto.Windows.Forms.CheckBox()
        Me.ChangeBookCheck = New Norneto.Windows.Forms.CheckBox()
        Me.TableLayoutPanel4 = New System.Windows.Forms.TableLayoutPanel()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me._components)
        Me.TableLayoutPanel3.SuspendLayout()
        Me.TableLayoutPanel5.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        CType(Me.Report1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel4.SuspendLayout()
        Me.SuspendLayout()
        Me.StyleManager1.ManagerStyle = DevComponents.DotNetBar.eStyle.Office2016
        Me.StyleManager1.MetroColorParameters = New DevComponents.DotNetBar.Metro.ColorTables.MetroColorGeneratorParameters(System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(115, Byte), Integer), CType(CType(199, Byte), Integer)))
        Me.TableLayoutPanel3.ColumnCount = 5
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 301.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 321.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 76.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 31.0!))
        Me.TableLayoutPanel3.Controls.Add(Me.RefreshMore, 2, 2)
        Me.TableLayoutPanel3.Controls.Add(Me.TableLayoutPanel5, 1, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.TableLayoutPanel1, 0, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.NewPath, 0, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.SelectOneFile, 4, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.StartDo, 3, 2)
        Me.TableLayoutPanel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel3.Location = New System.Drawing.Point(3, 4)
        Me.TableLayoutPanel3.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.TableLayoutPanel3.RowCount = 3
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 39.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 29.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel3.Size = New System.Drawing.Size(879, 113)
        Me.TableLayoutPanel3.TabIndex = 1
        Me.RefreshMore.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.RefreshMore.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueOrb
        Me.RefreshMore.Dock = System.Windows.Forms.DockStyle.Right
        Me.RefreshMore.Location = New System.Drawing.Point(679, 71)
        Me.RefreshMore.Name = "RefreshMore"
        Me.RefreshMore.Size = New System.Drawing.Size(90, 39)
        Me.RefreshMore.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.RefreshMore.Symbol = ""
        Me.RefreshMore.SymbolColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.RefreshMore.SymbolSize = 10.0!
        Me.RefreshMore.TabIndex = 4
        Me.RefreshMore.Text = ""
        Me.TableLayoutPanel5.ColumnCount = 4
        Me.TableLayoutPanel3.SetColumnSpan(Me.TableLayoutPanel5, 2)
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 182.0!))
        Me.TableLayoutPanel5.Controls.Add(Me.ChangeSheet, 1, 0)
        Me.TableLayoutPanel5.Controls.Add(Me.ChangeDir, 0, 0)
        Me.TableLayoutPanel5.Controls.Add(Me.ChangeMore, 2, 0)
        Me.TableLayoutPanel5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel5.Location = New System.Drawing.Point(303, 2)
        Me.TableLayoutPanel5.Margin = New System.Windows.Forms.Padding(2)
        Me.TableLayoutPanel5.Name = "TableLayoutPanel5"
        Me.TableLayoutPanel5.RowCount = 1
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel5.Size = New System.Drawing.Size(467, 35)
        Me.TableLayoutPanel5.TabIndex = 22
        Me.ChangeSheet.AutoSize = True
        Me.ChangeSheet.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ChangeSheet.Location = New System.Drawing.Point(98, 3)
        Me.ChangeSheet.Name = "ChangeSheet"
        Me.ChangeSheet.Size = New System.Drawing.Size(89, 29)
        Me.ChangeSheet.SkinHover.BorderColorTick = System.Drawing.Color.DarkCyan
        Me.ChangeSheet.SkinHover.ForeColorTick = System.Drawing.Color.DarkCyan
        Me.ChangeSheet.SkinNormal.BorderColorTick = System.Drawing.Color.DarkCyan
        Me.ChangeSheet.SkinNormal.ForeColorTick = System.Drawing.Color.DarkCyan
        Me.ChangeSheet.TabIndex = 3
        Me.ChangeSheet.Text = ""
        Me.ChangeDir.AutoSize = True
        Me.ChangeDir.Checked = True
        Me.ChangeDir.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ChangeDir.Location = New System.Drawing.Point(3, 3)
        Me.ChangeDir.Name = "ChangeDir"
        Me.ChangeDir.Size = New System.Drawing.Size(89, 29)
        Me.ChangeDir.SkinHover.BorderColorTick = System.Drawing.Color.DarkCyan
        Me.ChangeDir.SkinHover.ForeColorTick = System.Drawing.Color.DarkCyan
        Me.ChangeDir.SkinNormal.BorderColorTick = System.Drawing.Color.DarkCyan
        Me.ChangeDir.SkinNormal.ForeColorTick = System.Drawing.Color.DarkCyan
        Me.ChangeDir.TabIndex = 2
        Me.ChangeDir.TabStop = True
        Me.ChangeDir.Text = ""
        Me.ChangeMore.AutoSize = True
        Me.ChangeMore.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ChangeMore.Location = New System.Drawing.Point(193, 3)
        Me.ChangeMore.Name = "ChangeMore"
        Me.ChangeMore.Size = New System.Drawing.Size(89, 29)
        Me.ChangeMore.SkinHover.BorderColorTick = System.Drawing.Color.DarkCyan
        Me.ChangeMore.SkinHover.ForeColorTick = System.Drawing.Color.DarkCyan
        Me.ChangeMore.SkinNormal.BorderColorTick = System.Drawing.Color.DarkCyan
        Me.ChangeMore.SkinNormal.ForeColorTick = System.Drawing.Color.DarkCyan
        Me.ChangeMore.TabIndex = 0
        Me.ChangeMore.Text = ""
        Me.TableLayoutPanel1.ColumnCount = 4
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 112.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 13.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.SetTable, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.SetVar, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.LabelX5, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.LabelX6, 3, 0)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(3, 3)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(295, 33)
        Me.TableLayoutPanel1.TabIndex = 23
        Me.SetTable.AutoSize = True
        Me.SetTable.Checked = True
        Me.SetTable.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SetTable.Location = New System.Drawing.Point(115, 3)
        Me.SetTable.Name = "SetTable"
        Me.SetTable.Size = New System.Drawing.Size(79, 27)
        Me.SetTable.TabIndex = 4
        Me.SetTable.TabStop = True
        Me.SetTable.Text = ""
        Me.SetVar.AutoSize = True
        Me.SetVar.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SetVar.Location = New System.Drawing.Point(200, 3)
        Me.SetVar.Name = "SetVar"
        Me.SetVar.Size = New System.Drawing.Size(79, 27)
        Me.SetVar.TabIndex = 3
        Me.SetVar.Text = ""
        Me.LabelX5.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelX5.Location = New System.Drawing.Point(3, 3)
        Me.LabelX5.Name = "LabelX5"
        Me.LabelX5.Size = New System.Drawing.Size(106, 27)
        Me.LabelX5.Symbol = ""
        Me.LabelX5.SymbolColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.LabelX5.SymbolSize = 10.0!
        Me.LabelX5.TabIndex = 0
        Me.LabelX5.Text = ""
        Me.LabelX6.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelX6.Location = New System.Drawing.Point(285, 3)
        Me.LabelX6.Name = "LabelX6"
        Me.LabelX6.Size = New System.Drawing.Size(7, 27)
        Me.LabelX6.TabIndex = 5
        Me.LabelX6.Text = ""
        Me.TableLayoutPanel3.SetColumnSpan(Me.NewPath, 4)
        Me.NewPath.Dock = System.Windows.Forms.DockStyle.Fill
        Me.NewPath.FormattingEnabled = True
        Me.NewPath.Location = New System.Drawing.Point(3, 42)
        Me.NewPath.Name = "NewPath"
        Me.NewPath.Size = New System.Drawing.Size(842, 25)
        Me.NewPath.TabIndex = 24
        Me.SelectOneFile.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.SelectOneFile.ColorTable = DevComponents.DotNetBar.eButtonColor.Flat
        Me.SelectOneFile.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SelectOneFile.Font = New System.Drawing.Font("微软雅黑", 9.0!)
        Me.SelectOneFile.Location = New System.Drawing.Point(851, 43)
        Me.SelectOneFile.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.SelectOneFile.Name = "SelectOneFile"
        Me.SelectOneFile.Size = New System.Drawing.Size(25, 21)
        Me.SelectOneFile.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.SelectOneFile.Symbol = ""
        Me.SelectOneFile.SymbolColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.SelectOneFile.SymbolSize = 11.0!
        Me.SelectOneFile.TabIndex = 14
        Me.StartDo.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.TableLayoutPanel3.SetColumnSpan(Me.StartDo, 2)
        Me.StartDo.Dock = System.Windows.Forms.DockStyle.Right
        Me.StartDo.Font = New System.Drawing.Font("微软雅黑", 9.0!)
        Me.StartDo.Location = New System.Drawing.Point(776, 72)
        Me.StartDo.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.StartDo.Name = "StartDo"
        Me.StartDo.Size = New System.Drawing.Size(100, 37)
        Me.StartDo.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.StartDo.Symbol = ""
        Me.StartDo.SymbolSize = 10.0!
        Me.StartDo.TabIndex = 15
        Me.StartDo.Text = ""
        Me.TableLayoutPanel2.ColumnCount = 5
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 33.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 88.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 237.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.BookText, 2, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.DirText, 2, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.Report1, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.LabelX1, 0, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.LabelX2, 1, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.LabelX3, 1, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.LabelX4, 1, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.ChangeSheetCheck, 4, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.SheetNameText, 2, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.ChangeDirCheck, 4, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.ChangeBookCheck, 4, 2)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Font = New System.Drawing.Font("微软雅黑", 7.5!)
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(2, 123)
        Me.TableLayoutPanel2.Margin = New System.Windows.Forms.Padding(2)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 4
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(881, 300)
        Me.TableLayoutPanel2.TabIndex = 2
        Me.BookText.BackColor = System.Drawing.Color.White
        Me.BookText.Border.Class = "TextBoxBorder"
        Me.BookText.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.BookText.ButtonCustom.Image = GetDefaultProvider()
        Me.BookText.ButtonCustom.Symbol = ""
        Me.BookText.ButtonCustom.SymbolColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.BookText.ButtonCustom.Visible = True
        Me.TableLayoutPanel2.SetColumnSpan(Me.BookText, 2)
        Me.BookText.DisabledBackColor = System.Drawing.Color.White
        Me.BookText.Dock = System.Windows.Forms.DockStyle.Fill
        Me.BookText.Enabled = False
        Me.BookText.Font = New System.Drawing.Font("微软雅黑", 8.0!)
        Me.BookText.ForeColor = System.Drawing.Color.Black
        Me.BookText.Location = New System.Drawing.Point(123, 247)
        Me.BookText.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.BookText.Name = "BookText"
        Me.BookText.PreventEnterBeep = True
        Me.BookText.Size = New System.Drawing.Size(731, 24)
        Me.BookText.TabIndex = 17
        Me.BookText.WatermarkText = ""
        Me.DirText.BackColor = System.Drawing.Color.White
        Me.DirText.Border.Class = "TextBoxBorder"
        Me.DirText.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.DirText.ButtonCustom.Image = GetDefaultProvider()
        Me.DirText.ButtonCustom.Symbol = ""
        Me.DirText.ButtonCustom.SymbolColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.DirText.ButtonCustom.Visible = True
        Me.TableLayoutPanel2.SetColumnSpan(Me.DirText, 2)
        Me.DirText.DisabledBackColor = System.Drawing.Color.White
        Me.DirText.Enabled = False
        Me.DirText.Font = New System.Drawing.Font("微软雅黑", 8.0!)
        Me.DirText.ForeColor = System.Drawing.Color.Black
        Me.DirText.Location = New System.Drawing.Point(123, 219)
        Me.DirText.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.DirText.Name = "DirText"
        Me.DirText.PreventEnterBeep = True
        Me.DirText.Size = New System.Drawing.Size(731, 24)
        Me.DirText.TabIndex = 16
        Me.DirText.WatermarkText = ""
        Me.Report1.AllowOrder = False
        Me.Report1.AllowUserToResizeRows = False
        Me.Report1.BackColor = System.Drawing.Color.White
        Column1.Name = ""
        Column1.Width = 27
        Column2.Name = ""
        Column2.Width = 425
        Column3.Name = ""
        Column3.Width = 210
        Column4.Name = ""
        Column4.Width = 131
        Column5.Name = ""
        Column5.Width = 50
        Me.Report1.Columns.AddRange(New Reporting.Column() {Column1, Column2, Column3, Column4, Column5})
        Me.TableLayoutPanel2.SetColumnSpan(Me.Report1, 5)
        Cell1.DrawMode = Reporting.CellDrawMode.CheckBox
        Cell1.ReadOnly = False
        Cell2.DataField = ""
        Cell3.DataField = ""
        Cell4.DataField = ""
        Cell5.DataField = ""
        Row1.Cells.AddRange(New Reporting.Cell() {Cell1, Cell2, Cell3, Cell4, Cell5})
        Row1.Height = 35
        Me.Report1.DetailRows.AddRange(New Reporting.Row() {Row1})
        Me.Report1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Report1.Font = New System.Drawing.Font("微软雅黑", 8.0!)
        Cell6.BackColor = System.Drawing.Color.LightCyan
        Cell7.Alignment = System.Drawing.StringAlignment.Center
        Cell7.BackColor = System.Drawing.Color.LightCyan
        Cell7.Value = ""
        Cell8.Alignment = System.Drawing.StringAlignment.Center
        Cell8.BackColor = System.Drawing.Color.LightCyan
        Cell8.Value = ""
        Cell9.Alignment = System.Drawing.StringAlignment.Center
        Cell9.BackColor = System.Drawing.Color.LightCyan
        Cell9.Value = ""
        Cell10.Alignment = System.Drawing.StringAlignment.Center
        Cell10.BackColor = System.Drawing.Color.LightCyan
        Cell10.Value = ""
        Row2.Cells.AddRange(New Reporting.Cell() {Cell6, Cell7, Cell8, Cell9, Cell10})
        Row2.Height = 25
        Me.Report1.HeaderRows.AddRange(New Reporting.Row() {Row2})
        Me.Report1.Location = New System.Drawing.Point(3, 4)
        Me.Report1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Report1.Name = "Report1"
        Me.Report1.PrintMargins = New System.Drawing.Printing.Margins(50, 50, 50, 50)
        Me.Report1.ReadOnly = False
        Me.Report1.ShowSeriesHeader = False
        Me.Report1.Size = New System.Drawing.Size(875, 208)
        Me.Report1.TabIndex = 17
        Me.Report1.Text = "Report1"
        Me.ToolTip1.SetToolTip(Me.Report1, "")
        Me.LabelX1.BackColor = System.Drawing.Color.WhiteSmoke
        Me.LabelX1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelX1.Font = New System.Drawing.Font("微软雅黑", 8.0!)
        Me.LabelX1.Location = New System.Drawing.Point(2, 218)
        Me.LabelX1.Margin = New System.Windows.Forms.Padding(2)
        Me.LabelX1.Name = "LabelX1"
        Me.TableLayoutPanel2.SetRowSpan(Me.LabelX1, 3)
        Me.LabelX1.Size = New System.Drawing.Size(29, 80)
        Me.LabelX1.SymbolSize = 10.0!
        Me.LabelX1.TabIndex = 19
        Me.LabelX1.Text = ""
        Me.LabelX1.TextAlignment = System.Drawing.StringAlignment.Center
        Me.LabelX1.WordWrap = True
        Me.LabelX2.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelX2.Font = New System.Drawing.Font("微软雅黑", 8.0!)
        Me.LabelX2.Location = New System.Drawing.Point(35, 218)
        Me.LabelX2.Margin = New System.Windows.Forms.Padding(2)
        Me.LabelX2.Name = "LabelX2"
        Me.LabelX2.Size = New System.Drawing.Size(84, 24)
        Me.LabelX2.Symbol = ""
        Me.LabelX2.SymbolSize = 10.0!
        Me.LabelX2.TabIndex = 20
        Me.LabelX2.Text = ""
        Me.LabelX3.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelX3.Font = New System.Drawing.Font("微软雅黑", 8.0!)
        Me.LabelX3.Location = New System.Drawing.Point(35, 246)
        Me.LabelX3.Margin = New System.Windows.Forms.Padding(2)
        Me.LabelX3.Name = "LabelX3"
        Me.LabelX3.Size = New System.Drawing.Size(84, 24)
        Me.LabelX3.Symbol = ""
        Me.LabelX3.SymbolSize = 10.0!
        Me.LabelX3.TabIndex = 21
        Me.LabelX3.Text = ""
        Me.LabelX4.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelX4.Font = New System.Drawing.Font("微软雅黑", 8.0!)
        Me.LabelX4.Location = New System.Drawing.Point(35, 274)
        Me.LabelX4.Margin = New System.Windows.Forms.Padding(2)
        Me.LabelX4.Name = "LabelX4"
        Me.LabelX4.Size = New System.Drawing.Size(84, 24)
        Me.LabelX4.Symbol = ""
        Me.LabelX4.SymbolSize = 10.0!
        Me.LabelX4.TabIndex = 22
        Me.LabelX4.Text = ""
        Me.ChangeSheetCheck.AutoSize = True
        Me.ChangeSheetCheck.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ChangeSheetCheck.Location = New System.Drawing.Point(859, 275)
        Me.ChangeSheetCheck.Name = "ChangeSheetCheck"
        Me.ChangeSheetCheck.Size = New System.Drawing.Size(19, 22)
        Me.ChangeSheetCheck.SkinHover.BackColorTickChecked = System.Drawing.Color.FromArgb(CType(CType(52, Byte), Integer), CType(CType(188, Byte), Integer), CType(CType(223, Byte), Integer))
        Me.ChangeSheetCheck.SkinHover.BorderColorTick = System.Drawing.Color.FromArgb(CType(CType(52, Byte), Integer), CType(CType(188, Byte), Integer), CType(CType(223, Byte), Integer))
        Me.ChangeSheetCheck.TabIndex = 24
        Me.TableLayoutPanel2.SetColumnSpan(Me.SheetNameText, 2)
        Me.SheetNameText.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SheetNameText.Font = New System.Drawing.Font("微软雅黑", 8.0!)
        Me.SheetNameText.FormattingEnabled = True
        Me.SheetNameText.Location = New System.Drawing.Point(124, 275)
        Me.SheetNameText.Name = "SheetNameText"
        Me.SheetNameText.Size = New System.Drawing.Size(729, 25)
        Me.SheetNameText.TabIndex = 23
        Me.ChangeDirCheck.AutoSize = True
        Me.ChangeDirCheck.Location = New System.Drawing.Point(859, 219)
        Me.ChangeDirCheck.Name = "ChangeDirCheck"
        Me.ChangeDirCheck.Size = New System.Drawing.Size(19, 21)
        Me.ChangeDirCheck.TabIndex = 25
        Me.ChangeDirCheck.Text = ""
        Me.ChangeBookCheck.AutoSize = True
        Me.ChangeBookCheck.Location = New System.Drawing.Point(859, 247)
        Me.ChangeBookCheck.Name = "ChangeBookCheck"
        Me.ChangeBookCheck.Size = New System.Drawing.Size(19, 21)
        Me.ChangeBookCheck.TabIndex = 26
        Me.ChangeBookCheck.Text = ""
        Me.TableLayoutPanel4.ColumnCount = 1
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel4.Controls.Add(Me.TableLayoutPanel2, 0, 1)
        Me.TableLayoutPanel4.Controls.Add(Me.TableLayoutPanel3, 0, 0)
        Me.TableLayoutPanel4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel4.Font = New System.Drawing.Font("微软雅黑", 8.0!)
        Me.TableLayoutPanel4.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel4.Margin = New System.Windows.Forms.Padding(1)
        Me.TableLayoutPanel4.Name = "TableLayoutPanel4"
        Me.TableLayoutPanel4.RowCount = 2
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 28.6052!))
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 71.3948!))
        Me.TableLayoutPanel4.Size = New System.Drawing.Size(885, 425)
        Me.TableLayoutPanel4.TabIndex = 3
        Me.AutoScaleDimensions = New System.Drawing.SizeF(120.0!, 120.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(885, 425)
        Me.Controls.Add(Me.TableLayoutPanel4)
        Me.DoubleBuffered = True
        Me.EnableGlass = False
        Me.Font = New System.Drawing.Font("微软雅黑", 8.0!)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FTableAndSingleValue_AdvanceChangePath"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = ""
        Me.TopMost = True
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.TableLayoutPanel5.ResumeLayout(False)
        Me.TableLayoutPanel5.PerformLayout()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        CType(Me.Report1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel4.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
