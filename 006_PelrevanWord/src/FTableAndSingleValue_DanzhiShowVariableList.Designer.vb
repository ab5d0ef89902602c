Partial Class FTableAndSingleValue_DanzhiShowVariableList
    Inherits DevComponents.DotNetBar.Office2007Form

    <System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)>
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me._components = New System.ComponentModel.Container()
        Dim Column1 As Reporting.Column = New Reporting.Column()
        Dim Column2 As Reporting.Column = New Reporting.Column()
        Dim Column3 As Reporting.Column = New Reporting.Column()
        Dim Column4 As Reporting.Column = New Reporting.Column()
        Dim Column5 As Reporting.Column = New Reporting.Column()
        Dim Column6 As Reporting.Column = New Reporting.Column()
        Dim Column7 As Reporting.Column = New Reporting.Column()
        Dim Column8 As Reporting.Column = New Reporting.Column()
        Dim Column9 As Reporting.Column = New Reporting.Column()
        Dim Column10 As Reporting.Column = New Reporting.Column()
        Dim Column11 As Reporting.Column = New Reporting.Column()
        Dim Row1 As Reporting.Row = New Reporting.Row()
        Dim Cell1 As Reporting.Cell = New Reporting.Cell()
        Dim Cell2 As Reporting.Cell = New Reporting.Cell()
        Dim Cell3 As Reporting.Cell = New Reporting.Cell()
        Dim Cell4 As Reporting.Cell = New Reporting.Cell()
        Dim Cell5 As Reporting.Cell = New Reporting.Cell()
        Dim Cell6 As Reporting.Cell = New Reporting.Cell()
        Dim Cell7 As Reporting.Cell = New Reporting.Cell()
        Dim Cell8 As Reporting.Cell = New Reporting.Cell()
        Dim Cell9 As Reporting.Cell = New Reporting.Cell()
        Dim Cell10 As Reporting.Cell = New Reporting.Cell()
        Dim Cell11 As Reporting.Cell = New Reporting.Cell()
        Dim Row2 As Reporting.Row = New Reporting.Row()
        Dim Cell12 As Reporting.Cell = New Reporting.Cell()
        Dim Cell13 As Reporting.Cell = New Reporting.Cell()
        Dim Cell14 As Reporting.Cell = New Reporting.Cell()
        Dim Cell15 As Reporting.Cell = New Reporting.Cell()
        Dim Cell16 As Reporting.Cell = New Reporting.Cell()
        Dim Cell17 As Reporting.Cell = New Reporting.Cell()
        Dim Cell18 As Reporting.Cell = New Reporting.Cell()
        Dim Cell19 As Reporting.Cell = New Reporting.Cell()
        Dim Cell20 As Reporting.Cell = New Reporting.Cell()
        Dim Cell21 As Reporting.Cell = New Reporting.Cell()
        Dim Cell22 As Reporting.Cell = New Reporting.Cell()
        Me.StyleManager1 = New DevComponents.DotNetBar.StyleManager(Me._components)
        Me.TopToolbar = New DevComponents.DotNetBar.Bar()
        Me.ButtonItem1 = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItem2 = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItem3 = New DevComponents.DotNetBar.ButtonItem()
        Me.MetroStatusBar1 = New DevComponents.DotNetBar.Metro.MetroStatusBar()
        Me.PrevButton = New DevComponents.DotNetBar.ButtonItem()
        Me.NextButton = New DevComponents.DotNetBar.ButtonItem()
        Me.LabelItem1 = New DevComponents.DotNetBar.LabelItem()
        Me.CurrentIndexLabel = New DevComponents.DotNetBar.LabelItem()
        Me.Report1 = New Reporting.Report()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me._components)
        CType(Me.TopToolbar, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Report1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'StyleManager1
        '
        Me.StyleManager1.ManagerStyle = CType(13, DevComponents.DotNetBar.eStyle)
        Me.StyleManager1.MetroColorParameters = New DevComponents.DotNetBar.Metro.ColorTables.MetroColorGeneratorParameters(System.Drawing.Color.White, GetMetroBaseColor())
        '
        'TopToolbar
        '
        Me.TopToolbar.AntiAlias = True
        Me.TopToolbar.BackColor = GetToolbarBackColor()
        Me.TopToolbar.Dock = System.Windows.Forms.DockStyle.Top
        Me.TopToolbar.Font = New System.Drawing.Font("", 9.0!)
        Me.TopToolbar.IsMaximized = False
        Me.TopToolbar.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.ButtonItem1, Me.ButtonItem2, Me.ButtonItem3})
        Me.TopToolbar.Location = New System.Drawing.Point(0, 0)
        Me.TopToolbar.Name = ""
        Me.TopToolbar.Size = New System.Drawing.Size(961, 33)
        Me.TopToolbar.Stretch = True
        Me.TopToolbar.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.TopToolbar.TabIndex = 0
        Me.TopToolbar.TabStop = False
        Me.TopToolbar.Text = ""
        '
        'ButtonItem1
        '
        Me.ButtonItem1.Name = ""
        Me.ButtonItem1.Symbol = ""
        Me.ButtonItem1.SymbolColor = GetFirstButtonSymbolColor()
        Me.ButtonItem1.SymbolSize = 12.0!
        Me.ButtonItem1.Text = ""
        Me.ButtonItem1.Tooltip = ""
        '
        'ButtonItem2
        '
        Me.ButtonItem2.Name = ""
        Me.ButtonItem2.Symbol = ""
        Me.ButtonItem2.SymbolColor = GetSecondButtonSymbolColor()
        Me.ButtonItem2.SymbolSize = 12.0!
        Me.ButtonItem2.Text = ""
        Me.ButtonItem2.Tooltip = ""
        '
        'ButtonItem3
        '
        Me.ButtonItem3.Image = GetThirdButtonImage()
        Me.ButtonItem3.ImageFixedSize = New System.Drawing.Size(20, 20)
        Me.ButtonItem3.Name = ""
        Me.ButtonItem3.Text = ""
        Me.ButtonItem3.Tooltip = ""
        '
        'MetroStatusBar1
        '
        Me.MetroStatusBar1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.MetroStatusBar1.ContainerControlProcessDialogKey = True
        Me.MetroStatusBar1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.MetroStatusBar1.DragDropSupport = True
        Me.MetroStatusBar1.Font = New System.Drawing.Font("", 8.0!)
        Me.MetroStatusBar1.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.PrevButton, Me.NextButton, Me.LabelItem1, Me.CurrentIndexLabel})
        Me.MetroStatusBar1.LicenseKey = ""
        Me.MetroStatusBar1.Location = New System.Drawing.Point(0, 671)
        Me.MetroStatusBar1.Name = ""
        Me.MetroStatusBar1.Size = New System.Drawing.Size(961, 27)
        Me.MetroStatusBar1.TabIndex = 1
        Me.MetroStatusBar1.Text = ""
        '
        'PrevButton
        '
        Me.PrevButton.Name = ""
        Me.PrevButton.Symbol = ""
        Me.PrevButton.SymbolColor = System.Drawing.Color.White
        Me.PrevButton.SymbolSize = 8.0!
        Me.PrevButton.Text = ""
        '
        'NextButton
        '
        Me.NextButton.Name = ""
        Me.NextButton.Symbol = ""
        Me.NextButton.SymbolColor = System.Drawing.Color.White
        Me.NextButton.SymbolSize = 8.0!
        Me.NextButton.Text = ""
        '
        'LabelItem1
        '
        Me.LabelItem1.Name = ""
        Me.LabelItem1.Symbol = ""
        Me.LabelItem1.SymbolColor = System.Drawing.Color.White
        Me.LabelItem1.SymbolSize = 10.0!
        Me.LabelItem1.Width = 150
        '
        'CurrentIndexLabel
        '
        Me.CurrentIndexLabel.Name = ""
        Me.CurrentIndexLabel.Width = 150
        '
        'Report1
        '
        Me.Report1.AllowOrder = False
        Me.Report1.AllowUserToResizeRows = False
        Me.Report1.BackColor = System.Drawing.Color.White
        Column1.Name = ""
        Column1.Width = 351
        Column2.Name = ""
        Column2.Width = 89
        Column3.Name = ""
        Column3.Width = 64
        Column4.Name = ""
        Column4.Width = 121
        Column5.Name = ""
        Column5.Width = 57
        Column6.Name = ""
        Column6.Width = 36
        Column7.Name = ""
        Column7.Width = 52
        Column8.Name = ""
        Column8.Width = 52
        Column9.Name = ""
        Column9.Width = 79
        Column10.Name = ""
        Column10.Width = 48
        Column11.Name = ""
        Column11.Visible = False
        Column11.Width = 0
        Me.Report1.Columns.AddRange(New Reporting.Column() {Column1, Column2, Column3, Column4, Column5, Column6, Column7, Column8, Column9, Column10, Column11})
        Cell1.DataField = ""
        Cell1.TextFormat = CType(3, Reporting.TextFormat)
        Cell2.DataField = ""
        Cell2.TextFormat = CType(3, Reporting.TextFormat)
        Cell3.DataField = ""
        Cell3.TextFormat = CType(3, Reporting.TextFormat)
        Cell4.DataField = ""
        Cell4.TextFormat = CType(3, Reporting.TextFormat)
        Cell5.Alignment = System.Drawing.StringAlignment.Center
        Cell5.DataField = ""
        Cell6.DrawMode = CType(1, Reporting.CellDrawMode)
        Cell6.DataField = ""
        Cell7.DataField = ""
        Cell7.TextFormat = CType(3, Reporting.TextFormat)
        Cell8.DataField = ""
        Cell8.TextFormat = CType(3, Reporting.TextFormat)
        Cell9.DataField = ""
        Cell9.TextFormat = CType(3, Reporting.TextFormat)
        Cell10.Alignment = System.Drawing.StringAlignment.Center
        Cell10.DataField = ""
        Cell10.TextFormat = CType(3, Reporting.TextFormat)
        Cell11.DataField = ""
        Row1.Cells.AddRange(New Reporting.Cell() {Cell1, Cell2, Cell3, Cell4, Cell5, Cell6, Cell7, Cell8, Cell9, Cell10, Cell11})
        Row1.Height = 25
        Me.Report1.DetailRows.AddRange(New Reporting.Row() {Row1})
        Me.Report1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Report1.FixedColumnCount = 1
        Me.Report1.Font = New System.Drawing.Font("宋体", 8.0!)
        Cell12.Alignment = System.Drawing.StringAlignment.Center
        Cell12.BackColor = System.Drawing.Color.LightCyan
        Cell12.Value = ""
        Cell13.Alignment = System.Drawing.StringAlignment.Center
        Cell13.BackColor = System.Drawing.Color.LightCyan
        Cell13.Value = ""
        Cell14.Alignment = System.Drawing.StringAlignment.Center
        Cell14.BackColor = System.Drawing.Color.LightCyan
        Cell14.Value = ""
        Cell15.Alignment = System.Drawing.StringAlignment.Center
        Cell15.BackColor = System.Drawing.Color.LightCyan
        Cell15.Value = ""
        Cell16.Alignment = System.Drawing.StringAlignment.Center
        Cell16.BackColor = System.Drawing.Color.LightCyan
        Cell16.Value = ""
        Cell17.Alignment = System.Drawing.StringAlignment.Center
        Cell17.BackColor = System.Drawing.Color.LightCyan
        Cell17.Value = ""
        Cell18.Alignment = System.Drawing.StringAlignment.Center
        Cell18.BackColor = System.Drawing.Color.LightCyan
        Cell18.Value = ""
        Cell19.Alignment = System.Drawing.StringAlignment.Center
        Cell19.BackColor = System.Drawing.Color.LightCyan
        Cell19.Value = ""
        Cell20.Alignment = System.Drawing.StringAlignment.Center
        Cell20.BackColor = System.Drawing.Color.LightCyan
        Cell20.Value = ""
        Cell21.Alignment = System.Drawing.StringAlignment.Center
        Cell21.BackColor = System.Drawing.Color.LightCyan
        Cell21.Value = ""
        Cell22.Value = ""
        Row2.Cells.AddRange(New Reporting.Cell() {Cell12, Cell13, Cell14, Cell15, Cell16, Cell17, Cell18, Cell19, Cell20, Cell21, Cell22})
        Row2.Height = 25
        Me.Report1.HeaderRows.AddRange(New Reporting.Row() {Row2})
        Me.Report1.Location = New System.Drawing.Point(0, 33)
        Me.Report1.Name = ""
        Me.Report1.PrintLandscape = True
        Me.Report1.PrintMargins = New System.Drawing.Printing.Margins(50, 50, 50, 50)
        Me.Report1.[ReadOnly] = False
        Me.Report1.ShowGroupExpand = True
        Me.Report1.ShowSeriesHeader = False
        Me.Report1.Size = New System.Drawing.Size(961, 638)
        Me.Report1.TabIndex = 31
        Me.Report1.Text = ""
        Me.ToolTip1.SetToolTip(Me.Report1, "")
        '
        'FTableAndSingleValue_DanzhiShowVariableList
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(120.0!, 120.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(961, 698)
        Me.Controls.Add(Me.Report1)
        Me.Controls.Add(Me.MetroStatusBar1)
        Me.Controls.Add(Me.TopToolbar)
        Me.DoubleBuffered = True
        Me.EnableGlass = False
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FTableAndSingleValue_DanzhiShowVariableList"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "表格与单值设计"
        CType(Me.TopToolbar, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Report1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
