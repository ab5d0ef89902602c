Partial Public Class ADXWordTaskPane_AddNotesZhuShihao
    Inherits AddinExpress.WD.ADXWordTaskPane

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.Components = New System.ComponentModel.Container()
        Dim Column1 As Reporting.Column = New Reporting.Column()
        Dim Column2 As Reporting.Column = New Reporting.Column()
        Dim Column3 As Reporting.Column = New Reporting.Column()
        Dim Column4 As Reporting.Column = New Reporting.Column()
        Dim Column5 As Reporting.Column = New Reporting.Column()
        Dim Column6 As Reporting.Column = New Reporting.Column()
        Dim Row1 As Reporting.Row = New Reporting.Row()
        Dim Cell1 As Reporting.Cell = New Reporting.Cell()
        Dim Cell2 As Reporting.Cell = New Reporting.Cell()
        Dim Cell3 As Reporting.Cell = New Reporting.Cell()
        Dim Cell4 As Reporting.Cell = New Reporting.Cell()
        Dim Cell5 As Reporting.Cell = New Reporting.Cell()
        Dim Cell6 As Reporting.Cell = New Reporting.Cell()
        Dim Row2 As Reporting.Row = New Reporting.Row()
        Dim Cell7 As Reporting.Cell = New Reporting.Cell()
        Dim Cell8 As Reporting.Cell = New Reporting.Cell()
        Dim Cell9 As Reporting.Cell = New Reporting.Cell()
        Dim Cell10 As Reporting.Cell = New Reporting.Cell()
        Dim Cell11 As Reporting.Cell = New Reporting.Cell()
        Dim Cell12 As Reporting.Cell = New Reporting.Cell()
        Dim Row3 As Reporting.Row = New Reporting.Row()
        Dim Cell13 As Reporting.Cell = New Reporting.Cell()
        Dim Cell14 As Reporting.Cell = New Reporting.Cell()
        Dim Cell15 As Reporting.Cell = New Reporting.Cell()
        Dim Cell16 As Reporting.Cell = New Reporting.Cell()
        Dim Cell17 As Reporting.Cell = New Reporting.Cell()
        Dim Cell18 As Reporting.Cell = New Reporting.Cell()
        Dim Row4 As Reporting.Row = New Reporting.Row()
        Dim Cell19 As Reporting.Cell = New Reporting.Cell()
        Dim Cell20 As Reporting.Cell = New Reporting.Cell()
        Dim Cell21 As Reporting.Cell = New Reporting.Cell()
        Dim Cell22 As Reporting.Cell = New Reporting.Cell()
        Dim Cell23 As Reporting.Cell = New Reporting.Cell()
        Dim Cell24 As Reporting.Cell = New Reporting.Cell()
        Dim Row5 As Reporting.Row = New Reporting.Row()
        Dim Cell25 As Reporting.Cell = New Reporting.Cell()
        Dim Cell26 As Reporting.Cell = New Reporting.Cell()
        Dim Cell27 As Reporting.Cell = New Reporting.Cell()
        Dim Cell28 As Reporting.Cell = New Reporting.Cell()
        Dim Cell29 As Reporting.Cell = New Reporting.Cell()
        Dim Cell30 As Reporting.Cell = New Reporting.Cell()
        Dim Row6 As Reporting.Row = New Reporting.Row()
        Dim Cell31 As Reporting.Cell = New Reporting.Cell()
        Dim Cell32 As Reporting.Cell = New Reporting.Cell()
        Dim Cell33 As Reporting.Cell = New Reporting.Cell()
        Dim Cell34 As Reporting.Cell = New Reporting.Cell()
        Dim Cell35 As Reporting.Cell = New Reporting.Cell()
        Dim Cell36 As Reporting.Cell = New Reporting.Cell()
        Dim Row7 As Reporting.Row = New Reporting.Row()
        Dim Cell37 As Reporting.Cell = New Reporting.Cell()
        Dim Cell38 As Reporting.Cell = New Reporting.Cell()
        Dim Cell39 As Reporting.Cell = New Reporting.Cell()
        Dim Cell40 As Reporting.Cell = New Reporting.Cell()
        Dim Cell41 As Reporting.Cell = New Reporting.Cell()
        Dim Cell42 As Reporting.Cell = New Reporting.Cell()
        Dim Row8 As Reporting.Row = New Reporting.Row()
        Dim Cell43 As Reporting.Cell = New Reporting.Cell()
        Dim Cell44 As Reporting.Cell = New Reporting.Cell()
        Dim Cell45 As Reporting.Cell = New Reporting.Cell()
        Dim Cell46 As Reporting.Cell = New Reporting.Cell()
        Dim Cell47 As Reporting.Cell = New Reporting.Cell()
        Dim Cell48 As Reporting.Cell = New Reporting.Cell()
        Dim Row9 As Reporting.Row = New Reporting.Row()
        Dim Cell49 As Reporting.Cell = New Reporting.Cell()
        Dim Cell50 As Reporting.Cell = New Reporting.Cell()
        Dim Cell51 As Reporting.Cell = New Reporting.Cell()
        Dim Cell52 As Reporting.Cell = New Reporting.Cell()
        Dim Cell53 As Reporting.Cell = New Reporting.Cell()
        Dim Cell54 As Reporting.Cell = New Reporting.Cell()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ADXWordTaskPane_AddNotesZhuShihao))
        Dim Column7 As Reporting.Column = New Reporting.Column()
        Dim Column8 As Reporting.Column = New Reporting.Column()
        Dim Column9 As Reporting.Column = New Reporting.Column()
        Dim Column10 As Reporting.Column = New Reporting.Column()
        Dim Column11 As Reporting.Column = New Reporting.Column()
        Dim Row10 As Reporting.Row = New Reporting.Row()
        Dim Cell55 As Reporting.Cell = New Reporting.Cell()
        Dim Cell56 As Reporting.Cell = New Reporting.Cell()
        Dim Cell57 As Reporting.Cell = New Reporting.Cell()
        Dim Cell58 As Reporting.Cell = New Reporting.Cell()
        Dim Cell59 As Reporting.Cell = New Reporting.Cell()
        Dim Row11 As Reporting.Row = New Reporting.Row()
        Dim Cell60 As Reporting.Cell = New Reporting.Cell()
        Dim Cell61 As Reporting.Cell = New Reporting.Cell()
        Dim Cell62 As Reporting.Cell = New Reporting.Cell()
        Dim Cell63 As Reporting.Cell = New Reporting.Cell()
        Dim Cell64 As Reporting.Cell = New Reporting.Cell()
        Me.Bar1 = New DevComponents.DotNetBar.Bar()
        Me.SaveSet = New DevComponents.DotNetBar.ButtonItem()
        Me.WriteItemToExcel = New DevComponents.DotNetBar.ButtonItem()
        Me.AddRow = New DevComponents.DotNetBar.ButtonItem()
        Me.DelRow = New DevComponents.DotNetBar.ButtonItem()
        Me.ListBoxAdv1 = New DevComponents.DotNetBar.ListBoxAdv()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.Components)
        Me.RefreshListToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.NavigationPane1 = New DevComponents.DotNetBar.NavigationPane()
        Me.NavigationPanePanel1 = New DevComponents.DotNetBar.NavigationPanePanel()
        Me.Report1 = New Reporting.Report()
        Me.ExpandablePanel1 = New DevComponents.DotNetBar.ExpandablePanel()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.LastLevel = New DevComponents.Editors.IntegerInput()
        Me.LabelX6 = New DevComponents.DotNetBar.LabelX()
        Me.LabelX5 = New DevComponents.DotNetBar.LabelX()
        Me.LabelX4 = New DevComponents.DotNetBar.LabelX()
        Me.Firstlevel = New DevComponents.Editors.IntegerInput()
        Me.HeBingItems = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.ParentCompanyItems = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.TextBoxX1 = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.LabelX1 = New DevComponents.DotNetBar.LabelX()
        Me.ReplaceAlllevel = New Norneto.Windows.Forms.RadioButton()
        Me.ReplaceMlevel = New Norneto.Windows.Forms.RadioButton()
        Me.AllSepText = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.LabelX2 = New DevComponents.DotNetBar.LabelX()
        Me.BackParentLevel = New Norneto.Windows.Forms.CheckBox()
        Me.ButtonItem3 = New DevComponents.DotNetBar.ButtonItem()
        Me.NavigationPanePanel2 = New DevComponents.DotNetBar.NavigationPanePanel()
        Me.Report2 = New Reporting.Report()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.DelFangAn = New DevComponents.DotNetBar.ButtonX()
        Me.FangAn = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.LabelX7 = New DevComponents.DotNetBar.LabelX()
        Me.TextBoxX2 = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.ButtonItem4 = New DevComponents.DotNetBar.ButtonItem()
        Me.BackgroundWorker = New System.ComponentModel.BackgroundWorker()
        Me.ToolTip2 = New System.Windows.Forms.ToolTip(Me.Components)
        Me.StyleManager = New DevComponents.DotNetBar.StyleManager(Me.Components)
        CType(Me.Bar1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.NavigationPane1.SuspendLayout()
        Me.NavigationPanePanel1.SuspendLayout()
        CType(Me.Report1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ExpandablePanel1.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        CType(Me.LastLevel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Firstlevel, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.NavigationPanePanel2.SuspendLayout()
        CType(Me.Report2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        Me.Bar1.AntiAlias = True
        Me.Bar1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Bar1.Font = New System.Drawing.Font(CStr(GetString(46644)), 9.0!)
        Me.Bar1.IsMaximized = False
        Me.Bar1.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.SaveSet, Me.WriteItemToExcel, Me.AddRow, Me.DelRow})
        Me.Bar1.Location = New System.Drawing.Point(0, 0)
        Me.Bar1.Name = GetString(46684)
        Me.Bar1.Size = New System.Drawing.Size(381, 39)
        Me.Bar1.Stretch = True
        Me.Bar1.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.Bar1.TabIndex = 0
        Me.Bar1.TabStop = False
        Me.Bar1.Text = GetString(46684)
        Me.SaveSet.Name = GetString(46696)
        Me.SaveSet.Symbol = GetString(46714)
        Me.SaveSet.SymbolColor = System.Drawing.Color.Teal
        Me.SaveSet.SymbolSize = 15.0!
        Me.SaveSet.Text = GetString(46720)
        Me.SaveSet.Tooltip = GetString(46732)
        Me.WriteItemToExcel.Name = GetString(46756)
        Me.WriteItemToExcel.Symbol = GetString(46792)
        Me.WriteItemToExcel.SymbolColor = System.Drawing.Color.Teal
        Me.WriteItemToExcel.SymbolSize = 15.0!
        Me.WriteItemToExcel.Text = GetString(46798)
        Me.WriteItemToExcel.Tooltip = GetString(46808)
        Me.AddRow.Name = GetString(46834)
        Me.AddRow.Symbol = GetString(46850)
        Me.AddRow.SymbolColor = System.Drawing.Color.Green
        Me.AddRow.SymbolSize = 15.0!
        Me.AddRow.Text = GetString(46856)
        Me.AddRow.Tooltip = GetString(46882)
        Me.AddRow.Visible = False
        Me.DelRow.Name = GetString(46892)
        Me.DelRow.Symbol = GetString(46908)
        Me.DelRow.SymbolColor = System.Drawing.Color.Red
        Me.DelRow.SymbolSize = 15.0!
        Me.DelRow.Text = GetString(46914)
        Me.DelRow.Tooltip = GetString(46940)
        Me.DelRow.Visible = False
        Me.ListBoxAdv1.AutoScroll = True
        Me.ListBoxAdv1.BackgroundStyle.Class = GetString(46950)
        Me.ListBoxAdv1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ListBoxAdv1.ContainerControlProcessDialogKey = True
        Me.ListBoxAdv1.ContextMenuStrip = Me.ContextMenuStrip1
        Me.ListBoxAdv1.Dock = System.Windows.Forms.DockStyle.Top
        Me.ListBoxAdv1.DragDropSupport = True
        Me.ListBoxAdv1.Font = New System.Drawing.Font(CStr(GetString(46974)), 8.0!)
        Me.ListBoxAdv1.LicenseKey = GetString(47020)
        Me.ListBoxAdv1.Location = New System.Drawing.Point(0, 39)
        Me.ListBoxAdv1.Name = GetString(47096)
        Me.ListBoxAdv1.Size = New System.Drawing.Size(381, 129)
        Me.ListBoxAdv1.TabIndex = 2
        Me.ListBoxAdv1.Text = GetString(47096)
        Me.ToolTip2.SetToolTip(Me.ListBoxAdv1, GetString(47122))
        Me.ContextMenuStrip1.Font = New System.Drawing.Font(CStr(GetString(46974)), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ContextMenuStrip1.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.RefreshListToolStripMenuItem})
        Me.ContextMenuStrip1.Name = GetString(47158)
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(143, 30)
        Me.RefreshListToolStripMenuItem.Image = GetSharedInstance()
        Me.RefreshListToolStripMenuItem.Name = GetString(47196)
        Me.RefreshListToolStripMenuItem.Size = New System.Drawing.Size(142, 26)
        Me.RefreshListToolStripMenuItem.Text = GetString(47242)
        Me.NavigationPane1.BackColor = System.Drawing.Color.White
        Me.NavigationPane1.ConfigureAddRemoveVisible = False
        Me.NavigationPane1.ConfigureItemVisible = False
        Me.NavigationPane1.ConfigureNavOptionsVisible = False
        Me.NavigationPane1.ConfigureShowHideVisible = False
        Me.NavigationPane1.Controls.Add(Me.NavigationPanePanel1)
        Me.NavigationPane1.Controls.Add(Me.NavigationPanePanel2)
        Me.NavigationPane1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.NavigationPane1.ForeColor = System.Drawing.Color.Black
        Me.NavigationPane1.ItemPaddingBottom = 2
        Me.NavigationPane1.ItemPaddingTop = 2
        Me.NavigationPane1.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.ButtonItem3, Me.ButtonItem4})
        Me.NavigationPane1.Location = New System.Drawing.Point(0, 168)
        Me.NavigationPane1.Name = GetString(47254)
        Me.NavigationPane1.NavigationBarHeight = 45
        Me.NavigationPane1.Padding = New System.Windows.Forms.Padding(1)
        Me.NavigationPane1.Size = New System.Drawing.Size(381, 775)
        Me.NavigationPane1.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.NavigationPane1.TabIndex = 3
        Me.NavigationPane1.TitlePanel.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.NavigationPane1.TitlePanel.DisabledBackColor = System.Drawing.Color.Empty
        Me.NavigationPane1.TitlePanel.Dock = System.Windows.Forms.DockStyle.Top
        Me.NavigationPane1.TitlePanel.Font = New System.Drawing.Font(CStr(GetString(47288)), 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.NavigationPane1.TitlePanel.Location = New System.Drawing.Point(1, 1)
        Me.NavigationPane1.TitlePanel.Name = GetString(47304)
        Me.NavigationPane1.TitlePanel.Size = New System.Drawing.Size(379, 24)
        Me.NavigationPane1.TitlePanel.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.NavigationPane1.TitlePanel.Style.BackColor2.Color = System.Drawing.Color.FromArgb(CType(CType(3, Byte), Integer), CType(CType(56, Byte), Integer), CType(CType(148, Byte), Integer))
        Me.NavigationPane1.TitlePanel.Style.Border = DevComponents.DotNetBar.eBorderType.RaisedInner
        Me.NavigationPane1.TitlePanel.Style.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.NavigationPane1.TitlePanel.Style.BorderSide = DevComponents.DotNetBar.eBorderSide.Bottom
        Me.NavigationPane1.TitlePanel.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.NavigationPane1.TitlePanel.Style.GradientAngle = 90
        Me.NavigationPane1.TitlePanel.Style.MarginLeft = 4
        Me.NavigationPane1.TitlePanel.TabIndex = 0
        Me.NavigationPane1.TitlePanel.Text = GetString(47328)
        Me.NavigationPane1.TitlePanel.Visible = False
        Me.NavigationPanePanel1.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.NavigationPanePanel1.Controls.Add(Me.Report1)
        Me.NavigationPanePanel1.Controls.Add(Me.ExpandablePanel1)
        Me.NavigationPanePanel1.DisabledBackColor = System.Drawing.Color.Empty
        Me.NavigationPanePanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.NavigationPanePanel1.Location = New System.Drawing.Point(1, 1)
        Me.NavigationPanePanel1.Name = GetString(47340)
        Me.NavigationPanePanel1.ParentItem = Me.ButtonItem3
        Me.NavigationPanePanel1.Size = New System.Drawing.Size(379, 728)
        Me.NavigationPanePanel1.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.NavigationPanePanel1.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.NavigationPanePanel1.Style.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.NavigationPanePanel1.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.NavigationPanePanel1.Style.GradientAngle = 90
        Me.NavigationPanePanel1.TabIndex = 5
        Me.Report1.AllowOrder = False
        Me.Report1.AllowUserToResizeRows = False
        Me.Report1.BackColor = System.Drawing.Color.White
        Me.Report1.BorderColor = System.Drawing.Color.FromArgb(CType(CType(101, Byte), Integer), CType(CType(147, Byte), Integer), CType(CType(207, Byte), Integer))
        Column1.ColumnName = GetString(47384)
        Column1.Width = 93
        Column2.ColumnName = GetString(47402)
        Column2.Width = 116
        Column3.ColumnName = GetString(47420)
        Column3.Width = 25
        Column4.CellValueType = Reporting.ColumnValueType.Number
        Column4.ColumnName = GetString(47438)
        Column4.Width = 37
        Column5.ColumnName = GetString(47456)
        Column5.Width = 154
        Column6.ColumnName = GetString(47474)
        Column6.Width = 25
        Me.Report1.Columns.AddRange(New Reporting.Column() {Column1, Column2, Column3, Column4, Column5, Column6})
        Me.Report1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Report1.FixedColumnCount = 1
        Me.Report1.Font = New System.Drawing.Font(CStr(GetString(47492)), 9.0!)
        Cell1.Alignment = System.Drawing.StringAlignment.Center
        Cell1.BackColor = System.Drawing.Color.Azure
        Cell1.Font = New System.Drawing.Font(CStr(GetString(46974)), 8.0!)
        Cell1.Value = GetString(47526)
        Cell2.Alignment = System.Drawing.StringAlignment.Center
        Cell2.BackColor = System.Drawing.Color.Azure
        Cell2.Font = New System.Drawing.Font(CStr(GetString(46974)), 8.0!)
        Cell2.Value = GetString(47534)
        Cell3.Alignment = System.Drawing.StringAlignment.Center
        Cell3.BackColor = System.Drawing.Color.Azure
        Cell3.Font = New System.Drawing.Font(CStr(GetString(46974)), 8.0!)
        Cell4.Alignment = System.Drawing.StringAlignment.Center
        Cell4.BackColor = System.Drawing.Color.Azure
        Cell4.Font = New System.Drawing.Font(CStr(GetString(46974)), 8.0!)
        Cell4.Value = GetString(47562)
        Cell5.Alignment = System.Drawing.StringAlignment.Center
        Cell5.BackColor = System.Drawing.Color.Azure
        Cell5.Font = New System.Drawing.Font(CStr(GetString(46974)), 8.0!)
        Cell5.Value = GetString(47570)
        Cell6.Alignment = System.Drawing.StringAlignment.Center
        Cell6.BackColor = System.Drawing.Color.Azure
        Cell6.Font = New System.Drawing.Font(CStr(GetString(46974)), 8.0!, System.Drawing.FontStyle.Bold)
        Row1.Cells.AddRange(New Reporting.Cell() {Cell1, Cell2, Cell3, Cell4, Cell5, Cell6})
        Row1.Height = 43
        Cell7.BackColor = System.Drawing.Color.Azure
        Cell7.Font = New System.Drawing.Font(CStr(GetString(46974)), 8.0!)
        Cell7.Value = GetString(47616)
        Cell8.Font = New System.Drawing.Font(CStr(GetString(46974)), 8.0!)
        Cell8.ReadOnly = False
        Cell8.TextFormat = Reporting.TextFormat.MultiLine
        Cell9.DrawMode = Reporting.CellDrawMode.CheckBox
        Cell9.Font = New System.Drawing.Font(CStr(GetString(46974)), 8.0!)
        Cell9.TextFormat = Reporting.TextFormat.MultiLine
        Cell10.Alignment = System.Drawing.StringAlignment.Center
        Cell10.Font = New System.Drawing.Font(CStr(GetString(46974)), 8.0!)
        Cell10.ReadOnly = False
        Cell10.TextFormat = Reporting.TextFormat.MultiLine
        Cell11.Font = New System.Drawing.Font(CStr(GetString(46974)), 8.0!)
        Cell11.ReadOnly = False
        Cell11.TextFormat = Reporting.TextFormat.MultiLine
        Cell12.DrawMode = Reporting.CellDrawMode.CheckBox
        Cell12.Font = New System.Drawing.Font(CStr(GetString(46974)), 8.0!)
        Row2.Cells.AddRange(New Reporting.Cell() {Cell7, Cell8, Cell9, Cell10, Cell11, Cell12})
        Cell13.BackColor = System.Drawing.Color.Azure
        Cell13.Font = New System.Drawing.Font(CStr(GetString(46974)), 8.0!)
        Cell13.Value = GetString(47630)
        Cell14.Font = New System.Drawing.Font(CStr(GetString(46974)), 8.0!)
        Cell14.ReadOnly = False
        Cell14.TextFormat = Reporting.TextFormat.MultiLine
        Cell15.DrawMode = Reporting.CellDrawMode.CheckBox
        Cell15.Font = New System.Drawing.Font(CStr(GetString(46974)), 8.0!)
        Cell15.TextFormat = Reporting.TextFormat.MultiLine
        Cell16.Alignment = System.Drawing.StringAlignment.Center
        Cell16.Font = New System.Drawing.Font(CStr(GetString(46974)), 8.0!)
        Cell16.ReadOnly = False
        Cell16.TextFormat = Reporting.TextFormat.MultiLine
        Cell17.Font = New System.Drawing.Font(CStr(GetString(46974)), 8.0!)
        Cell17.ReadOnly = False
        Cell17.TextFormat = Reporting.TextFormat.MultiLine
        Cell18.DrawMode = Reporting.CellDrawMode.CheckBox
        Cell18.Font = New System.Drawing.Font(CStr(GetString(46974)), 8.0!)
        Row3.Cells.AddRange(New Reporting.Cell() {Cell13, Cell14, Cell15, Cell16, Cell17, Cell18})
        Cell19.BackColor = System.Drawing.Color.Azure
        Cell19.Font = New System.Drawing.Font(CStr(GetString(46974)), 8.0!)
        Cell19.Value = GetString(47644)
        Cell20.Font = New System.Drawing.Font(CStr(GetString(46974)), 8.0!)
        Cell20.ReadOnly = False
        Cell20.TextFormat = Reporting.TextFormat.MultiLine
        Cell21.DrawMode = Reporting.CellDrawMode.CheckBox
        Cell21.Font = New System.Drawing.Font(CStr(GetString(46974)), 8.0!)
        Cell21.TextFormat = Reporting.TextFormat.MultiLine
        Cell22.Alignment = System.Drawing.StringAlignment.Center
        Cell22.Font = New System.Drawing.Font(CStr(GetString(46974)), 8.0!)
        Cell22.ReadOnly = False
        Cell22.TextFormat = Reporting.TextFormat.MultiLine
        Cell23.Font = New System.Drawing.Font(CStr(GetString(46974)), 8.0!)
        Cell23.ReadOnly = False
        Cell23.TextFormat = Reporting.TextFormat.MultiLine
        Cell24.DrawMode = Reporting.CellDrawMode.CheckBox
        Cell24.Font = New System.Drawing.Font(CStr(GetString(46974)), 8.0!)
        Row4.Cells.AddRange(New Reporting.Cell() {Cell19, Cell20, Cell21, Cell22, Cell23, Cell24})
        Cell25.BackColor = System.Drawing.Color.Azure
        Cell25.Font = New System.Drawing.Font(CStr(GetString(46974)), 8.0!)
        Cell25.Value = GetString(47658)
        Cell26.Font = New System.Drawing.Font(CStr(GetString(46974)), 8.0!)
        Cell26.ReadOnly = False
        Cell26.TextFormat = Reporting.TextFormat.MultiLine
        Cell27.DrawMode = Reporting.CellDrawMode.CheckBox
        Cell27.Font = New System.Drawing.Font(CStr(GetString(46974)), 8.0!)
        Cell27.TextFormat = Reporting.TextFormat.MultiLine
        Cell28.Alignment = System.Drawing.StringAlignment.Center
        Cell28.Font = New System.Drawing.Font(CStr(GetString(46974)), 8.0!)
        Cell28.ReadOnly = False
        Cell28.TextFormat = Reporting.TextFormat.MultiLine
        Cell29.Font = New System.Drawing.Font(CStr(GetString(46974)), 8.0!)
        Cell29.ReadOnly = False
        Cell29.TextFormat = Reporting.TextFormat.MultiLine
        Cell30.DrawMode = Reporting.CellDrawMode.CheckBox
        Cell30.Font = New System.Drawing.Font(CStr(GetString(46974)), 8.0!)
        Row5.Cells.AddRange(New Reporting.Cell() {Cell25, Cell26, Cell27, Cell28, Cell29, Cell30})
        Cell31.BackColor = System.Drawing.Color.Azure
        Cell31.Font = New System.Drawing.Font(CStr(GetString(46974)), 8.0!)
        Cell31.Value = GetString(47672)
        Cell32.Font = New System.Drawing.Font(CStr(GetString(46974)), 8.0!)
        Cell32.ReadOnly = False
        Cell32.TextFormat = Reporting.TextFormat.MultiLine
        Cell33.DrawMode = Reporting.CellDrawMode.CheckBox
        Cell33.Font = New System.Drawing.Font(CStr(GetString(46974)), 8.0!)
        Cell33.TextFormat = Reporting.TextFormat.MultiLine
        Cell34.Alignment = System.Drawing.StringAlignment.Center
        Cell34.Font = New System.Drawing.Font(CStr(GetString(46974)), 8.0!)
        Cell34.ReadOnly = False
        Cell34.TextFormat = Reporting.TextFormat.MultiLine
        Cell35.Font = New System.Drawing.Font(CStr(GetString(46974)), 8.0!)
        Cell35.ReadOnly = False
        Cell35.TextFormat = Reporting.TextFormat.MultiLine
        Cell36.DrawMode = Reporting.CellDrawMode.CheckBox
        Cell36.Font = New System.Drawing.Font(CStr(GetString(46974)), 8.0!)
        Row6.Cells.AddRange(New Reporting.Cell() {Cell31, Cell32, Cell33, Cell34, Cell35, Cell36})
        Cell37.BackColor = System.Drawing.Color.Azure
        Cell37.Font = New System.Drawing.Font(CStr(GetString(46974)), 8.0!)
        Cell37.Value = GetString(47688)
        Cell38.Font = New System.Drawing.Font(CStr(GetString(46974)), 8.0!)
        Cell38.ReadOnly = False
        Cell38.TextFormat = Reporting.TextFormat.MultiLine
        Cell39.DrawMode = Reporting.CellDrawMode.CheckBox
        Cell39.Font = New System.Drawing.Font(CStr(GetString(46974)), 8.0!)
        Cell39.TextFormat = Reporting.TextFormat.MultiLine
        Cell40.Alignment = System.Drawing.StringAlignment.Center
        Cell40.Font = New System.Drawing.Font(CStr(GetString(46974)), 8.0!)
        Cell40.ReadOnly = False
        Cell40.TextFormat = Reporting.TextFormat.MultiLine
        Cell41.Font = New System.Drawing.Font(CStr(GetString(46974)), 8.0!)
        Cell41.ReadOnly = False
        Cell41.TextFormat = Reporting.TextFormat.MultiLine
        Cell42.DrawMode = Reporting.CellDrawMode.CheckBox
        Cell42.Font = New System.Drawing.Font(CStr(GetString(46974)), 8.0!)
        Row7.Cells.AddRange(New Reporting.Cell() {Cell37, Cell38, Cell39, Cell40, Cell41, Cell42})
        Cell43.BackColor = System.Drawing.Color.Azure
        Cell43.Font = New System.Drawing.Font(CStr(GetString(46974)), 8.0!)
        Cell43.Value = GetString(47704)
        Cell44.Font = New System.Drawing.Font(CStr(GetString(46974)), 8.0!)
        Cell44.ReadOnly = False
        Cell44.TextFormat = Reporting.TextFormat.MultiLine
        Cell45.DrawMode = Reporting.CellDrawMode.CheckBox
        Cell45.Font = New System.Drawing.Font(CStr(GetString(46974)), 8.0!)
        Cell45.TextFormat = Reporting.TextFormat.MultiLine
        Cell46.Alignment = System.Drawing.StringAlignment.Center
        Cell46.Font = New System.Drawing.Font(CStr(GetString(46974)), 8.0!)
        Cell46.ReadOnly = False
        Cell46.TextFormat = Reporting.TextFormat.MultiLine
        Cell47.Font = New System.Drawing.Font(CStr(GetString(46974)), 8.0!)
        Cell47.ReadOnly = False
        Cell47.TextFormat = Reporting.TextFormat.MultiLine
        Cell48.DrawMode = Reporting.CellDrawMode.CheckBox
        Cell48.Font = New System.Drawing.Font(CStr(GetString(46974)), 8.0!)
        Row8.Cells.AddRange(New Reporting.Cell() {Cell43, Cell44, Cell45, Cell46, Cell47, Cell48})
        Cell49.BackColor = System.Drawing.Color.Azure
        Cell49.Font = New System.Drawing.Font(CStr(GetString(46974)), 8.0!)
        Cell49.Value = GetString(47720)
        Cell50.Font = New System.Drawing.Font(CStr(GetString(46974)), 8.0!)
        Cell50.ReadOnly = False
        Cell50.TextFormat = Reporting.TextFormat.MultiLine
        Cell51.DrawMode = Reporting.CellDrawMode.CheckBox
        Cell51.Font = New System.Drawing.Font(CStr(GetString(46974)), 8.0!)
        Cell51.TextFormat = Reporting.TextFormat.MultiLine
        Cell52.Alignment = System.Drawing.StringAlignment.Center
        Cell52.Font = New System.Drawing.Font(CStr(GetString(46974)), 8.0!)
        Cell52.ReadOnly = False
        Cell52.TextFormat = Reporting.TextFormat.MultiLine
        Cell53.Font = New System.Drawing.Font(CStr(GetString(46974)), 8.0!)
        Cell53.ReadOnly = False
        Cell53.TextFormat = Reporting.TextFormat.MultiLine
        Cell54.DrawMode = Reporting.CellDrawMode.CheckBox
        Cell54.Font = New System.Drawing.Font(CStr(GetString(46974)), 8.0!)
        Row9.Cells.AddRange(New Reporting.Cell() {Cell49, Cell50, Cell51, Cell52, Cell53, Cell54})
        Me.Report1.HeaderRows.AddRange(New Reporting.Row() {Row1, Row2, Row3, Row4, Row5, Row6, Row7, Row8, Row9})
        Me.Report1.HKSelect = Reporting.HKSelectType.Row
        Me.Report1.Location = New System.Drawing.Point(0, 0)
        Me.Report1.Name = GetString(47736)
        Me.Report1.PrintLandscape = True
        Me.Report1.PrintMargins = New System.Drawing.Printing.Margins(50, 50, 50, 50)
        Me.Report1.ReadOnly = False
        Me.Report1.ShowGroupExpand = True
        Me.Report1.ShowSeriesHeader = False
        Me.Report1.Size = New System.Drawing.Size(379, 437)
        Me.Report1.TabIndex = 9
        Me.Report1.Text = ""
        Me.ExpandablePanel1.CanvasColor = System.Drawing.SystemColors.Control
        Me.ExpandablePanel1.CollapseDirection = DevComponents.DotNetBar.eCollapseDirection.TopToBottom
        Me.ExpandablePanel1.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.ExpandablePanel1.Controls.Add(Me.TableLayoutPanel2)
        Me.ExpandablePanel1.DisabledBackColor = System.Drawing.Color.Empty
        Me.ExpandablePanel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ExpandablePanel1.HideControlsWhenCollapsed = True
        Me.ExpandablePanel1.Location = New System.Drawing.Point(0, 437)
        Me.ExpandablePanel1.Name = GetString(47754)
        Me.ExpandablePanel1.Size = New System.Drawing.Size(379, 291)
        Me.ExpandablePanel1.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanel1.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanel1.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.ExpandablePanel1.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.ExpandablePanel1.Style.GradientAngle = 90
        Me.ExpandablePanel1.TabIndex = 0
        Me.ExpandablePanel1.TitleStyle.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanel1.TitleStyle.BackColor1.Color = System.Drawing.Color.LightCyan
        Me.ExpandablePanel1.TitleStyle.Border = DevComponents.DotNetBar.eBorderType.RaisedInner
        Me.ExpandablePanel1.TitleStyle.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.ExpandablePanel1.TitleStyle.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.ExpandablePanel1.TitleStyle.GradientAngle = 90
        Me.ExpandablePanel1.TitleText = GetString(47790)
        Me.TableLayoutPanel2.BackColor = System.Drawing.Color.Transparent
        Me.TableLayoutPanel2.ColumnCount = 5
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 116.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 58.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 53.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.LastLevel, 4, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.LabelX6, 0, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.LabelX5, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.LabelX4, 0, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.Firstlevel, 2, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.HeBingItems, 1, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.ParentCompanyItems, 1, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.TextBoxX1, 0, 5)
        Me.TableLayoutPanel2.Controls.Add(Me.LabelX1, 3, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.ReplaceAlllevel, 2, 4)
        Me.TableLayoutPanel2.Controls.Add(Me.ReplaceMlevel, 2, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.AllSepText, 0, 4)
        Me.TableLayoutPanel2.Controls.Add(Me.LabelX2, 0, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.BackParentLevel, 1, 2)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(0, 26)
        Me.TableLayoutPanel2.Name = GetString(47802)
        Me.TableLayoutPanel2.RowCount = 7
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 32.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 32.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 33.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 32.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 33.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 34.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(379, 265)
        Me.TableLayoutPanel2.TabIndex = 5
        Me.LastLevel.BackgroundStyle.Class = GetString(47840)
        Me.LastLevel.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LastLevel.ButtonFreeText.Shortcut = DevComponents.DotNetBar.eShortcut.F2
        Me.LastLevel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LastLevel.Location = New System.Drawing.Point(306, 67)
        Me.LastLevel.MaxValue = 9
        Me.LastLevel.MinValue = 1
        Me.LastLevel.Name = GetString(47890)
        Me.LastLevel.ShowUpDown = True
        Me.LastLevel.Size = New System.Drawing.Size(70, 27)
        Me.LastLevel.TabIndex = 22
        Me.LastLevel.Value = 2
        Me.LabelX6.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelX6.Font = New System.Drawing.Font(CStr(GetString(46974)), 8.0!)
        Me.LabelX6.Location = New System.Drawing.Point(3, 35)
        Me.LabelX6.Name = GetString(47912)
        Me.LabelX6.Size = New System.Drawing.Size(110, 26)
        Me.LabelX6.TabIndex = 16
        Me.LabelX6.Text = GetString(47930)
        Me.LabelX6.WordWrap = True
        Me.LabelX5.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelX5.Font = New System.Drawing.Font(CStr(GetString(46974)), 8.0!)
        Me.LabelX5.Location = New System.Drawing.Point(3, 3)
        Me.LabelX5.Name = GetString(47948)
        Me.LabelX5.Size = New System.Drawing.Size(110, 26)
        Me.LabelX5.TabIndex = 13
        Me.LabelX5.Text = GetString(47966)
        Me.LabelX5.WordWrap = True
        Me.LabelX4.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelX4.Font = New System.Drawing.Font(CStr(GetString(46974)), 8.0!)
        Me.LabelX4.Location = New System.Drawing.Point(3, 67)
        Me.LabelX4.Name = GetString(47982)
        Me.LabelX4.Size = New System.Drawing.Size(110, 27)
        Me.LabelX4.TabIndex = 10
        Me.LabelX4.Text = GetString(48000)
        Me.LabelX4.WordWrap = True
        Me.Firstlevel.BackgroundStyle.Class = GetString(47840)
        Me.Firstlevel.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Firstlevel.ButtonFreeText.Shortcut = DevComponents.DotNetBar.eShortcut.F2
        Me.Firstlevel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Firstlevel.Location = New System.Drawing.Point(177, 67)
        Me.Firstlevel.MaxValue = 9
        Me.Firstlevel.MinValue = 0
        Me.Firstlevel.Name = GetString(48012)
        Me.Firstlevel.ShowUpDown = True
        Me.Firstlevel.Size = New System.Drawing.Size(70, 27)
        Me.Firstlevel.TabIndex = 21
        Me.Firstlevel.Value = 1
        Me.TableLayoutPanel2.SetColumnSpan(Me.HeBingItems, 4)
        Me.HeBingItems.DisplayMember = GetString(48036)
        Me.HeBingItems.Dock = System.Windows.Forms.DockStyle.Fill
        Me.HeBingItems.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.HeBingItems.ForeColor = System.Drawing.Color.Black
        Me.HeBingItems.FormattingEnabled = True
        Me.HeBingItems.ItemHeight = 22
        Me.HeBingItems.Location = New System.Drawing.Point(119, 3)
        Me.HeBingItems.Name = GetString(48048)
        Me.HeBingItems.Size = New System.Drawing.Size(257, 28)
        Me.HeBingItems.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.HeBingItems.TabIndex = 14
        Me.TableLayoutPanel2.SetColumnSpan(Me.ParentCompanyItems, 4)
        Me.ParentCompanyItems.DisplayMember = GetString(48036)
        Me.ParentCompanyItems.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ParentCompanyItems.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.ParentCompanyItems.ForeColor = System.Drawing.Color.Black
        Me.ParentCompanyItems.FormattingEnabled = True
        Me.ParentCompanyItems.ItemHeight = 22
        Me.ParentCompanyItems.Location = New System.Drawing.Point(119, 35)
        Me.ParentCompanyItems.Name = GetString(48074)
        Me.ParentCompanyItems.Size = New System.Drawing.Size(257, 28)
        Me.ParentCompanyItems.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.ParentCompanyItems.TabIndex = 15
        Me.TextBoxX1.BackColor = System.Drawing.Color.White
        Me.TextBoxX1.Border.Class = GetString(48114)
        Me.TextBoxX1.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.TableLayoutPanel2.SetColumnSpan(Me.TextBoxX1, 5)
        Me.TextBoxX1.DisabledBackColor = System.Drawing.Color.White
        Me.TextBoxX1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBoxX1.Font = New System.Drawing.Font(CStr(GetString(46974)), 8.5!)
        Me.TextBoxX1.ForeColor = System.Drawing.Color.Black
        Me.TextBoxX1.Location = New System.Drawing.Point(3, 165)
        Me.TextBoxX1.Multiline = True
        Me.TextBoxX1.Name = GetString(48144)
        Me.TextBoxX1.PreventEnterBeep = True
        Me.TextBoxX1.ReadOnly = True
        Me.TableLayoutPanel2.SetRowSpan(Me.TextBoxX1, 3)
        Me.TextBoxX1.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TextBoxX1.Size = New System.Drawing.Size(373, 97)
        Me.TextBoxX1.TabIndex = 24
        Me.TextBoxX1.Text = GetString(48166)
        Me.LabelX1.BackColor = System.Drawing.Color.Gainsboro
        Me.LabelX1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelX1.Location = New System.Drawing.Point(253, 67)
        Me.LabelX1.Name = GetString(48366)
        Me.LabelX1.Size = New System.Drawing.Size(47, 27)
        Me.LabelX1.TabIndex = 30
        Me.LabelX1.Text = GetString(48384)
        Me.ReplaceAlllevel.AutoSize = True
        Me.TableLayoutPanel2.SetColumnSpan(Me.ReplaceAlllevel, 3)
        Me.ReplaceAlllevel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ReplaceAlllevel.Font = New System.Drawing.Font(CStr(GetString(46974)), 8.0!)
        Me.ReplaceAlllevel.Location = New System.Drawing.Point(177, 132)
        Me.ReplaceAlllevel.Name = GetString(48390)
        Me.ReplaceAlllevel.Size = New System.Drawing.Size(199, 27)
        Me.ReplaceAlllevel.TabIndex = 32
        Me.ReplaceAlllevel.TabStop = True
        Me.ReplaceAlllevel.Text = GetString(48424)
        Me.ReplaceMlevel.AutoSize = True
        Me.TableLayoutPanel2.SetColumnSpan(Me.ReplaceMlevel, 3)
        Me.ReplaceMlevel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ReplaceMlevel.Font = New System.Drawing.Font(CStr(GetString(46974)), 8.0!)
        Me.ReplaceMlevel.Location = New System.Drawing.Point(177, 100)
        Me.ReplaceMlevel.Name = GetString(48442)
        Me.ReplaceMlevel.Size = New System.Drawing.Size(199, 26)
        Me.ReplaceMlevel.TabIndex = 31
        Me.ReplaceMlevel.TabStop = True
        Me.ReplaceMlevel.Text = GetString(48472)
        Me.AllSepText.BackColor = System.Drawing.Color.White
        Me.AllSepText.Border.Class = GetString(48114)
        Me.AllSepText.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.TableLayoutPanel2.SetColumnSpan(Me.AllSepText, 2)
        Me.AllSepText.DisabledBackColor = System.Drawing.Color.White
        Me.AllSepText.Dock = System.Windows.Forms.DockStyle.Fill
        Me.AllSepText.Font = New System.Drawing.Font(CStr(GetString(46974)), 9.0!)
        Me.AllSepText.ForeColor = System.Drawing.Color.Black
        Me.AllSepText.Location = New System.Drawing.Point(3, 132)
        Me.AllSepText.Name = GetString(48490)
        Me.AllSepText.PreventEnterBeep = True
        Me.AllSepText.Size = New System.Drawing.Size(168, 27)
        Me.AllSepText.TabIndex = 28
        Me.AllSepText.Text = GetString(48514)
        Me.LabelX2.BackColor = System.Drawing.Color.Gainsboro
        Me.LabelX2.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.TableLayoutPanel2.SetColumnSpan(Me.LabelX2, 2)
        Me.LabelX2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelX2.Font = New System.Drawing.Font(CStr(GetString(46974)), 8.0!)
        Me.LabelX2.Location = New System.Drawing.Point(3, 100)
        Me.LabelX2.Name = GetString(48522)
        Me.LabelX2.Size = New System.Drawing.Size(168, 26)
        Me.LabelX2.TabIndex = 33
        Me.LabelX2.Text = GetString(48540)
        Me.BackParentLevel.AutoSize = True
        Me.BackParentLevel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.BackParentLevel.Location = New System.Drawing.Point(119, 67)
        Me.BackParentLevel.Name = GetString(48560)
        Me.BackParentLevel.Size = New System.Drawing.Size(52, 27)
        Me.BackParentLevel.TabIndex = 34
        Me.BackParentLevel.Text = GetString(48594)
        Me.ButtonItem3.Checked = True
        Me.ButtonItem3.Image = CType(resources.GetObject(GetString(48600)), System.Drawing.Image)
        Me.ButtonItem3.ImageFixedSize = New System.Drawing.Size(16, 16)
        Me.ButtonItem3.Name = GetString(48638)
        Me.ButtonItem3.OptionGroup = GetString(48664)
        Me.ButtonItem3.Symbol = GetString(48680)
        Me.ButtonItem3.SymbolSize = 14.0!
        Me.ButtonItem3.Text = GetString(47328)
        Me.NavigationPanePanel2.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.NavigationPanePanel2.Controls.Add(Me.Report2)
        Me.NavigationPanePanel2.Controls.Add(Me.TableLayoutPanel1)
        Me.NavigationPanePanel2.Controls.Add(Me.TextBoxX2)
        Me.NavigationPanePanel2.DisabledBackColor = System.Drawing.Color.Empty
        Me.NavigationPanePanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.NavigationPanePanel2.Location = New System.Drawing.Point(1, 1)
        Me.NavigationPanePanel2.Name = GetString(48686)
        Me.NavigationPanePanel2.ParentItem = Me.ButtonItem4
        Me.NavigationPanePanel2.Size = New System.Drawing.Size(379, 728)
        Me.NavigationPanePanel2.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.NavigationPanePanel2.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.NavigationPanePanel2.Style.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.NavigationPanePanel2.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.NavigationPanePanel2.Style.GradientAngle = 90
        Me.NavigationPanePanel2.TabIndex = 9
        Me.Report2.AllowOrder = False
        Me.Report2.AllowUserToResizeRows = False
        Me.Report2.BackColor = System.Drawing.Color.White
        Column7.ColumnName = GetString(47474)
        Column7.Visible = False
        Column7.Width = 0
        Column8.ColumnName = GetString(47384)
        Column8.Width = 244
        Column9.ColumnName = GetString(47456)
        Column9.Width = 42
        Column10.ColumnName = GetString(47402)
        Column10.Width = 167
        Column11.ColumnName = GetString(47420)
        Column11.Width = 150
        Me.Report2.Columns.AddRange(New Reporting.Column() {Column7, Column8, Column9, Column10, Column11})
        Cell55.DataField = GetString(48730)
        Cell56.DataField = GetString(48746)
        Cell56.Font = New System.Drawing.Font(CStr(GetString(46974)), 8.0!)
        Cell56.ReadOnly = False
        Cell57.Alignment = System.Drawing.StringAlignment.Center
        Cell57.DataField = GetString(48770)
        Cell57.Font = New System.Drawing.Font(CStr(GetString(46974)), 8.0!)
        Cell57.ReadOnly = False
        Cell58.DataField = GetString(48796)
        Cell58.Font = New System.Drawing.Font(CStr(GetString(46974)), 8.0!)
        Cell58.ReadOnly = False
        Cell59.DataField = GetString(48818)
        Cell59.Font = New System.Drawing.Font(CStr(GetString(46974)), 8.0!)
        Cell59.ReadOnly = False
        Row10.Cells.AddRange(New Reporting.Cell() {Cell55, Cell56, Cell57, Cell58, Cell59})
        Me.Report2.DetailRows.AddRange(New Reporting.Row() {Row10})
        Me.Report2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Report2.FixedColumnCount = 1
        Me.Report2.Font = New System.Drawing.Font(CStr(GetString(46974)), 9.0!)
        Cell60.Value = GetString(48832)
        Cell61.Alignment = System.Drawing.StringAlignment.Center
        Cell61.BackColor = System.Drawing.Color.Azure
        Cell61.Font = New System.Drawing.Font(CStr(GetString(46974)), 8.0!)
        Cell61.Value = GetString(48840)
        Cell62.Alignment = System.Drawing.StringAlignment.Center
        Cell62.BackColor = System.Drawing.Color.Azure
        Cell62.Font = New System.Drawing.Font(CStr(GetString(46974)), 8.0!)
        Cell62.Value = GetString(48852)
        Cell63.Alignment = System.Drawing.StringAlignment.Center
        Cell63.BackColor = System.Drawing.Color.Azure
        Cell63.Font = New System.Drawing.Font(CStr(GetString(46974)), 8.0!)
        Cell63.Value = GetString(48860)
        Cell64.Alignment = System.Drawing.StringAlignment.Center
        Cell64.BackColor = System.Drawing.Color.Azure
        Cell64.Font = New System.Drawing.Font(CStr(GetString(46974)), 8.0!)
        Cell64.Value = GetString(48872)
        Row11.Cells.AddRange(New Reporting.Cell() {Cell60, Cell61, Cell62, Cell63, Cell64})
        Row11.Height = 25
        Me.Report2.HeaderRows.AddRange(New Reporting.Row() {Row11})
        Me.Report2.Location = New System.Drawing.Point(0, 37)
        Me.Report2.Name = GetString(48880)
        Me.Report2.PrintLandscape = True
        Me.Report2.PrintMargins = New System.Drawing.Printing.Margins(50, 50, 50, 50)
        Me.Report2.ReadOnly = False
        Me.Report2.ShowGroupExpand = True
        Me.Report2.ShowSeriesHeader = False
        Me.Report2.Size = New System.Drawing.Size(379, 534)
        Me.Report2.TabIndex = 7
        Me.Report2.Text = GetString(48880)
        Me.TableLayoutPanel1.ColumnCount = 3
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 75.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 68.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.DelFangAn, 2, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.FangAn, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.LabelX7, 0, 0)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = GetString(48898)
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(379, 37)
        Me.TableLayoutPanel1.TabIndex = 6
        Me.DelFangAn.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.DelFangAn.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.DelFangAn.Dock = System.Windows.Forms.DockStyle.Left
        Me.DelFangAn.Location = New System.Drawing.Point(314, 3)
        Me.DelFangAn.Name = GetString(48936)
        Me.DelFangAn.Size = New System.Drawing.Size(33, 31)
        Me.DelFangAn.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.DelFangAn.Symbol = GetString(48958)
        Me.DelFangAn.SymbolColor = System.Drawing.Color.Red
        Me.DelFangAn.SymbolSize = 12.0!
        Me.DelFangAn.TabIndex = 2
        Me.FangAn.DisplayMember = GetString(48036)
        Me.FangAn.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FangAn.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.FangAn.ForeColor = System.Drawing.Color.Black
        Me.FangAn.FormattingEnabled = True
        Me.FangAn.ItemHeight = 22
        Me.FangAn.Location = New System.Drawing.Point(78, 3)
        Me.FangAn.Name = GetString(48730)
        Me.FangAn.Size = New System.Drawing.Size(230, 28)
        Me.FangAn.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.FangAn.TabIndex = 1
        Me.LabelX7.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX7.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelX7.Location = New System.Drawing.Point(3, 3)
        Me.LabelX7.Name = GetString(48964)
        Me.LabelX7.Size = New System.Drawing.Size(69, 31)
        Me.LabelX7.TabIndex = 0
        Me.LabelX7.Text = GetString(48982)
        Me.TextBoxX2.BackColor = System.Drawing.Color.White
        Me.TextBoxX2.Border.Class = GetString(48114)
        Me.TextBoxX2.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.TextBoxX2.DisabledBackColor = System.Drawing.Color.White
        Me.TextBoxX2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.TextBoxX2.Font = New System.Drawing.Font(CStr(GetString(46974)), 8.5!)
        Me.TextBoxX2.ForeColor = System.Drawing.Color.Black
        Me.TextBoxX2.Location = New System.Drawing.Point(0, 571)
        Me.TextBoxX2.Multiline = True
        Me.TextBoxX2.Name = GetString(48994)
        Me.TextBoxX2.PreventEnterBeep = True
        Me.TextBoxX2.ReadOnly = True
        Me.TextBoxX2.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.TextBoxX2.Size = New System.Drawing.Size(379, 157)
        Me.TextBoxX2.TabIndex = 0
        Me.TextBoxX2.Text = GetString(49016)
        Me.ButtonItem4.Image = CType(resources.GetObject(GetString(49306)), System.Drawing.Image)
        Me.ButtonItem4.ImageFixedSize = New System.Drawing.Size(16, 16)
        Me.ButtonItem4.Name = GetString(49344)
        Me.ButtonItem4.OptionGroup = GetString(48664)
        Me.ButtonItem4.Symbol = GetString(49370)
        Me.ButtonItem4.SymbolSize = 14.0!
        Me.ButtonItem4.Text = GetString(49376)
        Me.StyleManager.ManagerStyle = DevComponents.DotNetBar.eStyle.OfficeMobile2014
        Me.StyleManager.MetroColorParameters = New DevComponents.DotNetBar.Metro.ColorTables.MetroColorGeneratorParameters(System.Drawing.Color.White, System.Drawing.Color.SteelBlue)
        Me.AutoScaleDimensions = New System.Drawing.SizeF(120.0!, 120.0!)
        Me.ClientSize = New System.Drawing.Size(381, 943)
        Me.Controls.Add(Me.NavigationPane1)
        Me.Controls.Add(Me.ListBoxAdv1)
        Me.Controls.Add(Me.Bar1)
        Me.Font = New System.Drawing.Font(CStr(GetString(46974)), 9.0!)
        Me.Icon = CType(resources.GetObject(GetString(49388)), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(0, 0)
        Me.Name = GetString(42842)
        Me.Text = GetString(49412)
        CType(Me.Bar1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.NavigationPane1.ResumeLayout(False)
        Me.NavigationPanePanel1.ResumeLayout(False)
        CType(Me.Report1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ExpandablePanel1.ResumeLayout(False)
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        CType(Me.LastLevel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Firstlevel, System.ComponentModel.ISupportInitialize).EndInit()
        Me.NavigationPanePanel2.ResumeLayout(False)
        CType(Me.Report2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Bar1 As DevComponents.DotNetBar.Bar
    Friend WithEvents SaveSet As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents WriteItemToExcel As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents AddRow As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents DelRow As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ListBoxAdv1 As DevComponents.DotNetBar.ListBoxAdv
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents RefreshListToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NavigationPane1 As DevComponents.DotNetBar.NavigationPane
    Friend WithEvents NavigationPanePanel1 As DevComponents.DotNetBar.NavigationPanePanel
    Friend WithEvents ExpandablePanel1 As DevComponents.DotNetBar.ExpandablePanel
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents LastLevel As DevComponents.Editors.IntegerInput
    Friend WithEvents LabelX6 As DevComponents.DotNetBar.LabelX
    Friend WithEvents LabelX5 As DevComponents.DotNetBar.LabelX
    Friend WithEvents LabelX4 As DevComponents.DotNetBar.LabelX
    Friend WithEvents Firstlevel As DevComponents.Editors.IntegerInput
    Friend WithEvents HeBingItems As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents ParentCompanyItems As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents TextBoxX1 As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents LabelX1 As DevComponents.DotNetBar.LabelX
    Friend WithEvents ReplaceAlllevel As Norneto.Windows.Forms.RadioButton
    Friend WithEvents ReplaceMlevel As Norneto.Windows.Forms.RadioButton
    Friend WithEvents AllSepText As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents LabelX2 As DevComponents.DotNetBar.LabelX
    Friend WithEvents BackParentLevel As Norneto.Windows.Forms.CheckBox
    Friend WithEvents ButtonItem3 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents NavigationPanePanel2 As DevComponents.DotNetBar.NavigationPanePanel
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents DelFangAn As DevComponents.DotNetBar.ButtonX
    Friend WithEvents FangAn As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents LabelX7 As DevComponents.DotNetBar.LabelX
    Friend WithEvents TextBoxX2 As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents ButtonItem4 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents BackgroundWorker As System.ComponentModel.BackgroundWorker
    Friend WithEvents ToolTip2 As System.Windows.Forms.ToolTip
    Friend WithEvents StyleManager As DevComponents.DotNetBar.StyleManager
End Class
