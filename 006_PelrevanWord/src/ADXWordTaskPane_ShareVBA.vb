Imports System.ComponentModel
Imports AddinExpress.MSO
Imports AddinExpress.WD
Imports Pelrevan.Common
Imports Pelrevan.Tools
Imports Pelrevan.Update
Imports Excel = Microsoft.Office.Interop.Excel
Imports Office = Microsoft.Office.Core

Partial Public Class ADXWordTaskPane_ShareVBA
    Inherits AddinExpress.WD.ADXWordTaskPane

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me._components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ADXWordTaskPane_ShareVBA))
        Dim Column1 As Reporting.Column = New Reporting.Column()
        Dim Column2 As Reporting.Column = New Reporting.Column()
        Dim Column3 As Reporting.Column = New Reporting.Column()
        Dim Column4 As Reporting.Column = New Reporting.Column()
        Dim Column5 As Reporting.Column = New Reporting.Column()
        Dim Column6 As Reporting.Column = New Reporting.Column()
        Dim Column7 As Reporting.Column = New Reporting.Column()
        Dim Row1 As Reporting.Row = New Reporting.Row()
        Dim Cell1 As Reporting.Cell = New Reporting.Cell()
        Dim Cell2 As Reporting.Cell = New Reporting.Cell()
        Dim Cell3 As Reporting.Cell = New Reporting.Cell()
        Dim Cell4 As Reporting.Cell = New Reporting.Cell()
        Dim Cell5 As Reporting.Cell = New Reporting.Cell()
        Dim Cell6 As Reporting.Cell = New Reporting.Cell()
        Dim Cell7 As Reporting.Cell = New Reporting.Cell()
        Dim Row2 As Reporting.Row = New Reporting.Row()
        Dim Cell8 As Reporting.Cell = New Reporting.Cell()
        Dim Cell9 As Reporting.Cell = New Reporting.Cell()
        Dim Cell10 As Reporting.Cell = New Reporting.Cell()
        Dim Cell11 As Reporting.Cell = New Reporting.Cell()
        Dim Cell12 As Reporting.Cell = New Reporting.Cell()
        Dim Cell13 As Reporting.Cell = New Reporting.Cell()
        Dim Cell14 As Reporting.Cell = New Reporting.Cell()
        Me.DotNetBarManager1 = New DevComponents.DotNetBar.DotNetBarManager(Me._components)
        Me.DockSite4 = New DevComponents.DotNetBar.DockSite()
        Me.DockSite1 = New DevComponents.DotNetBar.DockSite()
        Me.DockSite2 = New DevComponents.DotNetBar.DockSite()
        Me.DockSite8 = New DevComponents.DotNetBar.DockSite()
        Me.DockSite5 = New DevComponents.DotNetBar.DockSite()
        Me.DockSite6 = New DevComponents.DotNetBar.DockSite()
        Me.DockSite7 = New DevComponents.DotNetBar.DockSite()
        Me.DockSite3 = New DevComponents.DotNetBar.DockSite()
        Me.StyleManager1 = New DevComponents.DotNetBar.StyleManager(Me._components)
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me._components)
        Me.Report1 = New Reporting.Report()
        Me.SearchText = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.SelectStyle = New System.Windows.Forms.ComboBox()
        Me.ImageList2 = New System.Windows.Forms.ImageList(Me._components)
        Me.ExpandableSplitter1 = New DevComponents.DotNetBar.ExpandableSplitter()
        Me.DockSite9 = New DevComponents.DotNetBar.DockSite()
        Me.DockSite10 = New DevComponents.DotNetBar.DockSite()
        Me.DockSite11 = New DevComponents.DotNetBar.DockSite()
        Me.ListBoxAdv1 = New DevComponents.DotNetBar.ListBoxAdv()
        Me.DockSite12 = New DevComponents.DotNetBar.DockSite()
        Me.DockSite13 = New DevComponents.DotNetBar.DockSite()
        Me.DockSite14 = New DevComponents.DotNetBar.DockSite()
        Me.DockSite15 = New DevComponents.DotNetBar.DockSite()
        Me.DotNetBarManager2 = New DevComponents.DotNetBar.DotNetBarManager(Me._components)
        Me.DockSite16 = New DevComponents.DotNetBar.DockSite()
        SetStyleManager2(Me, New DevComponents.DotNetBar.StyleManager(Me._components))
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.SaveToLocal = New DevComponents.DotNetBar.ButtonX()
        Me.ImportToVBE = New DevComponents.DotNetBar.ButtonX()
        Me.DoMarco = New DevComponents.DotNetBar.ButtonX()
        Me.RichTextBox1 = New System.Windows.Forms.RichTextBox()
        BeginReportInit(Me.Report1)
        Me.TableLayoutPanel1.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'DotNetBarManager1
        '
        Me.DotNetBarManager1.AutoDispatchShortcuts.Add(DevComponents.DotNetBar.eShortcut.F1)
        Me.DotNetBarManager1.AutoDispatchShortcuts.Add(DevComponents.DotNetBar.eShortcut.CtrlC)
        Me.DotNetBarManager1.AutoDispatchShortcuts.Add(DevComponents.DotNetBar.eShortcut.CtrlA)
        Me.DotNetBarManager1.AutoDispatchShortcuts.Add(DevComponents.DotNetBar.eShortcut.CtrlV)
        Me.DotNetBarManager1.AutoDispatchShortcuts.Add(DevComponents.DotNetBar.eShortcut.CtrlX)
        Me.DotNetBarManager1.AutoDispatchShortcuts.Add(DevComponents.DotNetBar.eShortcut.CtrlZ)
        Me.DotNetBarManager1.AutoDispatchShortcuts.Add(DevComponents.DotNetBar.eShortcut.CtrlY)
        Me.DotNetBarManager1.AutoDispatchShortcuts.Add(DevComponents.DotNetBar.eShortcut.Del)
        Me.DotNetBarManager1.AutoDispatchShortcuts.Add(DevComponents.DotNetBar.eShortcut.Ins)
        Me.DotNetBarManager1.BottomDockSite = Me.DockSite4
        Me.DotNetBarManager1.EnableFullSizeDock = False
        Me.DotNetBarManager1.LeftDockSite = Me.DockSite1
        Me.DotNetBarManager1.LicenseKey = GetResourceObject(47020)
        Me.DotNetBarManager1.ParentForm = Nothing
        Me.DotNetBarManager1.RightDockSite = Me.DockSite2
        Me.DotNetBarManager1.Style = DevComponents.DotNetBar.eDotNetBarStyle.OfficeMobile2014
        Me.DotNetBarManager1.ToolbarBottomDockSite = Me.DockSite8
        Me.DotNetBarManager1.ToolbarLeftDockSite = Me.DockSite5
        Me.DotNetBarManager1.ToolbarRightDockSite = Me.DockSite6
        Me.DotNetBarManager1.ToolbarTopDockSite = Me.DockSite7
        Me.DotNetBarManager1.TopDockSite = Me.DockSite3
        '
        'DockSite4
        '
        Me.DockSite4.AccessibleRole = System.Windows.Forms.AccessibleRole.Window
        Me.DockSite4.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.DockSite4.DocumentDockContainer = New DevComponents.DotNetBar.DocumentDockContainer()
        Me.DockSite4.Location = New System.Drawing.Point(0, 778)
        Me.DockSite4.Name = GetResourceObject(50506)
        Me.DockSite4.Size = New System.Drawing.Size(425, 0)
        Me.DockSite4.TabIndex = 101
        Me.DockSite4.TabStop = False
        '
        'DockSite1
        '
        Me.DockSite1.AccessibleRole = System.Windows.Forms.AccessibleRole.Window
        Me.DockSite1.Dock = System.Windows.Forms.DockStyle.Left
        Me.DockSite1.DocumentDockContainer = New DevComponents.DotNetBar.DocumentDockContainer()
        Me.DockSite1.Location = New System.Drawing.Point(0, 0)
        Me.DockSite1.Name = GetResourceObject(50528)
        Me.DockSite1.Size = New System.Drawing.Size(0, 778)
        Me.DockSite1.TabIndex = 98
        Me.DockSite1.TabStop = False
        '
        'DockSite2
        '
        Me.DockSite2.AccessibleRole = System.Windows.Forms.AccessibleRole.Window
        Me.DockSite2.Dock = System.Windows.Forms.DockStyle.Right
        Me.DockSite2.DocumentDockContainer = New DevComponents.DotNetBar.DocumentDockContainer()
        Me.DockSite2.Location = New System.Drawing.Point(425, 0)
        Me.DockSite2.Name = GetResourceObject(50550)
        Me.DockSite2.Size = New System.Drawing.Size(0, 778)
        Me.DockSite2.TabIndex = 99
        Me.DockSite2.TabStop = False
        '
        'DockSite8
        '
        Me.DockSite8.AccessibleRole = System.Windows.Forms.AccessibleRole.Window
        Me.DockSite8.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.DockSite8.Location = New System.Drawing.Point(0, 778)
        Me.DockSite8.Name = GetResourceObject(50572)
        Me.DockSite8.Size = New System.Drawing.Size(425, 0)
        Me.DockSite8.TabIndex = 105
        Me.DockSite8.TabStop = False
        '
        'DockSite5
        '
        Me.DockSite5.AccessibleRole = System.Windows.Forms.AccessibleRole.Window
        Me.DockSite5.Dock = System.Windows.Forms.DockStyle.Left
        Me.DockSite5.Location = New System.Drawing.Point(0, 0)
        Me.DockSite5.Name = GetResourceObject(50594)
        Me.DockSite5.Size = New System.Drawing.Size(0, 778)
        Me.DockSite5.TabIndex = 102
        Me.DockSite5.TabStop = False
        '
        'DockSite6
        '
        Me.DockSite6.AccessibleRole = System.Windows.Forms.AccessibleRole.Window
        Me.DockSite6.Dock = System.Windows.Forms.DockStyle.Right
        Me.DockSite6.Location = New System.Drawing.Point(425, 0)
        Me.DockSite6.Name = GetResourceObject(50616)
        Me.DockSite6.Size = New System.Drawing.Size(0, 778)
        Me.DockSite6.TabIndex = 103
        Me.DockSite6.TabStop = False
        '
        'DockSite7
        '
        Me.DockSite7.AccessibleRole = System.Windows.Forms.AccessibleRole.Window
        Me.DockSite7.Dock = System.Windows.Forms.DockStyle.Top
        Me.DockSite7.Location = New System.Drawing.Point(0, 0)
        Me.DockSite7.Name = GetResourceObject(50638)
        Me.DockSite7.Size = New System.Drawing.Size(425, 0)
        Me.DockSite7.TabIndex = 104
        Me.DockSite7.TabStop = False
        '
        'DockSite3
        '
        Me.DockSite3.AccessibleRole = System.Windows.Forms.AccessibleRole.Window
        Me.DockSite3.Dock = System.Windows.Forms.DockStyle.Top
        Me.DockSite3.DocumentDockContainer = New DevComponents.DotNetBar.DocumentDockContainer()
        Me.DockSite3.Location = New System.Drawing.Point(0, 0)
        Me.DockSite3.Name = GetResourceObject(50660)
        Me.DockSite3.Size = New System.Drawing.Size(425, 0)
        Me.DockSite3.TabIndex = 100
        Me.DockSite3.TabStop = False
        '
        'StyleManager1
        '
        Me.StyleManager1.ManagerStyle = DevComponents.DotNetBar.eStyle.OfficeMobile2014
        Me.StyleManager1.MetroColorParameters = New DevComponents.DotNetBar.Metro.ColorTables.MetroColorGeneratorParameters(System.Drawing.Color.White, System.Drawing.Color.SteelBlue)
        '
        'ImageList2
        '
        Me.ImageList2.ImageStream = CType(resources.GetObject(GetResourceObject(37144)), System.Windows.Forms.ImageListStreamer)
        Me.ImageList2.Images.AddRange(Enumerable.Repeat(Of Image)(New Bitmap(16, 16), 4).ToArray()) ' The images are not shipped: blank placeholders, one per key below.
        Me.ImageList2.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList2.Images.SetKeyName(0, GetResourceObject(62638))
        Me.ImageList2.Images.SetKeyName(1, GetResourceObject(62674))
        Me.ImageList2.Images.SetKeyName(2, GetResourceObject(62734))
        Me.ImageList2.Images.SetKeyName(3, GetResourceObject(37192))
        '
        'Report1
        '
        Me.Report1.AllowOrder = False
        Me.Report1.BackColor = System.Drawing.Color.White
        Column1.Name = GetResourceObject(53666)
        Column1.Width = 27
        Column2.Name = GetResourceObject(53684)
        Column2.Width = 61
        Column3.CellValueType = Reporting.ColumnValueType.Number
        Column3.Name = GetResourceObject(47474)
        Column3.Width = 83
        Column4.Name = GetResourceObject(47456)
        Column4.Width = 242
        Column5.Name = GetResourceObject(47420)
        Column5.Width = 372
        Column6.Name = GetResourceObject(47402)
        Column6.Visible = False
        Column6.Width = 0
        Column7.CellValueType = Reporting.ColumnValueType.DateTime
        Column7.Name = GetResourceObject(47384)
        Column7.Visible = False
        Column7.Width = 0
        Me.Report1.Columns.AddRange(New Reporting.Column() {Column1, Column2, Column3, Column4, Column5, Column6, Column7})
        Cell1.DrawMode = Reporting.CellDrawMode.CheckBox
        Cell1.DataField = GetResourceObject(62774)
        Cell1.Font = New System.Drawing.Font(CStr(GetResourceObject(62798)), 8.0F)
        Cell1.ReadOnly = False
        Cell2.DataField = GetResourceObject(62856)
        Cell2.Font = New System.Drawing.Font(CStr(GetResourceObject(62798)), 8.0F)
        Cell3.DataField = GetResourceObject(62876)
        Cell3.Font = New System.Drawing.Font(CStr(GetResourceObject(62798)), 8.0F)
        Cell3.FormatString = GetResourceObject(62892)
        Cell4.DataField = GetResourceObject(62916)
        Cell4.Font = New System.Drawing.Font(CStr(GetResourceObject(62798)), 8.0F)
        Cell4.ReadOnly = False
        Cell4.TextFormat = Reporting.TextFormat.WordWrap
        Cell5.DataField = GetResourceObject(62934)
        Cell5.Font = New System.Drawing.Font(CStr(GetResourceObject(62798)), 8.0F)
        Cell5.ReadOnly = False
        Cell5.TextFormat = Reporting.TextFormat.WordWrap
        Cell6.DataField = GetResourceObject(62948)
        Cell7.DataField = GetResourceObject(62964)
        Row1.Cells.AddRange(New Reporting.Cell() {Cell1, Cell2, Cell3, Cell4, Cell5, Cell6, Cell7})
        Row1.Height = 25
        Me.Report1.DetailRows.AddRange(New Reporting.Row() {Row1})
        Me.Report1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Report1.Font = New System.Drawing.Font(CStr(GetResourceObject(47492)), 9.0F)
        Cell8.BackColor = System.Drawing.Color.LightCyan
        Cell8.Font = New System.Drawing.Font(CStr(GetResourceObject(62798)), 8.0F)
        Cell9.Alignment = System.Drawing.StringAlignment.Center
        Cell9.BackColor = System.Drawing.Color.LightCyan
        Cell9.Font = New System.Drawing.Font(CStr(GetResourceObject(62798)), 8.0F)
        Cell9.Value = GetResourceObject(62980)
        Cell10.Alignment = System.Drawing.StringAlignment.Center
        Cell10.BackColor = System.Drawing.Color.LightCyan
        Cell10.Font = New System.Drawing.Font(CStr(GetResourceObject(62798)), 8.0F)
        Cell10.Value = GetResourceObject(62988)
        Cell11.Alignment = System.Drawing.StringAlignment.Center
        Cell11.BackColor = System.Drawing.Color.LightCyan
        Cell11.Font = New System.Drawing.Font(CStr(GetResourceObject(62798)), 8.0F)
        Cell11.Value = GetResourceObject(63000)
        Cell12.Alignment = System.Drawing.StringAlignment.Center
        Cell12.BackColor = System.Drawing.Color.LightCyan
        Cell12.Font = New System.Drawing.Font(CStr(GetResourceObject(62798)), 8.0F)
        Cell12.Value = GetResourceObject(48872)
        Cell13.Alignment = System.Drawing.StringAlignment.Center
        Cell13.Font = New System.Drawing.Font(CStr(GetResourceObject(51956)), 9.0F)
        Cell13.Value = GetResourceObject(63008)
        Cell14.Value = GetResourceObject(63016)
        Row2.Cells.AddRange(New Reporting.Cell() {Cell8, Cell9, Cell10, Cell11, Cell12, Cell13, Cell14})
        Row2.Height = 25
        Me.Report1.HeaderRows.AddRange(New Reporting.Row() {Row2})
        Me.Report1.Location = New System.Drawing.Point(0, 168)
        Me.Report1.Name = GetResourceObject(47736)
        Me.Report1.PrintLandscape = True
        Me.Report1.PrintMargins = New System.Drawing.Printing.Margins(50, 50, 50, 50)
        SetReportOption1(Me.Report1, False)
        Me.Report1.ShowGroupExpand = True
        SetReportOption2(Me.Report1, False)
        Me.Report1.Size = New System.Drawing.Size(425, 293)
        Me.Report1.TabIndex = 121
        Me.Report1.Text = GetResourceObject(47736)
        '
        'SearchText
        '
        Me.SearchText.BackColor = System.Drawing.Color.White
        Me.SearchText.Border.Class = GetResourceObject(48114)
        Me.SearchText.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.SearchText.ButtonCustom.Symbol = GetResourceObject(50720)
        Me.SearchText.ButtonCustom.Visible = True
        Me.SearchText.DisabledBackColor = System.Drawing.Color.White
        Me.SearchText.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SearchText.Font = New System.Drawing.Font(CStr(GetResourceObject(46974)), 7.8F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SearchText.ForeColor = System.Drawing.Color.Black
        Me.SearchText.Location = New System.Drawing.Point(88, 3)
        Me.SearchText.Name = GetResourceObject(63026)
        Me.SearchText.PreventEnterBeep = True
        Me.SearchText.Size = New System.Drawing.Size(334, 24)
        Me.SearchText.TabIndex = 0
        Me.SearchText.WatermarkText = GetResourceObject(63050)
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 85.0F))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0F))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0F))
        Me.TableLayoutPanel1.Controls.Add(Me.SearchText, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.SelectStyle, 0, 0)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 137)
        Me.TableLayoutPanel1.Name = GetResourceObject(48898)
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0F))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(425, 31)
        Me.TableLayoutPanel1.TabIndex = 118
        '
        'SelectStyle
        '
        Me.SelectStyle.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SelectStyle.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.SelectStyle.FormattingEnabled = True
        Me.SelectStyle.Items.AddRange(New Object() {GetResourceObject(63064), GetResourceObject(63072)})
        Me.SelectStyle.Location = New System.Drawing.Point(3, 3)
        Me.SelectStyle.Name = GetResourceObject(63080)
        Me.SelectStyle.Size = New System.Drawing.Size(79, 25)
        Me.SelectStyle.TabIndex = 1
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject(GetResourceObject(37602)), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.Images.AddRange(Enumerable.Repeat(Of Image)(New Bitmap(16, 16), 4).ToArray()) ' The images are not shipped: blank placeholders, one per key below.
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, GetResourceObject(62638))
        Me.ImageList1.Images.SetKeyName(1, GetResourceObject(62674))
        Me.ImageList1.Images.SetKeyName(2, GetResourceObject(62734))
        Me.ImageList1.Images.SetKeyName(3, GetResourceObject(37192))
        '
        'ExpandableSplitter1
        '
        Me.ExpandableSplitter1.BackColor = System.Drawing.Color.White
        Me.ExpandableSplitter1.BackColor2 = System.Drawing.Color.FromArgb(204, 204, 204)
        Me.ExpandableSplitter1.BackColor2SchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.ExpandableSplitter1.BackColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandableSplitter1.Dock = System.Windows.Forms.DockStyle.Top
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
        Me.ExpandableSplitter1.Location = New System.Drawing.Point(0, 131)
        Me.ExpandableSplitter1.Name = GetResourceObject(52492)
        Me.ExpandableSplitter1.Size = New System.Drawing.Size(425, 6)
        Me.ExpandableSplitter1.Style = DevComponents.DotNetBar.eSplitterStyle.Office2007
        Me.ExpandableSplitter1.TabIndex = 116
        Me.ExpandableSplitter1.TabStop = False
        '
        'DockSite9
        '
        Me.DockSite9.AccessibleRole = System.Windows.Forms.AccessibleRole.Window
        Me.DockSite9.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.DockSite9.DocumentDockContainer = New DevComponents.DotNetBar.DocumentDockContainer()
        Me.DockSite9.Location = New System.Drawing.Point(0, 778)
        Me.DockSite9.Name = GetResourceObject(63106)
        Me.DockSite9.Size = New System.Drawing.Size(425, 0)
        Me.DockSite9.TabIndex = 111
        Me.DockSite9.TabStop = False
        '
        'DockSite10
        '
        Me.DockSite10.AccessibleRole = System.Windows.Forms.AccessibleRole.Window
        Me.DockSite10.Dock = System.Windows.Forms.DockStyle.Right
        Me.DockSite10.DocumentDockContainer = New DevComponents.DotNetBar.DocumentDockContainer()
        Me.DockSite10.Location = New System.Drawing.Point(425, 0)
        Me.DockSite10.Name = GetResourceObject(63128)
        Me.DockSite10.Size = New System.Drawing.Size(0, 778)
        Me.DockSite10.TabIndex = 109
        Me.DockSite10.TabStop = False
        '
        'DockSite11
        '
        Me.DockSite11.AccessibleRole = System.Windows.Forms.AccessibleRole.Window
        Me.DockSite11.Dock = System.Windows.Forms.DockStyle.Left
        Me.DockSite11.DocumentDockContainer = New DevComponents.DotNetBar.DocumentDockContainer()
        Me.DockSite11.Location = New System.Drawing.Point(0, 0)
        Me.DockSite11.Name = GetResourceObject(63152)
        Me.DockSite11.Size = New System.Drawing.Size(0, 778)
        Me.DockSite11.TabIndex = 108
        Me.DockSite11.TabStop = False
        '
        'ListBoxAdv1
        '
        Me.ListBoxAdv1.AutoScroll = True
        Me.ListBoxAdv1.BackgroundStyle.Class = GetResourceObject(46950)
        Me.ListBoxAdv1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ListBoxAdv1.ContainerControlProcessDialogKey = True
        Me.ListBoxAdv1.Dock = System.Windows.Forms.DockStyle.Top
        Me.ListBoxAdv1.DragDropSupport = True
        Me.ListBoxAdv1.LicenseKey = GetResourceObject(47020)
        Me.ListBoxAdv1.Location = New System.Drawing.Point(0, 0)
        Me.ListBoxAdv1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.ListBoxAdv1.Name = GetResourceObject(47096)
        Me.ListBoxAdv1.Size = New System.Drawing.Size(425, 131)
        Me.ListBoxAdv1.TabIndex = 107
        Me.ListBoxAdv1.Text = GetResourceObject(47096)
        '
        'DockSite12
        '
        Me.DockSite12.AccessibleRole = System.Windows.Forms.AccessibleRole.Window
        Me.DockSite12.Dock = System.Windows.Forms.DockStyle.Top
        Me.DockSite12.DocumentDockContainer = New DevComponents.DotNetBar.DocumentDockContainer()
        Me.DockSite12.Location = New System.Drawing.Point(0, 0)
        Me.DockSite12.Name = GetResourceObject(63176)
        Me.DockSite12.Size = New System.Drawing.Size(425, 0)
        Me.DockSite12.TabIndex = 110
        Me.DockSite12.TabStop = False
        '
        'DockSite13
        '
        Me.DockSite13.AccessibleRole = System.Windows.Forms.AccessibleRole.Window
        Me.DockSite13.Dock = System.Windows.Forms.DockStyle.Left
        Me.DockSite13.Location = New System.Drawing.Point(0, 0)
        Me.DockSite13.Name = GetResourceObject(63200)
        Me.DockSite13.Size = New System.Drawing.Size(0, 778)
        Me.DockSite13.TabIndex = 112
        Me.DockSite13.TabStop = False
        '
        'DockSite14
        '
        Me.DockSite14.AccessibleRole = System.Windows.Forms.AccessibleRole.Window
        Me.DockSite14.Dock = System.Windows.Forms.DockStyle.Top
        Me.DockSite14.Location = New System.Drawing.Point(0, 0)
        Me.DockSite14.Name = GetResourceObject(63224)
        Me.DockSite14.Size = New System.Drawing.Size(425, 0)
        Me.DockSite14.TabIndex = 114
        Me.DockSite14.TabStop = False
        '
        'DockSite15
        '
        Me.DockSite15.AccessibleRole = System.Windows.Forms.AccessibleRole.Window
        Me.DockSite15.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.DockSite15.Location = New System.Drawing.Point(0, 778)
        Me.DockSite15.Name = GetResourceObject(63248)
        Me.DockSite15.Size = New System.Drawing.Size(425, 0)
        Me.DockSite15.TabIndex = 115
        Me.DockSite15.TabStop = False
        '
        'DotNetBarManager2
        '
        Me.DotNetBarManager2.AutoDispatchShortcuts.Add(DevComponents.DotNetBar.eShortcut.F1)
        Me.DotNetBarManager2.AutoDispatchShortcuts.Add(DevComponents.DotNetBar.eShortcut.CtrlC)
        Me.DotNetBarManager2.AutoDispatchShortcuts.Add(DevComponents.DotNetBar.eShortcut.CtrlA)
        Me.DotNetBarManager2.AutoDispatchShortcuts.Add(DevComponents.DotNetBar.eShortcut.CtrlV)
        Me.DotNetBarManager2.AutoDispatchShortcuts.Add(DevComponents.DotNetBar.eShortcut.CtrlX)
        Me.DotNetBarManager2.AutoDispatchShortcuts.Add(DevComponents.DotNetBar.eShortcut.CtrlZ)
        Me.DotNetBarManager2.AutoDispatchShortcuts.Add(DevComponents.DotNetBar.eShortcut.CtrlY)
        Me.DotNetBarManager2.AutoDispatchShortcuts.Add(DevComponents.DotNetBar.eShortcut.Del)
        Me.DotNetBarManager2.AutoDispatchShortcuts.Add(DevComponents.DotNetBar.eShortcut.Ins)
        Me.DotNetBarManager2.BottomDockSite = Me.DockSite9
        Me.DotNetBarManager2.EnableFullSizeDock = False
        Me.DotNetBarManager2.LeftDockSite = Me.DockSite11
        Me.DotNetBarManager2.LicenseKey = GetResourceObject(47020)
        Me.DotNetBarManager2.ParentForm = Nothing
        Me.DotNetBarManager2.RightDockSite = Me.DockSite10
        Me.DotNetBarManager2.Style = DevComponents.DotNetBar.eDotNetBarStyle.OfficeMobile2014
        Me.DotNetBarManager2.ToolbarBottomDockSite = Me.DockSite15
        Me.DotNetBarManager2.ToolbarLeftDockSite = Me.DockSite13
        Me.DotNetBarManager2.ToolbarRightDockSite = Me.DockSite16
        Me.DotNetBarManager2.ToolbarTopDockSite = Me.DockSite14
        Me.DotNetBarManager2.TopDockSite = Me.DockSite12
        '
        'DockSite16
        '
        Me.DockSite16.AccessibleRole = System.Windows.Forms.AccessibleRole.Window
        Me.DockSite16.Dock = System.Windows.Forms.DockStyle.Right
        Me.DockSite16.Location = New System.Drawing.Point(425, 0)
        Me.DockSite16.Name = GetResourceObject(63272)
        Me.DockSite16.Size = New System.Drawing.Size(0, 778)
        Me.DockSite16.TabIndex = 113
        Me.DockSite16.TabStop = False
        '
        'StyleManager2
        '
        Me.StyleManager2.ManagerStyle = DevComponents.DotNetBar.eStyle.OfficeMobile2014
        Me.StyleManager2.MetroColorParameters = New DevComponents.DotNetBar.Metro.ColorTables.MetroColorGeneratorParameters(System.Drawing.Color.White, System.Drawing.Color.SteelBlue)
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.BackColor = System.Drawing.Color.LightCyan
        Me.TableLayoutPanel2.ColumnCount = 5
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 34.0F))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 34.0F))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 34.0F))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 908.0F))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0F))
        Me.TableLayoutPanel2.Controls.Add(Me.SaveToLocal, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.ImportToVBE, 1, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.DoMarco, 2, 0)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(0, 461)
        Me.TableLayoutPanel2.Name = GetResourceObject(47802)
        Me.TableLayoutPanel2.RowCount = 1
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0F))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(425, 29)
        Me.TableLayoutPanel2.TabIndex = 125
        '
        'SaveToLocal
        '
        Me.SaveToLocal.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.SaveToLocal.ColorTable = DevComponents.DotNetBar.eButtonColor.Flat
        Me.SaveToLocal.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SaveToLocal.Enabled = False
        Me.SaveToLocal.Image = GetHelperState()
        Me.SaveToLocal.ImageFixedSize = New System.Drawing.Size(24, 24)
        Me.SaveToLocal.Location = New System.Drawing.Point(3, 3)
        Me.SaveToLocal.Name = GetResourceObject(63296)
        Me.SaveToLocal.Size = New System.Drawing.Size(28, 23)
        Me.SaveToLocal.Style = DevComponents.DotNetBar.eDotNetBarStyle.OfficeMobile2014
        Me.SaveToLocal.TabIndex = 0
        Me.SaveToLocal.Tooltip = GetResourceObject(63322)
        '
        'ImportToVBE
        '
        Me.ImportToVBE.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.ImportToVBE.ColorTable = DevComponents.DotNetBar.eButtonColor.Flat
        Me.ImportToVBE.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ImportToVBE.Image = GetHelperObject()
        Me.ImportToVBE.ImageFixedSize = New System.Drawing.Size(24, 24)
        Me.ImportToVBE.Location = New System.Drawing.Point(37, 3)
        Me.ImportToVBE.Name = GetResourceObject(63348)
        Me.ImportToVBE.Size = New System.Drawing.Size(28, 23)
        Me.ImportToVBE.Style = DevComponents.DotNetBar.eDotNetBarStyle.OfficeMobile2014
        Me.ImportToVBE.TabIndex = 1
        Me.ImportToVBE.Tooltip = GetResourceObject(63374)
        '
        'DoMarco
        '
        Me.DoMarco.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.DoMarco.ColorTable = DevComponents.DotNetBar.eButtonColor.Flat
        Me.DoMarco.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DoMarco.Image = GetHelperList()
        Me.DoMarco.ImageFixedSize = New System.Drawing.Size(24, 24)
        Me.DoMarco.Location = New System.Drawing.Point(71, 3)
        Me.DoMarco.Name = GetResourceObject(63390)
        Me.DoMarco.Size = New System.Drawing.Size(28, 23)
        Me.DoMarco.Style = DevComponents.DotNetBar.eDotNetBarStyle.OfficeMobile2014
        Me.DoMarco.TabIndex = 2
        Me.DoMarco.Tooltip = GetResourceObject(63408)
        '
        'RichTextBox1
        '
        Me.RichTextBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RichTextBox1.Font = New System.Drawing.Font(CStr(GetResourceObject(46974)), 8.0F)
        Me.RichTextBox1.Location = New System.Drawing.Point(0, 490)
        Me.RichTextBox1.Name = GetResourceObject(63424)
        Me.RichTextBox1.Size = New System.Drawing.Size(425, 288)
        Me.RichTextBox1.TabIndex = 126
        Me.RichTextBox1.Text = ""
        '
        'ADXWordTaskPane_ShareVBA
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(120.0F, 120.0F)
        Me.ClientSize = New System.Drawing.Size(425, 778)
        Me.Controls.Add(Me.RichTextBox1)
        Me.Controls.Add(Me.TableLayoutPanel2)
        Me.Controls.Add(Me.Report1)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Controls.Add(Me.ExpandableSplitter1)
        Me.Controls.Add(Me.ListBoxAdv1)
        Me.Controls.Add(Me.DockSite3)
        Me.Controls.Add(Me.DockSite4)
        Me.Controls.Add(Me.DockSite1)
        Me.Controls.Add(Me.DockSite2)
        Me.Controls.Add(Me.DockSite6)
        Me.Controls.Add(Me.DockSite7)
        Me.Controls.Add(Me.DockSite8)
        Me.Controls.Add(Me.DockSite5)
        Me.Controls.Add(Me.DockSite9)
        Me.Controls.Add(Me.DockSite10)
        Me.Controls.Add(Me.DockSite11)
        Me.Controls.Add(Me.DockSite12)
        Me.Controls.Add(Me.DockSite13)
        Me.Controls.Add(Me.DockSite14)
        Me.Controls.Add(Me.DockSite15)
        Me.Controls.Add(Me.DockSite16)
        Me.Icon = CType(resources.GetObject(GetResourceObject(49388)), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(0, 0)
        Me.Name = GetResourceObject(42526)
        Me.Text = GetResourceObject(13862)
        CType(Me.Report1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.ResumeLayout(False)
    End Sub

End Class
