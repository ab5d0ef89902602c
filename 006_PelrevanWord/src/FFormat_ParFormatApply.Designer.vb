Imports Reporting
Imports Norneto.Windows.Forms

Partial Class FFormat_ParFormatApply
    Inherits DevComponents.DotNetBar.Office2007Form

    Private _components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me._components = New System.ComponentModel.Container()
        Dim Column1 As Reporting.Column = New Reporting.Column()
        Dim Column2 As Reporting.Column = New Reporting.Column()
        Dim Column3 As Reporting.Column = New Reporting.Column()
        Dim Column4 As Reporting.Column = New Reporting.Column()
        Dim Row1 As Reporting.Row = New Reporting.Row()
        Dim Cell1 As Reporting.Cell = New Reporting.Cell()
        Dim Cell2 As Reporting.Cell = New Reporting.Cell()
        Dim Cell3 As Reporting.Cell = New Reporting.Cell()
        Dim Cell4 As Reporting.Cell = New Reporting.Cell()
        Dim Row2 As Reporting.Row = New Reporting.Row()
        Dim Cell5 As Reporting.Cell = New Reporting.Cell()
        Dim Cell6 As Reporting.Cell = New Reporting.Cell()
        Dim Cell7 As Reporting.Cell = New Reporting.Cell()
        Dim Cell8 As Reporting.Cell = New Reporting.Cell()
        Dim Column5 As Reporting.Column = New Reporting.Column()
        Dim Column6 As Reporting.Column = New Reporting.Column()
        Dim Column7 As Reporting.Column = New Reporting.Column()
        Dim Column8 As Reporting.Column = New Reporting.Column()
        Dim Column9 As Reporting.Column = New Reporting.Column()
        Dim Column10 As Reporting.Column = New Reporting.Column()
        Dim Column11 As Reporting.Column = New Reporting.Column()
        Dim Row3 As Reporting.Row = New Reporting.Row()
        Dim Cell9 As Reporting.Cell = New Reporting.Cell()
        Dim Cell10 As Reporting.Cell = New Reporting.Cell()
        Dim Cell11 As Reporting.Cell = New Reporting.Cell()
        Dim Cell12 As Reporting.Cell = New Reporting.Cell()
        Dim Cell13 As Reporting.Cell = New Reporting.Cell()
        Dim Cell14 As Reporting.Cell = New Reporting.Cell()
        Dim Cell15 As Reporting.Cell = New Reporting.Cell()
        Dim Row4 As Reporting.Row = New Reporting.Row()
        Dim Cell16 As Reporting.Cell = New Reporting.Cell()
        Dim Cell17 As Reporting.Cell = New Reporting.Cell()
        Dim Cell18 As Reporting.Cell = New Reporting.Cell()
        Dim Cell19 As Reporting.Cell = New Reporting.Cell()
        Dim Cell20 As Reporting.Cell = New Reporting.Cell()
        Dim Cell21 As Reporting.Cell = New Reporting.Cell()
        Dim Cell22 As Reporting.Cell = New Reporting.Cell()
        Me.StyleManager1 = New DevComponents.DotNetBar.StyleManager(Me._components)
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.TabControl1 = New Norneto.Windows.Forms.TabControl()
        Me.TabPage1 = New Norneto.Windows.Forms.TabPage()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.Report1 = New Reporting.Report()
        Me.AutoLoadWordStyle = New Norneto.Windows.Forms.CheckBox()
        Me.TabPage2 = New Norneto.Windows.Forms.TabPage()
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel()
        Me.NumisAutoList = New Norneto.Windows.Forms.CheckBox()
        Me.Report2 = New Reporting.Report()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.ComboBox1 = New System.Windows.Forms.ComboBox()
        Me.Tip = New DevComponents.DotNetBar.LabelX()
        Me.ButtonX1 = New DevComponents.DotNetBar.ButtonX()
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.TabControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        CType(Me.Report1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage2.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()
        CType(Me.Report2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'StyleManager1
        '
        Me.StyleManager1.ManagerStyle = DevComponents.DotNetBar.eStyle.Office2016
        Me.StyleManager1.MetroColorParameters = New DevComponents.DotNetBar.Metro.ColorTables.MetroColorGeneratorParameters(System.Drawing.Color.White, GetAccentColor())
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 82.10863!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 17.89137!))
        Me.TableLayoutPanel1.Controls.Add(Me.TabControl1, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Panel1, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.ButtonX1, 1, 1)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel1.Name = LookupString(48898)
        Me.TableLayoutPanel1.RowCount = 2
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 46.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 22.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(657, 499)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'TabControl1
        '
        Me.TableLayoutPanel1.SetColumnSpan(Me.TabControl1, 2)
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Cursor = System.Windows.Forms.Cursors.Default
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.TabControl1.Location = New System.Drawing.Point(3, 3)
        Me.TabControl1.Name = LookupString(51334)
        Me.TabControl1.Padding = New System.Windows.Forms.Padding(1, 31, 1, 1)
        Me.TabControl1.PaddingEdgesSize = 0
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.SelectedTab = Me.TabPage1
        Me.TabControl1.ShowButton = False
        Me.TabControl1.Size = New System.Drawing.Size(651, 447)
        Me.TabControl1.TabIndex = 1
        Me.TabControl1.TabPages.AddRange(New Norneto.Windows.Forms.TabPage() {Me.TabPage1, Me.TabPage2})
        Me.TabControl1.Text = LookupString(51334)
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.TableLayoutPanel2)
        Me.TabPage1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabPage1.Location = New System.Drawing.Point(1, 31)
        Me.TabPage1.Name = LookupString(92140)
        Me.TabPage1.Selected = True
        Me.TabPage1.Size = New System.Drawing.Size(649, 415)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Title = LookupString(98744)
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 2
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.Report1, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.AutoLoadWordStyle, 0, 1)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel2.Name = LookupString(47802)
        Me.TableLayoutPanel2.RowCount = 2
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 34.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(649, 415)
        Me.TableLayoutPanel2.TabIndex = 3
        '
        'Report1
        '
        Me.Report1.AllowOrder = False
        Me.Report1.AllowUserDropColumn = False
        Me.Report1.AllowResizeRows = False
        Me.Report1.BackColor = System.Drawing.Color.White
        Column1.ValueType = Reporting.ColumnValueType.Number
        Column1.Name = LookupString(47402)
        Column1.Width = 30
        Column2.Name = LookupString(47420)
        Column2.Width = 59
        Column3.Name = LookupString(47456)
        Column3.Width = 197
        Column4.Name = LookupString(47474)
        Column4.Width = 206
        Me.Report1.Columns.AddRange(New Reporting.Column() {Column1, Column2, Column3, Column4})
        Me.TableLayoutPanel2.SetColumnSpan(Me.Report1, 2)
        Cell1.BackColor = System.Drawing.Color.Azure
        Cell1.DrawMode = Reporting.CellDrawMode.RowNumber
        Cell1.DataField = LookupString(98758)
        Cell1.Font = New System.Drawing.Font(CStr(LookupString(46974)), 9.0!)
        Cell1.ReadOnly = False
        Cell2.Alignment = System.Drawing.StringAlignment.Center
        Cell2.DataField = LookupString(98778)
        Cell2.Font = New System.Drawing.Font(CStr(LookupString(46974)), 9.0!)
        Cell3.DataField = LookupString(98802)
        Cell3.Font = New System.Drawing.Font(CStr(LookupString(46974)), 9.0!)
        Cell3.ReadOnly = False
        Cell4.DataField = LookupString(48818)
        Cell4.Font = New System.Drawing.Font(CStr(LookupString(46974)), 9.0!)
        Row1.Cells.AddRange(New Reporting.Cell() {Cell1, Cell2, Cell3, Cell4})
        Row1.Height = 28
        Me.Report1.DetailRows.AddRange(New Reporting.Row() {Row1})
        Me.Report1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Report1.Font = New System.Drawing.Font(CStr(LookupString(46974)), 7.5!)
        Cell5.BackColor = System.Drawing.Color.Azure
        Cell5.Font = New System.Drawing.Font(CStr(LookupString(46974)), 9.0!)
        Cell6.Alignment = System.Drawing.StringAlignment.Center
        Cell6.BackColor = System.Drawing.Color.Azure
        Cell6.Font = New System.Drawing.Font(CStr(LookupString(46974)), 9.0!)
        Cell6.Value = LookupString(98824)
        Cell7.Alignment = System.Drawing.StringAlignment.Center
        Cell7.BackColor = System.Drawing.Color.Azure
        Cell7.Font = New System.Drawing.Font(CStr(LookupString(46974)), 9.0!)
        Cell7.Value = LookupString(84992)
        Cell8.Alignment = System.Drawing.StringAlignment.Center
        Cell8.BackColor = System.Drawing.Color.Azure
        Cell8.Font = New System.Drawing.Font(CStr(LookupString(46974)), 9.0!)
        Cell8.Value = LookupString(48872)
        Row2.Cells.AddRange(New Reporting.Cell() {Cell5, Cell6, Cell7, Cell8})
        Row2.Height = 28
        Me.Report1.HeaderRows.AddRange(New Reporting.Row() {Row2})
        Me.Report1.Location = New System.Drawing.Point(6, 6)
        Me.Report1.Margin = New System.Windows.Forms.Padding(6)
        Me.Report1.Name = LookupString(47736)
        Me.Report1.PrintMargins = New System.Drawing.Printing.Margins(50, 50, 50, 50)
        Me.Report1.ReadOnly = False
        Me.Report1.ShowSeriesHeader = False
        Me.Report1.Size = New System.Drawing.Size(637, 369)
        Me.Report1.TabIndex = 3
        Me.Report1.Text = LookupString(47736)
        '
        'AutoLoadWordStyle
        '
        Me.AutoLoadWordStyle.AutoSize = True
        Me.AutoLoadWordStyle.Dock = System.Windows.Forms.DockStyle.Fill
        Me.AutoLoadWordStyle.Font = New System.Drawing.Font(CStr(LookupString(46974)), 9.0!)
        Me.AutoLoadWordStyle.Location = New System.Drawing.Point(3, 384)
        Me.AutoLoadWordStyle.Name = LookupString(98832)
        Me.AutoLoadWordStyle.Size = New System.Drawing.Size(318, 28)
        Me.AutoLoadWordStyle.TabIndex = 4
        Me.AutoLoadWordStyle.Text = LookupString(98870)
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.TableLayoutPanel3)
        Me.TabPage2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabPage2.Location = New System.Drawing.Point(1, 31)
        Me.TabPage2.Name = LookupString(92168)
        Me.TabPage2.Size = New System.Drawing.Size(649, 415)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Title = LookupString(98886)
        '
        'TableLayoutPanel3
        '
        Me.TableLayoutPanel3.ColumnCount = 1
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel3.Controls.Add(Me.NumisAutoList, 0, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.Report2, 0, 0)
        Me.TableLayoutPanel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel3.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel3.Name = LookupString(50682)
        Me.TableLayoutPanel3.RowCount = 2
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 34.0!))
        Me.TableLayoutPanel3.Size = New System.Drawing.Size(649, 415)
        Me.TableLayoutPanel3.TabIndex = 5
        '
        'NumisAutoList
        '
        Me.NumisAutoList.AutoSize = True
        Me.NumisAutoList.Dock = System.Windows.Forms.DockStyle.Fill
        Me.NumisAutoList.Font = New System.Drawing.Font(CStr(LookupString(46974)), 9.0!)
        Me.NumisAutoList.Location = New System.Drawing.Point(3, 384)
        Me.NumisAutoList.Name = LookupString(98904)
        Me.NumisAutoList.Size = New System.Drawing.Size(643, 28)
        Me.NumisAutoList.TabIndex = 5
        Me.NumisAutoList.Text = LookupString(98934)
        '
        'Report2
        '
        Me.Report2.AllowOrder = False
        Me.Report2.AllowUserDropColumn = False
        Me.Report2.AllowResizeRows = False
        Me.Report2.BackColor = System.Drawing.Color.White
        Column5.ValueType = Reporting.ColumnValueType.Number
        Column5.Name = LookupString(47402)
        Column5.Width = 30
        Column6.Name = LookupString(47420)
        Column6.Width = 63
        Column7.Name = LookupString(53666)
        Column7.Width = 77
        Column8.Name = LookupString(47474)
        Column8.Width = 73
        Column9.Name = LookupString(47384)
        Column9.Width = 74
        Column10.Name = LookupString(47456)
        Column10.Width = 165
        Column11.Name = LookupString(47438)
        Column11.Width = 164
        Me.Report2.Columns.AddRange(New Reporting.Column() {Column5, Column6, Column7, Column8, Column9, Column10, Column11})
        Cell9.BackColor = System.Drawing.Color.Azure
        Cell9.DrawMode = Reporting.CellDrawMode.RowNumber
        Cell9.DataField = LookupString(98758)
        Cell9.Font = New System.Drawing.Font(CStr(LookupString(46974)), 9.0!)
        Cell9.ReadOnly = False
        Cell9.Value = 0.0R
        Cell10.Alignment = System.Drawing.StringAlignment.Center
        Cell10.DataField = LookupString(98778)
        Cell10.Font = New System.Drawing.Font(CStr(LookupString(46974)), 9.0!)
        Cell11.Alignment = System.Drawing.StringAlignment.Center
        Cell11.DataField = LookupString(98042)
        Cell11.ReadOnly = False
        Cell12.Alignment = System.Drawing.StringAlignment.Center
        Cell12.DataField = LookupString(58798)
        Cell12.DataSourceName = LookupString(98952)
        Cell12.ReadOnly = False
        Cell13.Alignment = System.Drawing.StringAlignment.Center
        Cell13.DataField = LookupString(98970)
        Cell13.ReadOnly = False
        Cell14.DataField = LookupString(98802)
        Cell14.Font = New System.Drawing.Font(CStr(LookupString(46974)), 9.0!)
        Cell14.ReadOnly = False
        Cell15.BackColor = System.Drawing.Color.Azure
        Cell15.DataField = LookupString(48818)
        Cell15.Font = New System.Drawing.Font(CStr(LookupString(46974)), 8.0!)
        Row3.Cells.AddRange(New Reporting.Cell() {Cell9, Cell10, Cell11, Cell12, Cell13, Cell14, Cell15})
        Row3.Height = 28
        Me.Report2.DetailRows.AddRange(New Reporting.Row() {Row3})
        Me.Report2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Report2.FixedColumnCount = 2
        Me.Report2.Font = New System.Drawing.Font(CStr(LookupString(46974)), 9.0!)
        Cell16.BackColor = System.Drawing.Color.Azure
        Cell16.Font = New System.Drawing.Font(CStr(LookupString(46974)), 9.0!)
        Cell17.Alignment = System.Drawing.StringAlignment.Center
        Cell17.BackColor = System.Drawing.Color.Azure
        Cell17.Font = New System.Drawing.Font(CStr(LookupString(46974)), 9.0!)
        Cell17.Value = LookupString(98824)
        Cell18.Alignment = System.Drawing.StringAlignment.Center
        Cell18.BackColor = System.Drawing.Color.Azure
        Cell18.Font = New System.Drawing.Font(CStr(LookupString(46974)), 9.0!)
        Cell18.Value = LookupString(98082)
        Cell19.Alignment = System.Drawing.StringAlignment.Center
        Cell19.BackColor = System.Drawing.Color.Azure
        Cell19.Font = New System.Drawing.Font(CStr(LookupString(46974)), 9.0!)
        Cell19.Value = LookupString(98988)
        Cell20.Alignment = System.Drawing.StringAlignment.Center
        Cell20.BackColor = System.Drawing.Color.Azure
        Cell20.Font = New System.Drawing.Font(CStr(LookupString(46974)), 9.0!)
        Cell20.Value = LookupString(98092)
        Cell21.Alignment = System.Drawing.StringAlignment.Center
        Cell21.BackColor = System.Drawing.Color.Azure
        Cell21.Font = New System.Drawing.Font(CStr(LookupString(46974)), 9.0!)
        Cell21.Value = LookupString(99000)
        Cell22.Alignment = System.Drawing.StringAlignment.Center
        Cell22.BackColor = System.Drawing.Color.Azure
        Cell22.Font = New System.Drawing.Font(CStr(LookupString(46974)), 9.0!)
        Cell22.Value = LookupString(48872)
        Row4.Cells.AddRange(New Reporting.Cell() {Cell16, Cell17, Cell18, Cell19, Cell20, Cell21, Cell22})
        Row4.Height = 28
        Me.Report2.HeaderRows.AddRange(New Reporting.Row() {Row4})
        Me.Report2.Location = New System.Drawing.Point(6, 6)
        Me.Report2.Margin = New System.Windows.Forms.Padding(6)
        Me.Report2.Name = LookupString(48880)
        Me.Report2.PrintMargins = New System.Drawing.Printing.Margins(50, 50, 50, 50)
        Me.Report2.ReadOnly = False
        Me.Report2.ShowSeriesHeader = False
        Me.Report2.Size = New System.Drawing.Size(637, 369)
        Me.Report2.TabIndex = 4
        Me.Report2.Text = LookupString(48880)
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.ComboBox1)
        Me.Panel1.Controls.Add(Me.Tip)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(3, 456)
        Me.Panel1.Name = LookupString(83842)
        Me.Panel1.Size = New System.Drawing.Size(533, 40)
        Me.Panel1.TabIndex = 4
        '
        'ComboBox1
        '
        Me.ComboBox1.Font = New System.Drawing.Font(CStr(LookupString(46974)), 9.0!)
        Me.ComboBox1.FormattingEnabled = True
        Me.ComboBox1.ItemHeight = 19
        Me.ComboBox1.Location = New System.Drawing.Point(339, 8)
        Me.ComboBox1.Margin = New System.Windows.Forms.Padding(0)
        Me.ComboBox1.Name = LookupString(92048)
        Me.ComboBox1.Size = New System.Drawing.Size(166, 27)
        Me.ComboBox1.TabIndex = 6
        Me.ComboBox1.Visible = False
        '
        'Tip
        '
        Me.Tip.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Tip.Dock = System.Windows.Forms.DockStyle.Left
        Me.Tip.Font = New System.Drawing.Font(CStr(LookupString(93876)), 8.0!)
        Me.Tip.Location = New System.Drawing.Point(0, 0)
        Me.Tip.Margin = New System.Windows.Forms.Padding(6)
        Me.Tip.Name = LookupString(56552)
        Me.Tip.Size = New System.Drawing.Size(330, 40)
        Me.Tip.TabIndex = 5
        '
        'ButtonX1
        '
        Me.ButtonX1.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.ButtonX1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ButtonX1.Font = New System.Drawing.Font(CStr(LookupString(46974)), 9.0!)
        Me.ButtonX1.Location = New System.Drawing.Point(542, 456)
        Me.ButtonX1.Name = LookupString(51062)
        Me.ButtonX1.Size = New System.Drawing.Size(112, 40)
        Me.ButtonX1.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.ButtonX1.Symbol = LookupString(54338)
        Me.ButtonX1.SymbolSize = 10.0!
        Me.ButtonX1.TabIndex = 2
        Me.ButtonX1.Text = LookupString(94060)
        '
        'FFormat_ParFormatApply
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(120.0!, 120.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(657, 499)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.DoubleBuffered = True
        Me.EnableGlass = False
        Me.Font = New System.Drawing.Font(CStr(LookupString(46974)), 9.0!)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = LookupString(99012)
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = LookupString(30748)
        Me.TableLayoutPanel1.ResumeLayout(False)
        CType(Me.TabControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        CType(Me.Report1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage2.ResumeLayout(False)
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.TableLayoutPanel3.PerformLayout()
        CType(Me.Report2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TabControl1 As Norneto.Windows.Forms.TabControl

    'TabPage1
    Friend WithEvents TabPage1 As Norneto.Windows.Forms.TabPage
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Report1 As Reporting.Report
    Friend WithEvents AutoLoadWordStyle As Norneto.Windows.Forms.CheckBox

    'TabPage2
    Friend WithEvents TabPage2 As Norneto.Windows.Forms.TabPage
    Friend WithEvents Report2 As Reporting.Report
    Friend WithEvents NumisAutoList As Norneto.Windows.Forms.CheckBox

    Friend WithEvents Tip As DevComponents.DotNetBar.LabelX

    '按钮

    Friend WithEvents StyleManager1 As DevComponents.DotNetBar.StyleManager
End Class
