Partial Class ADXWordTaskPane_ZhangjieYinyong
    Inherits AddinExpress.WD.ADXWordTaskPane

    Private Sub InitializeComponent()
        Me._components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ADXWordTaskPane_ZhangjieYinyong))
        Dim column1 As Reporting.Column = New Reporting.Column()
        Dim column2 As Reporting.Column = New Reporting.Column()
        Dim column3 As Reporting.Column = New Reporting.Column()
        Dim column4 As Reporting.Column = New Reporting.Column()
        Dim column5 As Reporting.Column = New Reporting.Column()
        Dim column6 As Reporting.Column = New Reporting.Column()
        Dim column7 As Reporting.Column = New Reporting.Column()
        Dim row1 As Reporting.Row = New Reporting.Row()
        Dim cell1 As Reporting.Cell = New Reporting.Cell()
        Dim cell2 As Reporting.Cell = New Reporting.Cell()
        Dim cell3 As Reporting.Cell = New Reporting.Cell()
        Dim cell4 As Reporting.Cell = New Reporting.Cell()
        Dim cell5 As Reporting.Cell = New Reporting.Cell()
        Dim cell6 As Reporting.Cell = New Reporting.Cell()
        Dim cell7 As Reporting.Cell = New Reporting.Cell()
        Dim row2 As Reporting.Row = New Reporting.Row()
        Dim cell8 As Reporting.Cell = New Reporting.Cell()
        Dim cell9 As Reporting.Cell = New Reporting.Cell()
        Dim cell10 As Reporting.Cell = New Reporting.Cell()
        Dim cell11 As Reporting.Cell = New Reporting.Cell()
        Dim cell12 As Reporting.Cell = New Reporting.Cell()
        Dim cell13 As Reporting.Cell = New Reporting.Cell()
        Dim cell14 As Reporting.Cell = New Reporting.Cell()
        Me.StyleManager1 = New DevComponents.DotNetBar.StyleManager(Me._components)
        Me.PrimaryBar = New DevComponents.DotNetBar.Bar()
        Me.RefreshCurrentChapterButton = New DevComponents.DotNetBar.ButtonItem()
        Me.InsertChapterButton = New DevComponents.DotNetBar.ButtonItem()
        Me.FirstLabelItem = New DevComponents.DotNetBar.LabelItem()
        Me.LoadAllTitleButton = New DevComponents.DotNetBar.ButtonItem()
        Me.CollapseTreeButton = New DevComponents.DotNetBar.ButtonItem()
        Me.GotoButton = New DevComponents.DotNetBar.ButtonItem()
        Me.BackSelectionButton = New DevComponents.DotNetBar.ButtonItem()
        Me.TipLabel = New DevComponents.DotNetBar.LabelItem()
        Me.ImgList = New System.Windows.Forms.ImageList(Me._components)
        Me.NavigationPane1 = New DevComponents.DotNetBar.NavigationPane()
        Me.FirstNavigationPanePanel = New DevComponents.DotNetBar.NavigationPanePanel()
        Me.ChapterTreeView = New Norneto.Windows.Forms.TreeView()
        Me.CurrentChapterList = New System.Windows.Forms.CheckedListBox()
        Me.LinkChapterButton = New DevComponents.DotNetBar.ButtonItem()
        Me.SecondNavigationPanePanel = New DevComponents.DotNetBar.NavigationPanePanel()
        Me.YGReport1 = New Reporting.Report()
        Me.AfterUpdateTextBox = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.SecondaryBar = New DevComponents.DotNetBar.Bar()
        Me.RefreshListButton = New DevComponents.DotNetBar.ButtonItem()
        Me.UpdateButton = New DevComponents.DotNetBar.ButtonItem()
        Me.FindTextButton = New DevComponents.DotNetBar.ButtonItem()
        Me.FindBookmarkButton = New DevComponents.DotNetBar.ButtonItem()
        Me.SecondLabelItem = New DevComponents.DotNetBar.LabelItem()
        Me.PrevButton = New DevComponents.DotNetBar.ButtonItem()
        Me.NextButton = New DevComponents.DotNetBar.ButtonItem()
        Me.SecondTipLabel = New DevComponents.DotNetBar.LabelItem()
        Me.UpdateChapterButton = New DevComponents.DotNetBar.ButtonItem()
        CType(Me.PrimaryBar, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.NavigationPane1.SuspendLayout()
        Me.FirstNavigationPanePanel.SuspendLayout()
        Me.SecondNavigationPanePanel.SuspendLayout()
        CType(Me.YGReport1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SecondaryBar, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'StyleManager1
        '
        Me.StyleManager1.ManagerStyle = DevComponents.DotNetBar.eStyle.OfficeMobile2014
        Me.StyleManager1.MetroColorParameters = New DevComponents.DotNetBar.Metro.ColorTables.MetroColorGeneratorParameters(System.Drawing.Color.White, System.Drawing.Color.SteelBlue)
        '
        'PrimaryBar
        '
        Me.PrimaryBar.AntiAlias = True
        Me.PrimaryBar.Dock = System.Windows.Forms.DockStyle.Top
        Me.PrimaryBar.DockSide = DevComponents.DotNetBar.eDockSide.Document
        Me.PrimaryBar.Font = New System.Drawing.Font("", 9.0!)
        Me.PrimaryBar.IsMaximized = False
        Me.PrimaryBar.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.RefreshCurrentChapterButton, Me.InsertChapterButton, Me.FirstLabelItem, Me.LoadAllTitleButton, Me.CollapseTreeButton, Me.GotoButton, Me.BackSelectionButton, Me.TipLabel})
        Me.PrimaryBar.Location = New System.Drawing.Point(0, 0)
        Me.PrimaryBar.Name = "PrimaryBar"
        Me.PrimaryBar.Size = New System.Drawing.Size(368, 35)
        Me.PrimaryBar.Stretch = True
        Me.PrimaryBar.Style = DevComponents.DotNetBar.eDotNetBarStyle.OfficeMobile2014
        Me.PrimaryBar.TabIndex = 0
        Me.PrimaryBar.TabStop = False
        Me.PrimaryBar.Text = "PrimaryBar"
        '
        'RefreshCurrentChapterButton
        '
        Me.RefreshCurrentChapterButton.Name = "RefreshCurrentChapterButton"
        Me.RefreshCurrentChapterButton.Symbol = ""
        Me.RefreshCurrentChapterButton.SymbolColor = System.Drawing.Color.Green
        Me.RefreshCurrentChapterButton.SymbolSize = 13.0!
        Me.RefreshCurrentChapterButton.Text = ""
        Me.RefreshCurrentChapterButton.Tooltip = ""
        '
        'InsertChapterButton
        '
        Me.InsertChapterButton.Name = "InsertChapterButton"
        Me.InsertChapterButton.Symbol = ""
        Me.InsertChapterButton.SymbolColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.InsertChapterButton.SymbolSize = 13.0!
        Me.InsertChapterButton.Text = ""
        Me.InsertChapterButton.Tooltip = ""
        '
        'FirstLabelItem
        '
        Me.FirstLabelItem.Name = "FirstLabelItem"
        Me.FirstLabelItem.SymbolSize = 13.0!
        Me.FirstLabelItem.Text = ""
        '
        'LoadAllTitleButton
        '
        Me.LoadAllTitleButton.Name = "LoadAllTitleButton"
        Me.LoadAllTitleButton.Symbol = ""
        Me.LoadAllTitleButton.SymbolColor = System.Drawing.Color.Blue
        Me.LoadAllTitleButton.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        Me.LoadAllTitleButton.SymbolSize = 13.0!
        Me.LoadAllTitleButton.Text = ""
        '
        'CollapseTreeButton
        '
        Me.CollapseTreeButton.Name = "CollapseTreeButton"
        Me.CollapseTreeButton.Symbol = ""
        Me.CollapseTreeButton.SymbolColor = System.Drawing.Color.Blue
        Me.CollapseTreeButton.SymbolSize = 13.0!
        Me.CollapseTreeButton.Text = ""
        '
        'GotoButton
        '
        Me.GotoButton.Name = "GotoButton"
        Me.GotoButton.Symbol = ""
        Me.GotoButton.SymbolColor = System.Drawing.Color.Blue
        Me.GotoButton.SymbolSize = 13.0!
        Me.GotoButton.Text = ""
        Me.GotoButton.Visible = False
        '
        'BackSelectionButton
        '
        Me.BackSelectionButton.Enabled = False
        Me.BackSelectionButton.Name = "BackSelectionButton"
        Me.BackSelectionButton.Symbol = ""
        Me.BackSelectionButton.SymbolColor = System.Drawing.Color.Blue
        Me.BackSelectionButton.SymbolSize = 13.0!
        Me.BackSelectionButton.Text = ""
        Me.BackSelectionButton.Visible = False
        '
        'TipLabel
        '
        Me.TipLabel.Name = "TipLabel"
        '
        'ImgList
        '
        Me.ImgList.ImageStream = CType(resources.GetObject("ImgList.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImgList.Images.AddRange(Enumerable.Repeat(Of Image)(New Bitmap(16, 16), 2).ToArray()) ' The images are not shipped: blank placeholders, one per key below.
        Me.ImgList.TransparentColor = System.Drawing.Color.Transparent
        Me.ImgList.Images.SetKeyName(0, "word.png")
        Me.ImgList.Images.SetKeyName(1, "")
        '
        'NavigationPane1
        '
        Me.NavigationPane1.BackColor = System.Drawing.Color.White
        Me.NavigationPane1.ConfigureAddRemoveVisible = False
        Me.NavigationPane1.ConfigureItemVisible = False
        Me.NavigationPane1.ConfigureNavOptionsVisible = False
        Me.NavigationPane1.ConfigureShowHideVisible = False
        Me.NavigationPane1.Controls.Add(Me.FirstNavigationPanePanel)
        Me.NavigationPane1.Controls.Add(Me.SecondNavigationPanePanel)
        Me.NavigationPane1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.NavigationPane1.ForeColor = System.Drawing.Color.Black
        Me.NavigationPane1.ItemPaddingBottom = 2
        Me.NavigationPane1.ItemPaddingTop = 2
        Me.NavigationPane1.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.LinkChapterButton, Me.UpdateChapterButton})
        Me.NavigationPane1.Location = New System.Drawing.Point(0, 0)
        Me.NavigationPane1.Name = "NavigationPane1"
        Me.NavigationPane1.NavigationBarHeight = 122
        Me.NavigationPane1.Padding = New System.Windows.Forms.Padding(1)
        Me.NavigationPane1.Size = New System.Drawing.Size(370, 788)
        Me.NavigationPane1.Style = DevComponents.DotNetBar.eDotNetBarStyle.OfficeMobile2014
        Me.NavigationPane1.TabIndex = 9
        '
        '
        '
        Me.NavigationPane1.TitlePanel.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.NavigationPane1.TitlePanel.DisabledBackColor = System.Drawing.Color.Empty
        Me.NavigationPane1.TitlePanel.Dock = System.Windows.Forms.DockStyle.Top
        Me.NavigationPane1.TitlePanel.Font = New System.Drawing.Font("", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.NavigationPane1.TitlePanel.Location = New System.Drawing.Point(1, 1)
        Me.NavigationPane1.TitlePanel.Name = "panelTitle"
        Me.NavigationPane1.TitlePanel.Size = New System.Drawing.Size(308, 24)
        Me.NavigationPane1.TitlePanel.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.NavigationPane1.TitlePanel.Style.BackColor2.Color = System.Drawing.Color.FromArgb(CType(CType(3, Byte), Integer), CType(CType(56, Byte), Integer), CType(CType(148, Byte), Integer))
        Me.NavigationPane1.TitlePanel.Style.Border = DevComponents.DotNetBar.eBorderType.RaisedInner
        Me.NavigationPane1.TitlePanel.Style.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.NavigationPane1.TitlePanel.Style.BorderSide = DevComponents.DotNetBar.eBorderSide.Bottom
        Me.NavigationPane1.TitlePanel.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.NavigationPane1.TitlePanel.Style.GradientAngle = 90
        Me.NavigationPane1.TitlePanel.Style.MarginLeft = 4
        Me.NavigationPane1.TitlePanel.TabIndex = 0
        Me.NavigationPane1.TitlePanel.Text = ""
        Me.NavigationPane1.TitlePanel.Visible = False
        '
        'FirstNavigationPanePanel
        '
        Me.FirstNavigationPanePanel.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.FirstNavigationPanePanel.Controls.Add(Me.ChapterTreeView)
        Me.FirstNavigationPanePanel.Controls.Add(Me.CurrentChapterList)
        Me.FirstNavigationPanePanel.Controls.Add(Me.PrimaryBar)
        Me.FirstNavigationPanePanel.DisabledBackColor = System.Drawing.Color.Empty
        Me.FirstNavigationPanePanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FirstNavigationPanePanel.Location = New System.Drawing.Point(1, 1)
        Me.FirstNavigationPanePanel.Name = "FirstNavigationPanePanel"
        Me.FirstNavigationPanePanel.ParentItem = Me.LinkChapterButton
        Me.FirstNavigationPanePanel.Size = New System.Drawing.Size(368, 664)
        Me.FirstNavigationPanePanel.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.FirstNavigationPanePanel.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.FirstNavigationPanePanel.Style.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.FirstNavigationPanePanel.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.FirstNavigationPanePanel.Style.GradientAngle = 90
        Me.FirstNavigationPanePanel.TabIndex = 5
        '
        'ChapterTreeView
        '
        Me.ChapterTreeView.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ChapterTreeView.ExpandedFlagRightLayout = False
        Me.ChapterTreeView.ExpandedImageIndex = 0
        Me.ChapterTreeView.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ChapterTreeView.Location = New System.Drawing.Point(0, 215)
        Me.ChapterTreeView.Margin = New System.Windows.Forms.Padding(2)
        Me.ChapterTreeView.Name = "ChapterTreeView"
        Me.ChapterTreeView.ShowCheckBoxes = True
        Me.ChapterTreeView.Size = New System.Drawing.Size(368, 449)
        Me.ChapterTreeView.StateImageList = Me.ImgList
        Me.ChapterTreeView.TabIndex = 9
        '
        'CurrentChapterList
        '
        Me.CurrentChapterList.CheckOnClick = True
        Me.CurrentChapterList.Dock = System.Windows.Forms.DockStyle.Top
        Me.CurrentChapterList.FormattingEnabled = True
        Me.CurrentChapterList.Location = New System.Drawing.Point(0, 35)
        Me.CurrentChapterList.Name = "CurrentChapterList"
        Me.CurrentChapterList.Size = New System.Drawing.Size(368, 180)
        Me.CurrentChapterList.TabIndex = 2
        '
        'LinkChapterButton
        '
        Me.LinkChapterButton.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.LinkChapterButton.Checked = True
        Me.LinkChapterButton.Image = CType(resources.GetObject("LinkChapterButton.Image"), System.Drawing.Image)
        Me.LinkChapterButton.Name = "LinkChapterButton"
        Me.LinkChapterButton.OptionGroup = "navBar"
        Me.LinkChapterButton.Symbol = ""
        Me.LinkChapterButton.SymbolColor = System.Drawing.Color.Green
        Me.LinkChapterButton.SymbolSize = 14.0!
        Me.LinkChapterButton.Text = ""
        '
        'SecondNavigationPanePanel
        '
        Me.SecondNavigationPanePanel.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.SecondNavigationPanePanel.Controls.Add(Me.YGReport1)
        Me.SecondNavigationPanePanel.Controls.Add(Me.AfterUpdateTextBox)
        Me.SecondNavigationPanePanel.Controls.Add(Me.SecondaryBar)
        Me.SecondNavigationPanePanel.DisabledBackColor = System.Drawing.Color.Empty
        Me.SecondNavigationPanePanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SecondNavigationPanePanel.Location = New System.Drawing.Point(1, 1)
        Me.SecondNavigationPanePanel.Name = "SecondNavigationPanePanel"
        Me.SecondNavigationPanePanel.ParentItem = Me.UpdateChapterButton
        Me.SecondNavigationPanePanel.Size = New System.Drawing.Size(368, 664)
        Me.SecondNavigationPanePanel.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.SecondNavigationPanePanel.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.SecondNavigationPanePanel.Style.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.SecondNavigationPanePanel.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.SecondNavigationPanePanel.Style.GradientAngle = 90
        Me.SecondNavigationPanePanel.TabIndex = 9
        '
        'YGReport1
        '
        Me.YGReport1.AllowOrder = False
        Me.YGReport1.BackColor = System.Drawing.Color.White
        column1.Name = "Column_EED9CDF1CDE4400C9CE0EDA0C3DEA1FA"
        column1.Visible = False
        column1.Size = 0
        column2.Name = "Column_3C8A6F3FE1AC4B3493F8A56D49B9B9FD"
        column2.Visible = False
        column2.Size = 0
        column3.Name = "Column_0AADA4AB8D4044FCD323C94BBD4BD3B3"
        column3.Size = 134
        column4.Name = "Column_659B8D7048ED463FB190DA2D1316EA6B"
        column4.Size = 107
        column5.Name = "Column_3DA010795F8E865406B08F846E80FB92"
        column5.Size = 46
        column6.Name = "Column_DAFA0B01DA487772BC6B7453C4072FAF"
        column6.Size = 80
        column7.Name = "Column_CCD130AC81674818B4E1793F22DD82B7"
        column7.Size = 311
        Me.YGReport1.Columns.AddRange(New Reporting.Column() {column1, column2, column3, column4, column5, column6, column7})
        cell1.Font = New System.Drawing.Font("", 8.0!)
        cell2.Font = New System.Drawing.Font("", 8.0!)
        cell3.DataField = ""
        cell3.Font = New System.Drawing.Font("", 7.5!)
        cell4.DataField = ""
        cell4.Font = New System.Drawing.Font("", 8.0!)
        cell5.BackColor = System.Drawing.Color.LightCyan
        cell5.DrawMode = Reporting.CellDrawMode.CheckBox
        cell5.DataField = ""
        cell5.Font = New System.Drawing.Font("", 8.0!)
        cell6.Alignment = System.Drawing.StringAlignment.Center
        cell6.DataField = ""
        cell6.Font = New System.Drawing.Font("", 8.0!)
        cell7.DataField = ""
        cell7.Font = New System.Drawing.Font("", 8.0!)
        row1.Cells.AddRange(New Reporting.Cell() {cell1, cell2, cell3, cell4, cell5, cell6, cell7})
        row1.Height = 25
        Me.YGReport1.DetailRows.AddRange(New Reporting.Row() {row1})
        Me.YGReport1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.YGReport1.FixedColumnCount = 1
        Me.YGReport1.Font = New System.Drawing.Font("", 9.0!)
        cell8.Font = New System.Drawing.Font("", 8.0!)
        cell9.Font = New System.Drawing.Font("", 8.0!)
        cell10.Alignment = System.Drawing.StringAlignment.Center
        cell10.BackColor = System.Drawing.Color.LightCyan
        cell10.Font = New System.Drawing.Font("", 8.0!)
        cell10.Value = ""
        cell11.Alignment = System.Drawing.StringAlignment.Center
        cell11.BackColor = System.Drawing.Color.LightCyan
        cell11.Font = New System.Drawing.Font("", 8.0!)
        cell11.Value = ""
        cell12.Alignment = System.Drawing.StringAlignment.Center
        cell12.BackColor = System.Drawing.Color.LightCyan
        cell12.Font = New System.Drawing.Font("", 8.0!)
        cell12.Value = ""
        cell13.Alignment = System.Drawing.StringAlignment.Center
        cell13.BackColor = System.Drawing.Color.LightCyan
        cell13.Font = New System.Drawing.Font("", 8.0!)
        cell13.Value = ""
        cell14.Alignment = System.Drawing.StringAlignment.Center
        cell14.BackColor = System.Drawing.Color.LightCyan
        cell14.Font = New System.Drawing.Font("", 8.0!)
        cell14.Value = ""
        row2.Cells.AddRange(New Reporting.Cell() {cell8, cell9, cell10, cell11, cell12, cell13, cell14})
        row2.Height = 25
        Me.YGReport1.HeaderRows.AddRange(New Reporting.Row() {row2})
        Me.YGReport1.Location = New System.Drawing.Point(0, 33)
        Me.YGReport1.Margin = New System.Windows.Forms.Padding(5)
        Me.YGReport1.Name = "YGReport1"
        Me.YGReport1.PrintLandscape = True
        Me.YGReport1.PrintMargins = New System.Drawing.Printing.Margins(50, 50, 50, 50)
        Me.YGReport1.ReadOnly = False
        Me.YGReport1.ShowGroupExpand = True
        Me.YGReport1.ShowSeriesHeader = False
        Me.YGReport1.Size = New System.Drawing.Size(368, 572)
        Me.YGReport1.TabIndex = 28
        Me.YGReport1.Text = "YGReport1"
        '
        'AfterUpdateTextBox
        '
        Me.AfterUpdateTextBox.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.AfterUpdateTextBox.Border.Class = "TextBoxBorder"
        Me.AfterUpdateTextBox.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.AfterUpdateTextBox.DisabledBackColor = System.Drawing.Color.White
        Me.AfterUpdateTextBox.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.AfterUpdateTextBox.ForeColor = System.Drawing.Color.Black
        Me.AfterUpdateTextBox.Location = New System.Drawing.Point(0, 605)
        Me.AfterUpdateTextBox.Multiline = True
        Me.AfterUpdateTextBox.Name = "AfterUpdateTextBox"
        Me.AfterUpdateTextBox.PreventEnterBeep = True
        Me.AfterUpdateTextBox.ReadOnly = True
        Me.AfterUpdateTextBox.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.AfterUpdateTextBox.Size = New System.Drawing.Size(368, 59)
        Me.AfterUpdateTextBox.TabIndex = 27
        Me.AfterUpdateTextBox.Visible = False
        Me.AfterUpdateTextBox.WatermarkText = ""
        '
        'SecondaryBar
        '
        Me.SecondaryBar.AntiAlias = True
        Me.SecondaryBar.Dock = System.Windows.Forms.DockStyle.Top
        Me.SecondaryBar.DockSide = DevComponents.DotNetBar.eDockSide.Document
        Me.SecondaryBar.Font = New System.Drawing.Font("", 9.0!)
        Me.SecondaryBar.IsMaximized = False
        Me.SecondaryBar.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.RefreshListButton, Me.UpdateButton, Me.FindTextButton, Me.FindBookmarkButton, Me.SecondLabelItem, Me.PrevButton, Me.NextButton, Me.SecondTipLabel})
        Me.SecondaryBar.Location = New System.Drawing.Point(0, 0)
        Me.SecondaryBar.Name = "SecondaryBar"
        Me.SecondaryBar.Size = New System.Drawing.Size(368, 33)
        Me.SecondaryBar.Stretch = True
        Me.SecondaryBar.Style = DevComponents.DotNetBar.eDotNetBarStyle.OfficeMobile2014
        Me.SecondaryBar.TabIndex = 0
        Me.SecondaryBar.TabStop = False
        Me.SecondaryBar.Text = "SecondaryBar"
        '
        'RefreshListButton
        '
        Me.RefreshListButton.Name = "RefreshListButton"
        Me.RefreshListButton.Symbol = ""
        Me.RefreshListButton.SymbolColor = System.Drawing.Color.Red
        Me.RefreshListButton.SymbolSize = 12.0!
        Me.RefreshListButton.Text = ""
        Me.RefreshListButton.Tooltip = ""
        '
        'UpdateButton
        '
        Me.UpdateButton.Name = "UpdateButton"
        Me.UpdateButton.Symbol = ""
        Me.UpdateButton.SymbolColor = System.Drawing.Color.Green
        Me.UpdateButton.SymbolSize = 12.0!
        Me.UpdateButton.Text = ""
        Me.UpdateButton.Tooltip = ""
        '
        'FindTextButton
        '
        Me.FindTextButton.Name = "FindTextButton"
        Me.FindTextButton.Symbol = ""
        Me.FindTextButton.SymbolColor = System.Drawing.Color.Green
        Me.FindTextButton.SymbolSize = 12.0!
        Me.FindTextButton.Text = ""
        Me.FindTextButton.Tooltip = ""
        '
        'FindBookmarkButton
        '
        Me.FindBookmarkButton.Name = "FindBookmarkButton"
        Me.FindBookmarkButton.Symbol = ""
        Me.FindBookmarkButton.SymbolColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.FindBookmarkButton.SymbolSize = 12.0!
        Me.FindBookmarkButton.Text = ""
        Me.FindBookmarkButton.Tooltip = ""
        '
        'SecondLabelItem
        '
        Me.SecondLabelItem.Name = "SecondLabelItem"
        Me.SecondLabelItem.Text = ""
        Me.SecondLabelItem.Visible = False
        '
        'PrevButton
        '
        Me.PrevButton.Name = "PrevButton"
        Me.PrevButton.Symbol = ""
        Me.PrevButton.SymbolColor = System.Drawing.Color.Teal
        Me.PrevButton.SymbolSize = 12.0!
        Me.PrevButton.Text = ""
        Me.PrevButton.Tooltip = ""
        Me.PrevButton.Visible = False
        '
        'NextButton
        '
        Me.NextButton.Name = "NextButton"
        Me.NextButton.Symbol = ""
        Me.NextButton.SymbolColor = System.Drawing.Color.Teal
        Me.NextButton.SymbolSize = 12.0!
        Me.NextButton.Text = ""
        Me.NextButton.Tooltip = ""
        Me.NextButton.Visible = False
        '
        'SecondTipLabel
        '
        Me.SecondTipLabel.Name = "SecondTipLabel"
        '
        'UpdateChapterButton
        '
        Me.UpdateChapterButton.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.UpdateChapterButton.Image = CType(resources.GetObject("UpdateChapterButton.Image"), System.Drawing.Image)
        Me.UpdateChapterButton.Name = "UpdateChapterButton"
        Me.UpdateChapterButton.OptionGroup = "navBar"
        Me.UpdateChapterButton.Symbol = ""
        Me.UpdateChapterButton.SymbolColor = System.Drawing.Color.Green
        Me.UpdateChapterButton.SymbolSize = 14.0!
        Me.UpdateChapterButton.Text = ""
        '
        'ADXWordTaskPane_ZhangjieYinyong
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(120.0!, 120.0!)
        Me.ClientSize = New System.Drawing.Size(370, 788)
        Me.Controls.Add(Me.NavigationPane1)
        Me.Font = New System.Drawing.Font("", 9.0!)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(0, 0)
        Me.Name = "ADXWordTaskPane_ZhangjieYinyong"
        Me.Text = ""
        CType(Me.PrimaryBar, System.ComponentModel.ISupportInitialize).EndInit()
        Me.NavigationPane1.ResumeLayout(False)
        Me.FirstNavigationPanePanel.ResumeLayout(False)
        Me.SecondNavigationPanePanel.ResumeLayout(False)
        CType(Me.YGReport1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SecondaryBar, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Private _components As System.ComponentModel.IContainer
    Private WithEvents StyleManager1 As DevComponents.DotNetBar.StyleManager
    Private WithEvents PrimaryBar As DevComponents.DotNetBar.Bar
    Private WithEvents RefreshCurrentChapterButton As DevComponents.DotNetBar.ButtonItem
    Private WithEvents InsertChapterButton As DevComponents.DotNetBar.ButtonItem
    Private WithEvents FirstLabelItem As DevComponents.DotNetBar.LabelItem
    Private WithEvents LoadAllTitleButton As DevComponents.DotNetBar.ButtonItem
    Private WithEvents CollapseTreeButton As DevComponents.DotNetBar.ButtonItem
    Private WithEvents GotoButton As DevComponents.DotNetBar.ButtonItem
    Private WithEvents BackSelectionButton As DevComponents.DotNetBar.ButtonItem
    Private WithEvents TipLabel As DevComponents.DotNetBar.LabelItem
    Private WithEvents ImgList As System.Windows.Forms.ImageList
    Private WithEvents NavigationPane1 As DevComponents.DotNetBar.NavigationPane
    Private WithEvents FirstNavigationPanePanel As DevComponents.DotNetBar.NavigationPanePanel
    Private WithEvents ChapterTreeView As Norneto.Windows.Forms.TreeView
    Private WithEvents CurrentChapterList As System.Windows.Forms.CheckedListBox
    Private WithEvents LinkChapterButton As DevComponents.DotNetBar.ButtonItem
    Private WithEvents SecondNavigationPanePanel As DevComponents.DotNetBar.NavigationPanePanel
    Private WithEvents YGReport1 As Reporting.Report
    Private WithEvents AfterUpdateTextBox As DevComponents.DotNetBar.Controls.TextBoxX
    Private WithEvents SecondaryBar As DevComponents.DotNetBar.Bar
    Private WithEvents RefreshListButton As DevComponents.DotNetBar.ButtonItem
    Private WithEvents UpdateButton As DevComponents.DotNetBar.ButtonItem
    Private WithEvents FindTextButton As DevComponents.DotNetBar.ButtonItem
    Private WithEvents FindBookmarkButton As DevComponents.DotNetBar.ButtonItem
    Private WithEvents SecondLabelItem As DevComponents.DotNetBar.LabelItem
    Private WithEvents PrevButton As DevComponents.DotNetBar.ButtonItem
    Private WithEvents NextButton As DevComponents.DotNetBar.ButtonItem
    Private WithEvents SecondTipLabel As DevComponents.DotNetBar.LabelItem
    Private WithEvents UpdateChapterButton As DevComponents.DotNetBar.ButtonItem
End Class
