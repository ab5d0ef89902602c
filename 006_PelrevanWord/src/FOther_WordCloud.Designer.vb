<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FOther_WordCloud
    Inherits DevComponents.DotNetBar.Office2007Form

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim Column1 As Reporting.Column = New Reporting.Column()
        Dim Column2 As Reporting.Column = New Reporting.Column()
        Dim Row1 As Reporting.Row = New Reporting.Row()
        Dim Cell1 As Reporting.Cell = New Reporting.Cell()
        Dim Cell2 As Reporting.Cell = New Reporting.Cell()
        Dim Row2 As Reporting.Row = New Reporting.Row()
        Dim Cell3 As Reporting.Cell = New Reporting.Cell()
        Dim Cell4 As Reporting.Cell = New Reporting.Cell()
        Me.StyleManager1 = New DevComponents.DotNetBar.StyleManager(Me.components)
        Me.Report1 = New Reporting.Report()
        Me.ExpandableSplitter1 = New DevComponents.DotNetBar.ExpandableSplitter()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.ButtonX1 = New DevComponents.DotNetBar.ButtonX()
        Me.IntegerInput1 = New DevComponents.Editors.IntegerInput()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.LabelX2 = New DevComponents.DotNetBar.LabelX()
        Me.LabelX1 = New DevComponents.DotNetBar.LabelX()
        CType(Me.Report1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.IntegerInput1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'StyleManager1
        '
        Me.StyleManager1.ManagerStyle = CType(13, DevComponents.DotNetBar.eStyle)
        Me.StyleManager1.MetroColorParameters = New DevComponents.DotNetBar.Metro.ColorTables.MetroColorGeneratorParameters(System.Drawing.Color.White, System.Drawing.Color.SteelBlue)
        '
        'Report1
        '
        Me.Report1.AllowOrder = False
        Me.Report1.AllowUserToResizeRows = False
        Me.Report1.BackColor = System.Drawing.Color.White
        Column1.ColumnName = CStr(ResourceLookup.ResourceStrings.BoxInt(47384))
        Column1.Width = 156
        Column2.CellValueType = CType(2, Reporting.ColumnValueType)
        Column2.ColumnName = CStr(ResourceLookup.ResourceStrings.BoxInt(47402))
        Column2.Width = 86
        Me.Report1.Columns.AddRange(New Reporting.Column() {Column1, Column2})
        Cell1.DataField = CStr(ResourceLookup.ResourceStrings.BoxInt(113122))
        Cell1.DataSourceName = ""
        Cell1.Font = New System.Drawing.Font(CStr(ResourceLookup.ResourceStrings.BoxInt(62798)), 8.0F)
        Cell1.FormatString = ""
        Cell1.TextFormat = CType(3, Reporting.TextFormat)
        Cell2.DataField = CStr(ResourceLookup.ResourceStrings.BoxInt(113136))
        Cell2.Font = New System.Drawing.Font(CStr(ResourceLookup.ResourceStrings.BoxInt(62798)), 8.0F)
        Cell2.TextFormat = CType(5, Reporting.TextFormat)
        Row1.Cells.AddRange(New Reporting.Cell() {Cell1, Cell2})
        Row1.Height = 25
        Me.Report1.DetailRows.AddRange(New Reporting.Row() {Row1})
        Me.Report1.Dock = System.Windows.Forms.DockStyle.Left
        Me.Report1.Font = New System.Drawing.Font(CStr(ResourceLookup.ResourceStrings.BoxInt(46974)), 8.0F)
        Cell3.Alignment = System.Drawing.StringAlignment.Center
        Cell3.BackColor = System.Drawing.Color.LightCyan
        Cell3.Font = New System.Drawing.Font(CStr(ResourceLookup.ResourceStrings.BoxInt(62798)), 8.0F, System.Drawing.FontStyle.Bold)
        Cell3.Value = ResourceLookup.ResourceStrings.BoxInt(113152)
        Cell4.Alignment = System.Drawing.StringAlignment.Center
        Cell4.BackColor = System.Drawing.Color.LightCyan
        Cell4.Font = New System.Drawing.Font(CStr(ResourceLookup.ResourceStrings.BoxInt(62798)), 8.0F, System.Drawing.FontStyle.Bold)
        Cell4.Value = ResourceLookup.ResourceStrings.BoxInt(113160)
        Row2.Cells.AddRange(New Reporting.Cell() {Cell3, Cell4})
        Row2.Height = 25
        Me.Report1.HeaderRows.AddRange(New Reporting.Row() {Row2})
        Me.Report1.Location = New System.Drawing.Point(0, 0)
        Me.Report1.Margin = New System.Windows.Forms.Padding(4)
        Me.Report1.Name = CStr(ResourceLookup.ResourceStrings.BoxInt(47736))
        Me.Report1.PrintLandscape = True
        Me.Report1.PrintMargins = New System.Drawing.Printing.Margins(50, 50, 50, 50)
        Me.Report1.ReadOnly = False
        Me.Report1.ShowGroupExpand = True
        Me.Report1.ShowSeriesHeader = False
        Me.Report1.Size = New System.Drawing.Size(297, 671)
        Me.Report1.TabIndex = 5
        Me.Report1.Text = CStr(ResourceLookup.ResourceStrings.BoxInt(47736))
        '
        'ExpandableSplitter1
        '
        Me.ExpandableSplitter1.BackColor = System.Drawing.Color.White
        Me.ExpandableSplitter1.BackColor2 = System.Drawing.Color.FromArgb(204, 204, 204)
        Me.ExpandableSplitter1.BackColor2SchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.ExpandableSplitter1.BackColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandableSplitter1.ExpandFillColor = System.Drawing.Color.FromArgb(204, 204, 204)
        Me.ExpandableSplitter1.ExpandFillColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.ExpandableSplitter1.ExpandLineColor = System.Drawing.Color.Black
        Me.ExpandableSplitter1.ExpandLineColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.ExpandableSplitter1.ForeColor = System.Drawing.Color.Black
        Me.ExpandableSplitter1.GripDarkColor = System.Drawing.Color.Black
        Me.ExpandableSplitter1.GripDarkColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.ExpandableSplitter1.GripLightColor = System.Drawing.Color.FromArgb(241, 241, 241)
        Me.ExpandableSplitter1.GripLightColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarBackground
        Me.ExpandableSplitter1.HotBackColor = System.Drawing.Color.SteelBlue
        Me.ExpandableSplitter1.HotBackColor2 = System.Drawing.Color.Empty
        Me.ExpandableSplitter1.HotBackColor2SchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemPressedBackground2
        Me.ExpandableSplitter1.HotBackColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemPressedBackground
        Me.ExpandableSplitter1.HotExpandFillColor = System.Drawing.Color.FromArgb(204, 204, 204)
        Me.ExpandableSplitter1.HotExpandFillColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.ExpandableSplitter1.HotExpandLineColor = System.Drawing.Color.Black
        Me.ExpandableSplitter1.HotExpandLineColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.ExpandableSplitter1.HotGripDarkColor = System.Drawing.Color.FromArgb(204, 204, 204)
        Me.ExpandableSplitter1.HotGripDarkColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.ExpandableSplitter1.HotGripLightColor = System.Drawing.Color.FromArgb(241, 241, 241)
        Me.ExpandableSplitter1.HotGripLightColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarBackground
        Me.ExpandableSplitter1.Location = New System.Drawing.Point(297, 0)
        Me.ExpandableSplitter1.Name = CStr(ResourceLookup.ResourceStrings.BoxInt(52492))
        Me.ExpandableSplitter1.Size = New System.Drawing.Size(7, 671)
        Me.ExpandableSplitter1.Style = DevComponents.DotNetBar.eSplitterStyle.Office2007
        Me.ExpandableSplitter1.TabIndex = 6
        Me.ExpandableSplitter1.TabStop = False
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 4
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 441.0F))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 108.0F))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 89.0F))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0F))
        Me.TableLayoutPanel1.Controls.Add(Me.ButtonX1, 3, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.IntegerInput1, 2, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.PictureBox1, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.LabelX2, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.LabelX1, 1, 1)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(304, 0)
        Me.TableLayoutPanel1.Margin = New System.Windows.Forms.Padding(4)
        Me.TableLayoutPanel1.Name = CStr(ResourceLookup.ResourceStrings.BoxInt(48898))
        Me.TableLayoutPanel1.RowCount = 2
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 93.44262F))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 6.557377F))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(768, 671)
        Me.TableLayoutPanel1.TabIndex = 8
        '
        'ButtonX1
        '
        Me.ButtonX1.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.ButtonX1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ButtonX1.Location = New System.Drawing.Point(642, 630)
        Me.ButtonX1.Margin = New System.Windows.Forms.Padding(4)
        Me.ButtonX1.Name = CStr(ResourceLookup.ResourceStrings.BoxInt(51062))
        Me.ButtonX1.Size = New System.Drawing.Size(122, 37)
        Me.ButtonX1.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.ButtonX1.Symbol = CStr(ResourceLookup.ResourceStrings.BoxInt(54338))
        Me.ButtonX1.SymbolSize = 10.0F
        Me.ButtonX1.TabIndex = 2
        Me.ButtonX1.Text = CStr(ResourceLookup.ResourceStrings.BoxInt(113168))
        '
        'IntegerInput1
        '
        Me.IntegerInput1.BackgroundStyle.Class = CStr(ResourceLookup.ResourceStrings.BoxInt(47840))
        Me.IntegerInput1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.IntegerInput1.ButtonFreeText.Shortcut = DevComponents.DotNetBar.eShortcut.F2
        Me.IntegerInput1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.IntegerInput1.Location = New System.Drawing.Point(553, 643)
        Me.IntegerInput1.Margin = New System.Windows.Forms.Padding(4)
        Me.IntegerInput1.MaxValue = 50
        Me.IntegerInput1.MinValue = 1
        Me.IntegerInput1.Name = CStr(ResourceLookup.ResourceStrings.BoxInt(85226))
        Me.IntegerInput1.ShowUpDown = True
        Me.IntegerInput1.Size = New System.Drawing.Size(81, 24)
        Me.IntegerInput1.TabIndex = 4
        Me.IntegerInput1.Value = 20
        '
        'PictureBox1
        '
        Me.TableLayoutPanel1.SetColumnSpan(Me.PictureBox1, 4)
        Me.PictureBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PictureBox1.Location = New System.Drawing.Point(4, 4)
        Me.PictureBox1.Margin = New System.Windows.Forms.Padding(4)
        Me.PictureBox1.Name = CStr(ResourceLookup.ResourceStrings.BoxInt(86206))
        Me.PictureBox1.Size = New System.Drawing.Size(760, 618)
        Me.PictureBox1.TabIndex = 1
        Me.PictureBox1.TabStop = False
        '
        'LabelX2
        '
        Me.LabelX2.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelX2.Location = New System.Drawing.Point(4, 630)
        Me.LabelX2.Margin = New System.Windows.Forms.Padding(4)
        Me.LabelX2.Name = CStr(ResourceLookup.ResourceStrings.BoxInt(48522))
        Me.LabelX2.Size = New System.Drawing.Size(433, 37)
        Me.LabelX2.TabIndex = 5
        '
        'LabelX1
        '
        Me.LabelX1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelX1.Location = New System.Drawing.Point(444, 629)
        Me.LabelX1.Name = CStr(ResourceLookup.ResourceStrings.BoxInt(48366))
        Me.LabelX1.Size = New System.Drawing.Size(102, 39)
        Me.LabelX1.TabIndex = 6
        Me.LabelX1.Text = CStr(ResourceLookup.ResourceStrings.BoxInt(113182))
        '
        'FOther_WordCloud
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(120.0F, 120.0F)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(1072, 671)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Controls.Add(Me.ExpandableSplitter1)
        Me.Controls.Add(Me.Report1)
        Me.DoubleBuffered = True
        Me.EnableGlass = False
        Me.Font = New System.Drawing.Font(CStr(ResourceLookup.ResourceStrings.BoxInt(46974)), 8.0F)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = CStr(ResourceLookup.ResourceStrings.BoxInt(113196))
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = CStr(ResourceLookup.ResourceStrings.BoxInt(113232))
        CType(Me.Report1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel1.ResumeLayout(False)
        CType(Me.IntegerInput1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents StyleManager1 As DevComponents.DotNetBar.StyleManager
    Friend WithEvents Report1 As Reporting.Report
    Friend WithEvents ExpandableSplitter1 As DevComponents.DotNetBar.ExpandableSplitter
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents ButtonX1 As DevComponents.DotNetBar.ButtonX
    Friend WithEvents IntegerInput1 As DevComponents.Editors.IntegerInput
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents LabelX2 As DevComponents.DotNetBar.LabelX
    Friend WithEvents LabelX1 As DevComponents.DotNetBar.LabelX
End Class
