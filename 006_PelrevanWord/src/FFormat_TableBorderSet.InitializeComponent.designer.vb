Partial Class FFormat_TableBorderSet
    Inherits DevComponents.DotNetBar.Office2007Form

    'Windows 窗体设计器所必需的

    '注意: 以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。  
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me._components = New System.ComponentModel.Container()
        Dim reportColumn1 As Reporting.Column = New Reporting.Column()
        Dim reportColumn2 As Reporting.Column = New Reporting.Column()
        Dim reportColumn3 As Reporting.Column = New Reporting.Column()
        Dim detailRow1 As Reporting.Row = New Reporting.Row()
        Dim detailCell1 As Reporting.Cell = New Reporting.Cell()
        Dim detailCell2 As Reporting.Cell = New Reporting.Cell()
        Dim detailCell3 As Reporting.Cell = New Reporting.Cell()
        Dim detailRow2 As Reporting.Row = New Reporting.Row()
        Dim detailCell4 As Reporting.Cell = New Reporting.Cell()
        Dim detailCell5 As Reporting.Cell = New Reporting.Cell()
        Dim detailCell6 As Reporting.Cell = New Reporting.Cell()
        Dim detailRow3 As Reporting.Row = New Reporting.Row()
        Dim detailCell7 As Reporting.Cell = New Reporting.Cell()
        Dim detailCell8 As Reporting.Cell = New Reporting.Cell()
        Dim detailCell9 As Reporting.Cell = New Reporting.Cell()
        Dim headerRow1 As Reporting.Row = New Reporting.Row()
        Dim headerCell1 As Reporting.Cell = New Reporting.Cell()
        Dim headerCell2 As Reporting.Cell = New Reporting.Cell()
        Dim headerCell3 As Reporting.Cell = New Reporting.Cell()
        Dim headerRow2 As Reporting.Row = New Reporting.Row()
        Dim headerCell4 As Reporting.Cell = New Reporting.Cell()
        Dim headerCell5 As Reporting.Cell = New Reporting.Cell()
        Dim headerCell6 As Reporting.Cell = New Reporting.Cell()
        Dim headerRow3 As Reporting.Row = New Reporting.Row()
        Dim headerCell7 As Reporting.Cell = New Reporting.Cell()
        Dim headerCell8 As Reporting.Cell = New Reporting.Cell()
        Dim headerCell9 As Reporting.Cell = New Reporting.Cell()
        Dim headerRow4 As Reporting.Row = New Reporting.Row()
        Dim headerCell10 As Reporting.Cell = New Reporting.Cell()
        Dim headerCell11 As Reporting.Cell = New Reporting.Cell()
        Dim headerCell12 As Reporting.Cell = New Reporting.Cell()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FFormat_TableBorderSet))
        Me.StyleManager1 = New DevComponents.DotNetBar.StyleManager(Me._components)
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.TabControl1 = New Norneto.Windows.Forms.TabControl()
        Me.TabPage1 = New Norneto.Windows.Forms.TabPage()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.DataGridView1 = New System.Windows.Forms.DataGridView()
        Me.Column1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column2 = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.Column3 = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.Column4 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.CheckColor = New Norneto.Windows.Forms.CheckBox()
        Me.CheckAll = New Norneto.Windows.Forms.CheckBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.ColorLable = New DevComponents.DotNetBar.LabelX()
        Me.TabPage2 = New Norneto.Windows.Forms.TabPage()
        Me.Report1 = New Reporting.Report()
        Me.BorderButton = New DevComponents.DotNetBar.ButtonX()
        Me.TipLabel = New DevComponents.DotNetBar.LabelX()
        Me.FastSetBorder = New DevComponents.DotNetBar.ButtonX()
        Me.ColorDialog1 = New System.Windows.Forms.ColorDialog()
        Me.NotifyIcon1 = New System.Windows.Forms.NotifyIcon(Me._components)
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me._components)
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.TabControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage2.SuspendLayout()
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
        Me.TableLayoutPanel1.ColumnCount = 4
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 185.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 189.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 103.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.TabControl1, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.BorderButton, 3, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.TipLabel, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.FastSetBorder, 2, 1)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 2
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 89.73214!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 10.26786!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(577, 408)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'TabControl1
        '
        Me.TableLayoutPanel1.SetColumnSpan(Me.TabControl1, 4)
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Cursor = System.Windows.Forms.Cursors.Default
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.Font = New System.Drawing.Font("微软雅黑", 9.0!)
        Me.TabControl1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.TabControl1.Location = New System.Drawing.Point(3, 3)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.Padding = New System.Windows.Forms.Padding(1, 31, 1, 1)
        Me.TabControl1.PaddingEdgesSize = 0
        Me.TabControl1.SelectedFocus = False
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.SelectedTab = Me.TabPage1
        Me.TabControl1.ShowButton = False
        Me.TabControl1.Size = New System.Drawing.Size(571, 360)
        Me.TabControl1.TabIndex = 0
        Me.TabControl1.TabPages.AddRange(New Norneto.Windows.Forms.TabPage() {Me.TabPage1, Me.TabPage2})
        Me.TabControl1.Text = "TabControl1"
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.TableLayoutPanel2)
        Me.TabPage1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabPage1.Location = New System.Drawing.Point(1, 31)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Selected = True
        Me.TabPage1.Size = New System.Drawing.Size(569, 328)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Title = "边框"
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 5
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 83.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 75.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 47.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 132.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.DataGridView1, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.CheckColor, 1, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.CheckAll, 0, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.PictureBox1, 4, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.ColorLable, 2, 1)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 2
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 33.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(569, 328)
        Me.TableLayoutPanel2.TabIndex = 0
        '
        'DataGridView1
        '
        Me.DataGridView1.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.AllCells
        Me.DataGridView1.BackgroundColor = System.Drawing.Color.White
        Me.DataGridView1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Column1, Me.Column2, Me.Column3, Me.Column4})
        Me.DataGridView1.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        Me.TableLayoutPanel2.SetColumnSpan(Me.DataGridView1, 4)
        Me.DataGridView1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridView1.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.DataGridView1.Location = New System.Drawing.Point(6, 6)
        Me.DataGridView1.Margin = New System.Windows.Forms.Padding(6)
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.RowHeadersVisible = False
        Me.DataGridView1.RowHeadersWidth = 10
        Me.DataGridView1.RowTemplate.Height = 23
        Me.DataGridView1.Size = New System.Drawing.Size(325, 283)
        Me.DataGridView1.TabIndex = 13
        '
        'Column1
        '
        Me.Column1.HeaderText = "边框样式"
        Me.Column1.MinimumWidth = 20
        Me.Column1.Name = "Column1"
        Me.Column1.ReadOnly = True
        Me.Column1.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Column1.Width = 45
        '
        'Column2
        '
        Me.Column2.DisplayStyle = System.Windows.Forms.DataGridViewComboBoxDisplayStyle.ComboBox
        Me.Column2.HeaderText = "线型"
        Me.Column2.Items.AddRange(New Object() {"", "", "", "", "", "", "", "", "", "", "", ""})
        Me.Column2.MinimumWidth = 10
        Me.Column2.Name = "Column2"
        Me.Column2.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Column2.Width = 46
        '
        'Column3
        '
        Me.Column3.DisplayStyle = System.Windows.Forms.DataGridViewComboBoxDisplayStyle.ComboBox
        Me.Column3.HeaderText = ""
        Me.Column3.Items.AddRange(New Object() {"", "", "", "", "", "", ""})
        Me.Column3.MinimumWidth = 6
        Me.Column3.Name = "Column3"
        Me.Column3.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Column3.Width = 46
        '
        'Column4
        '
        Me.Column4.HeaderText = "显示"
        Me.Column4.MinimumWidth = 6
        Me.Column4.Name = "Column4"
        Me.Column4.Width = 45
        '
        'CheckColor
        '
        Me.CheckColor.AutoSize = True
        Me.CheckColor.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CheckColor.Location = New System.Drawing.Point(86, 298)
        Me.CheckColor.Name = "CheckColor"
        Me.CheckColor.Size = New System.Drawing.Size(69, 27)
        Me.CheckColor.TabIndex = 2
        Me.CheckColor.Text = ""
        '
        'CheckAll
        '
        Me.CheckAll.AutoSize = True
        Me.CheckAll.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CheckAll.Location = New System.Drawing.Point(3, 298)
        Me.CheckAll.Name = "CheckAll"
        Me.CheckAll.Size = New System.Drawing.Size(77, 27)
        Me.CheckAll.TabIndex = 1
        Me.CheckAll.Text = ""
        '
        'PictureBox1
        '
        Me.PictureBox1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PictureBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PictureBox1.Image = My.Resources.LineStyle
        Me.PictureBox1.Location = New System.Drawing.Point(343, 6)
        Me.PictureBox1.Margin = New System.Windows.Forms.Padding(6)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(220, 283)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox1.TabIndex = 14
        Me.PictureBox1.TabStop = False
        '
        'ColorLable
        '
        '
        '
        '
        Me.ColorLable.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ColorLable.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ColorLable.Location = New System.Drawing.Point(161, 298)
        Me.ColorLable.Name = "ColorLable"
        Me.ColorLable.Size = New System.Drawing.Size(41, 27)
        Me.ColorLable.TabIndex = 16
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.Report1)
        Me.TabPage2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabPage2.Location = New System.Drawing.Point(1, 31)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Size = New System.Drawing.Size(569, 328)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Title = "底纹"
        '
        'Report1
        '
        Me.Report1.ResizeColumns = False
        Me.Report1.ResizeRows = False
        Me.Report1.BackColor = System.Drawing.Color.White
        Me.Report1.BorderColor = System.Drawing.Color.Gainsboro
        reportColumn1.Name = ""
        reportColumn1.Width = 73
        reportColumn2.CellValueType = Reporting.ColumnValueType.Image
        reportColumn2.Name = ""
        reportColumn2.Width = 66
        reportColumn3.CellValueType = Reporting.ColumnValueType.Image
        reportColumn3.Name = ""
        reportColumn3.Width = 45
        Me.Report1.Columns.AddRange(New Reporting.Column() {reportColumn1, reportColumn2, reportColumn3})
        detailCell1.Value = ""
        detailCell2.ForeColor = System.Drawing.Color.White
        detailCell3.DrawMode = Reporting.CellDrawMode.Custom
        detailCell3.ForeColor = System.Drawing.Color.Red
        detailCell3.ReadOnly = False
        detailRow1.Cells.AddRange(New Reporting.Cell() {detailCell1, detailCell2, detailCell3})
        detailRow1.Height = 30
        detailCell4.Value = ""
        detailCell5.ForeColor = System.Drawing.Color.White
        detailCell6.DrawMode = Reporting.CellDrawMode.Custom
        detailCell6.ReadOnly = False
        detailRow2.Cells.AddRange(New Reporting.Cell() {detailCell4, detailCell5, detailCell6})
        detailRow2.Height = 30
        detailCell7.Value = ""
        detailCell8.ForeColor = System.Drawing.Color.White
        detailCell9.DrawMode = Reporting.CellDrawMode.Custom
        detailCell9.ReadOnly = False
        detailRow3.Cells.AddRange(New Reporting.Cell() {detailCell7, detailCell8, detailCell9})
        detailRow3.Height = 30
        Me.Report1.DetailRows.AddRange(New Reporting.Row() {detailRow1, detailRow2, detailRow3})
        Me.Report1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Report1.Font = New System.Drawing.Font("微软雅黑", 8.0!)
        headerCell1.Alignment = System.Drawing.StringAlignment.Center
        headerCell1.Value = "边框样式"
        headerCell2.Alignment = System.Drawing.StringAlignment.Center
        headerCell2.Value = ""
        headerCell3.Alignment = System.Drawing.StringAlignment.Center
        headerCell3.Value = "显示"
        headerRow1.Cells.AddRange(New Reporting.Cell() {headerCell1, headerCell2, headerCell3})
        headerRow1.Height = 30
        headerCell4.Value = ""
        headerCell5.Font = New System.Drawing.Font("微软雅黑", 1.0!)
        headerCell5.ForeColor = System.Drawing.Color.White
        headerCell5.FormatString = ""
        headerCell6.DrawMode = Reporting.CellDrawMode.Custom
        headerCell6.ReadOnly = False
        headerCell6.Value = ""
        headerRow2.Cells.AddRange(New Reporting.Cell() {headerCell4, headerCell5, headerCell6})
        headerRow2.Height = 30
        headerCell7.Value = ""
        headerCell8.Font = New System.Drawing.Font("微软雅黑", 1.0!)
        headerCell8.ForeColor = System.Drawing.Color.White
        headerCell8.FormatString = ""
        headerCell9.DrawMode = Reporting.CellDrawMode.Custom
        headerCell9.ReadOnly = False
        headerCell9.Value = ""
        headerRow3.Cells.AddRange(New Reporting.Cell() {headerCell7, headerCell8, headerCell9})
        headerRow3.Height = 30
        headerCell10.Value = ""
        headerCell11.Font = New System.Drawing.Font("微软雅黑", 1.0!)
        headerCell11.ForeColor = System.Drawing.Color.White
        headerCell11.FormatString = ""
        headerCell12.DrawMode = Reporting.CellDrawMode.Custom
        headerCell12.ReadOnly = False
        headerCell12.Value = ""
        headerRow4.Cells.AddRange(New Reporting.Cell() {headerCell10, headerCell11, headerCell12})
        headerRow4.Height = 30
        Me.Report1.HeaderRows.AddRange(New Reporting.Row() {headerRow1, headerRow2, headerRow3, headerRow4})
        Me.Report1.Location = New System.Drawing.Point(0, 0)
        Me.Report1.Name = "Report1"
        Me.Report1.PrintMargins = New System.Drawing.Printing.Margins(50, 50, 50, 50)
        Me.Report1.ReadOnly = False
        Me.Report1.ShowFixedLine = False
        Me.Report1.ShowSeriesHeader = False
        Me.Report1.Size = New System.Drawing.Size(569, 328)
        Me.Report1.TabIndex = 3
        Me.Report1.Text = "Report1"
        '
        'BorderButton
        '
        Me.BorderButton.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.BorderButton.Dock = System.Windows.Forms.DockStyle.Fill
        Me.BorderButton.Font = New System.Drawing.Font("微软雅黑", 9.0!)
        Me.BorderButton.Location = New System.Drawing.Point(480, 369)
        Me.BorderButton.Name = "BorderButton"
        Me.BorderButton.Size = New System.Drawing.Size(94, 36)
        Me.BorderButton.Style = DevComponents.DotNetBar.eDotNetBarStyle.OfficeMobile2014
        Me.BorderButton.Symbol = ""
        Me.BorderButton.SymbolSize = 10.0!
        Me.BorderButton.TabIndex = 1
        Me.BorderButton.Text = ""
        '
        'TipLabel
        '
        '
        '
        '
        Me.TipLabel.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.TableLayoutPanel1.SetColumnSpan(Me.TipLabel, 2)
        Me.TipLabel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TipLabel.Location = New System.Drawing.Point(3, 369)
        Me.TipLabel.Name = "TipLabel"
        Me.TipLabel.Size = New System.Drawing.Size(368, 36)
        Me.TipLabel.TabIndex = 2
        '
        'FastSetBorder
        '
        Me.FastSetBorder.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.FastSetBorder.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FastSetBorder.Font = New System.Drawing.Font("微软雅黑", 9.0!)
        Me.FastSetBorder.Location = New System.Drawing.Point(377, 369)
        Me.FastSetBorder.Name = "FastSetBorder"
        Me.FastSetBorder.Size = New System.Drawing.Size(97, 36)
        Me.FastSetBorder.Style = DevComponents.DotNetBar.eDotNetBarStyle.OfficeMobile2014
        Me.FastSetBorder.Symbol = ""
        Me.FastSetBorder.SymbolSize = 12.0!
        Me.FastSetBorder.TabIndex = 3
        Me.FastSetBorder.Text = ""
        '
        'NotifyIcon1
        '
        Me.NotifyIcon1.BalloonTipIcon = System.Windows.Forms.ToolTipIcon.Info
        Me.NotifyIcon1.Icon = CType(resources.GetObject("NotifyIcon1.Icon"), System.Drawing.Icon)
        Me.NotifyIcon1.Text = ""
        '
        'FFormat_TableBorderSet
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(120.0!, 120.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(577, 408)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.DoubleBuffered = True
        Me.EnableGlass = False
        Me.Font = New System.Drawing.Font("微软雅黑", 8.0!)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FFormat_TableBorderSet"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = ""
        Me.TableLayoutPanel1.ResumeLayout(False)
        CType(Me.TabControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage2.ResumeLayout(False)
        CType(Me.Report1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents BorderButton As DevComponents.DotNetBar.ButtonX


End Class
