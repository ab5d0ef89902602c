<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FZhangjiehao_UpdateQuoteListResult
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
        Me.StyleManager1 = New DevComponents.DotNetBar.StyleManager(Me.components)
        Me.Bar1 = New DevComponents.DotNetBar.Bar()
        Me.UpdateButton = New DevComponents.DotNetBar.ButtonItem()
        Me.FindbookMark = New DevComponents.DotNetBar.ButtonItem()
        Me.FindText = New DevComponents.DotNetBar.ButtonItem()
        Me.RefreshList = New DevComponents.DotNetBar.ButtonItem()
        Me.MetroStatusBar1 = New DevComponents.DotNetBar.Metro.MetroStatusBar()
        Me.PrevButton = New DevComponents.DotNetBar.ButtonItem()
        Me.NextButton = New DevComponents.DotNetBar.ButtonItem()
        Me.LabelItem1 = New DevComponents.DotNetBar.LabelItem()
        Me.TipLabel = New DevComponents.DotNetBar.LabelItem()
        Me.Report1 = New Reporting.Report()
        Me.NotifyIcon1 = New System.Windows.Forms.NotifyIcon(Me.components)
        CType(Me.Bar1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Report1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        Me.StyleManager1.ManagerStyle = CType(13, DevComponents.DotNetBar.eStyle)
        Me.StyleManager1.MetroColorParameters = New DevComponents.DotNetBar.Metro.ColorTables.MetroColorGeneratorParameters(System.Drawing.Color.White, System.Drawing.Color.SteelBlue)
        Me.Bar1.AntiAlias = True
        Me.Bar1.BackColor = System.Drawing.Color.White
        Me.Bar1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Bar1.Font = New System.Drawing.Font("", 9.0!)
        Me.Bar1.IsMaximized = False
        Me.Bar1.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.UpdateButton, Me.FindbookMark, Me.FindText, Me.RefreshList})
        Me.Bar1.Location = New System.Drawing.Point(0, 0)
        Me.Bar1.Margin = New System.Windows.Forms.Padding(4)
        Me.Bar1.Name = "Bar1"
        Me.Bar1.Size = New System.Drawing.Size(1087, 30)
        Me.Bar1.Stretch = True
        Me.Bar1.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.Bar1.TabIndex = 0
        Me.Bar1.TabStop = False
        Me.Bar1.Text = "Bar1"
        Me.UpdateButton.Name = "UpdateButton"
        Me.UpdateButton.Symbol = ""
        Me.UpdateButton.SymbolSize = 10.0!
        Me.UpdateButton.Text = ""
        Me.UpdateButton.Tooltip = ""
        Me.FindbookMark.Name = "FindbookMark"
        Me.FindbookMark.Symbol = ""
        Me.FindbookMark.SymbolSize = 10.0!
        Me.FindbookMark.Text = ""
        Me.FindbookMark.Tooltip = ""
        Me.FindText.Name = "FindText"
        Me.FindText.Symbol = ""
        Me.FindText.SymbolSize = 10.0!
        Me.FindText.Text = ""
        Me.FindText.Tooltip = ""
        Me.RefreshList.Name = "RefreshList"
        Me.RefreshList.Symbol = ""
        Me.RefreshList.SymbolSize = 10.0!
        Me.RefreshList.Text = ""
        Me.RefreshList.Tooltip = ""
        Me.MetroStatusBar1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.MetroStatusBar1.ContainerControlProcessDialogKey = True
        Me.MetroStatusBar1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.MetroStatusBar1.DragDropSupport = True
        Me.MetroStatusBar1.Font = New System.Drawing.Font("", 7.5!)
        Me.MetroStatusBar1.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.PrevButton, Me.NextButton, Me.LabelItem1, Me.TipLabel})
        Me.MetroStatusBar1.LicenseKey = ""
        Me.MetroStatusBar1.Location = New System.Drawing.Point(0, 484)
        Me.MetroStatusBar1.Margin = New System.Windows.Forms.Padding(4)
        Me.MetroStatusBar1.Name = "MetroStatusBar1"
        Me.MetroStatusBar1.Size = New System.Drawing.Size(1087, 33)
        Me.MetroStatusBar1.TabIndex = 1
        Me.MetroStatusBar1.Text = "MetroStatusBar1"
        Me.PrevButton.Name = "PrevButton"
        Me.PrevButton.Symbol = ""
        Me.PrevButton.SymbolColor = System.Drawing.Color.White
        Me.PrevButton.SymbolSize = 8.0!
        Me.PrevButton.Text = ""
        Me.NextButton.Name = "NextButton"
        Me.NextButton.Symbol = ""
        Me.NextButton.SymbolColor = System.Drawing.Color.White
        Me.NextButton.SymbolSize = 8.0!
        Me.NextButton.Text = ""
        Me.LabelItem1.Name = "LabelItem1"
        Me.LabelItem1.Text = ","
        Me.TipLabel.Name = "TipLabel"
        Me.TipLabel.PaddingLeft = 5
        Me.Report1.AllowOrder = False
        Me.Report1.BackColor = System.Drawing.Color.White
        Column1.ColumnName = ""
        Column1.Visible = False
        Column1.Width = 0
        Column2.ColumnName = ""
        Column2.Visible = False
        Column2.Width = 0
        Column3.ColumnName = ""
        Column3.Width = 167
        Column4.ColumnName = ""
        Column4.Width = 107
        Column5.ColumnName = ""
        Column5.Width = 46
        Column6.ColumnName = ""
        Column6.Width = 80
        Column7.ColumnName = ""
        Column7.Width = 508
        Me.Report1.Columns.AddRange(New Reporting.Column() {Column1, Column2, Column3, Column4, Column5, Column6, Column7})
        Cell1.Font = New System.Drawing.Font("", 8.0!)
        Cell2.Font = New System.Drawing.Font("", 8.0!)
        Cell3.DataField = ""
        Cell3.Font = New System.Drawing.Font("", 7.5!)
        Cell4.DataField = ""
        Cell4.Font = New System.Drawing.Font("", 8.0!)
        Cell5.BackColor = System.Drawing.Color.LightCyan
        Cell5.CellDrawMode = CType(1, Reporting.CellDrawMode)
        Cell5.DataField = ""
        Cell5.Font = New System.Drawing.Font("", 8.0!)
        Cell6.Alignment = System.Drawing.StringAlignment.Center
        Cell6.DataField = ""
        Cell6.Font = New System.Drawing.Font("", 8.0!)
        Cell7.DataField = ""
        Cell7.Font = New System.Drawing.Font("", 8.0!)
        Row1.Cells.AddRange(New Reporting.Cell() {Cell1, Cell2, Cell3, Cell4, Cell5, Cell6, Cell7})
        Row1.Height = 25
        Me.Report1.DetailRows.AddRange(New Reporting.Row() {Row1})
        Me.Report1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Report1.FixedColumnCount = 1
        Me.Report1.Font = New System.Drawing.Font("", 9.0!)
        Cell8.Font = New System.Drawing.Font("", 8.0!)
        Cell9.Font = New System.Drawing.Font("", 8.0!)
        Cell10.Alignment = System.Drawing.StringAlignment.Center
        Cell10.BackColor = System.Drawing.Color.LightCyan
        Cell10.Font = New System.Drawing.Font("", 8.0!)
        Cell10.Value = ""
        Cell11.Alignment = System.Drawing.StringAlignment.Center
        Cell11.BackColor = System.Drawing.Color.LightCyan
        Cell11.Font = New System.Drawing.Font("", 8.0!)
        Cell11.Value = ""
        Cell12.Alignment = System.Drawing.StringAlignment.Center
        Cell12.BackColor = System.Drawing.Color.LightCyan
        Cell12.Font = New System.Drawing.Font("", 8.0!)
        Cell12.Value = ""
        Cell13.Alignment = System.Drawing.StringAlignment.Center
        Cell13.BackColor = System.Drawing.Color.LightCyan
        Cell13.Font = New System.Drawing.Font("", 8.0!)
        Cell13.Value = ""
        Cell14.Alignment = System.Drawing.StringAlignment.Center
        Cell14.BackColor = System.Drawing.Color.LightCyan
        Cell14.Font = New System.Drawing.Font("", 8.0!)
        Cell14.Value = ""
        Row2.Cells.AddRange(New Reporting.Cell() {Cell8, Cell9, Cell10, Cell11, Cell12, Cell13, Cell14})
        Row2.Height = 25
        Me.Report1.HeaderRows.AddRange(New Reporting.Row() {Row2})
        Me.Report1.Location = New System.Drawing.Point(0, 30)
        Me.Report1.Margin = New System.Windows.Forms.Padding(5)
        Me.Report1.Name = "Report1"
        Me.Report1.PrintLandscape = True
        Me.Report1.PrintMargins = New System.Drawing.Printing.Margins(50, 50, 50, 50)
        Me.Report1.ReadOnly = False
        Me.Report1.ShowGroupExpand = True
        Me.Report1.ShowSeriesHeader = False
        Me.Report1.Size = New System.Drawing.Size(1087, 454)
        Me.Report1.TabIndex = 25
        Me.Report1.Text = "Report1"
        Me.NotifyIcon1.BalloonTipIcon = System.Windows.Forms.ToolTipIcon.Info
        Me.NotifyIcon1.Text = ""
        Me.NotifyIcon1.Visible = True
        Me.AutoScaleDimensions = New System.Drawing.SizeF(120.0!, 120.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(1087, 517)
        Me.Controls.Add(Me.Report1)
        Me.Controls.Add(Me.MetroStatusBar1)
        Me.Controls.Add(Me.Bar1)
        Me.DoubleBuffered = True
        Me.EnableGlass = False
        Me.Font = New System.Drawing.Font("", 9.0!)
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FZhangjiehao_UpdateQuoteListResult"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = ""
        CType(Me.Bar1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Report1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
    End Sub

    Friend WithEvents StyleManager1 As DevComponents.DotNetBar.StyleManager
    Friend WithEvents Bar1 As DevComponents.DotNetBar.Bar
    Friend WithEvents UpdateButton As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents FindbookMark As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents FindText As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents RefreshList As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents MetroStatusBar1 As DevComponents.DotNetBar.Metro.MetroStatusBar
    Friend WithEvents PrevButton As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents NextButton As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents Report1 As Reporting.Report
    Friend WithEvents NotifyIcon1 As System.Windows.Forms.NotifyIcon
    Friend WithEvents TipLabel As DevComponents.DotNetBar.LabelItem
    Friend WithEvents LabelItem1 As DevComponents.DotNetBar.LabelItem
End Class
