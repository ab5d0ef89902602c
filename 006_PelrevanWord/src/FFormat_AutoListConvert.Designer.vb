<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FFormat_AutoListConvert
    Inherits DevComponents.DotNetBar.Office2007Form

    'Form 重写 Dispose，以清理组件列表。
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

    '注意: 以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。  
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FFormat_AutoListConvert))
        Me.StyleManager1 = New DevComponents.DotNetBar.StyleManager(Me.components)
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.Report1 = New Reporting.Report()
        Me.StartExchangeButton = New DevComponents.DotNetBar.ButtonX()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.NumericUpDown1 = New System.Windows.Forms.NumericUpDown()
        Me.LabelX1 = New DevComponents.DotNetBar.LabelX()
        Me.Tip = New DevComponents.DotNetBar.LabelX()
        Me.NotifyIcon1 = New System.Windows.Forms.NotifyIcon(Me.components)
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.Report1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        CType(Me.NumericUpDown1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'StyleManager1
        '
        Me.StyleManager1.ManagerStyle = DevComponents.DotNetBar.eStyle.OfficeMobile2014
        Me.StyleManager1.MetroColorParameters = New DevComponents.DotNetBar.Metro.ColorTables.MetroColorGeneratorParameters(System.Drawing.Color.White, System.Drawing.Color.SteelBlue)
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 117.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.Report1, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.StartExchangeButton, 1, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.Panel1, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.Tip, 0, 2)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 3
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 33.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 48.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(341, 320)
        Me.TableLayoutPanel1.TabIndex = 1
        '
        'Report1
        '
        Me.Report1.AllowOrder = False
        Me.Report1.AllowUserToResizeRows = False
        Me.Report1.BackColor = System.Drawing.Color.White
        Column1.CellValueType = Reporting.ColumnValueType.Int
        Column1.ColumnName = "复选"
        Column1.Width = 34
        Column2.ColumnName = "Column1"
        Column2.Width = 89
        Column3.ColumnName = "Column2"
        Column3.Width = 110
        Column4.ColumnName = "Column3"
        Column4.Width = 75
        Me.Report1.Columns.AddRange(New Reporting.Column() {Column1, Column2, Column3, Column4})
        Me.TableLayoutPanel1.SetColumnSpan(Me.Report1, 2)
        Cell1.CellDrawMode = Reporting.CellDrawMode.CheckBox
        Cell1.DataField = "Field1"
        Cell1.Font = New System.Drawing.Font("微软雅黑", 9.0!)
        Cell1.ReadOnly = False
        Cell1.Value = 0R
        Cell2.Alignment = System.Drawing.StringAlignment.Center
        Cell2.DataField = "Field2"
        Cell2.Font = New System.Drawing.Font("微软雅黑", 9.0!)
        Cell2.ReadOnly = False
        Cell3.Alignment = System.Drawing.StringAlignment.Center
        Cell3.BackColor = System.Drawing.Color.Azure
        Cell3.DataField = "Field3"
        Cell3.Font = New System.Drawing.Font("微软雅黑", 9.0!)
        Cell4.Alignment = System.Drawing.StringAlignment.Center
        Cell4.DataField = "Field4"
        Cell4.Font = New System.Drawing.Font("微软雅黑", 9.0!)
        Cell4.ReadOnly = False
        Row1.Cells.AddRange(New Reporting.Cell() {Cell1, Cell2, Cell3, Cell4})
        Row1.Height = 27
        Me.Report1.DetailRows.AddRange(New Reporting.Row() {Row1})
        Me.Report1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Report1.Font = New System.Drawing.Font("微软雅黑", 8.0!)
        Cell5.Alignment = System.Drawing.StringAlignment.Center
        Cell5.BackColor = System.Drawing.Color.Azure
        Cell5.Font = New System.Drawing.Font("微软雅黑", 9.0!)
        Cell5.Value = ""
        Cell6.Alignment = System.Drawing.StringAlignment.Center
        Cell6.BackColor = System.Drawing.Color.Azure
        Cell6.DataField = ""
        Cell6.Font = New System.Drawing.Font("微软雅黑", 9.0!)
        Cell6.Value = "Header1"
        Cell7.Alignment = System.Drawing.StringAlignment.Center
        Cell7.BackColor = System.Drawing.Color.Azure
        Cell7.Font = New System.Drawing.Font("微软雅黑", 9.0!)
        Cell7.Value = "Header2"
        Cell8.Alignment = System.Drawing.StringAlignment.Center
        Cell8.BackColor = System.Drawing.Color.Azure
        Cell8.Font = New System.Drawing.Font("微软雅黑", 9.0!)
        Cell8.Value = "Header3"
        Row2.Cells.AddRange(New Reporting.Cell() {Cell5, Cell6, Cell7, Cell8})
        Row2.Height = 27
        Me.Report1.HeaderRows.AddRange(New Reporting.Row() {Row2})
        Me.Report1.Location = New System.Drawing.Point(3, 5)
        Me.Report1.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.Report1.Name = "Report1"
        Me.Report1.PrintLandscape = True
        Me.Report1.PrintMargins = New System.Drawing.Printing.Margins(50, 50, 50, 50)
        Me.Report1.ReadOnly = False
        Me.Report1.ShowGroupExpand = True
        Me.Report1.ShowSeriesHeader = False
        Me.Report1.Size = New System.Drawing.Size(335, 229)
        Me.Report1.TabIndex = 51
        Me.Report1.Text = "Report1"
        '
        'StartExchangeButton
        '
        Me.StartExchangeButton.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.StartExchangeButton.Dock = System.Windows.Forms.DockStyle.Fill
        Me.StartExchangeButton.Font = New System.Drawing.Font("微软雅黑", 9.0!)
        Me.StartExchangeButton.Location = New System.Drawing.Point(227, 277)
        Me.StartExchangeButton.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.StartExchangeButton.Name = "StartExchangeButton"
        Me.StartExchangeButton.Size = New System.Drawing.Size(111, 38)
        Me.StartExchangeButton.Style = DevComponents.DotNetBar.eDotNetBarStyle.OfficeMobile2014
        Me.StartExchangeButton.Symbol = ""
        Me.StartExchangeButton.SymbolSize = 10.0!
        Me.StartExchangeButton.TabIndex = 52
        Me.StartExchangeButton.Text = "ButtonX2"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.NumericUpDown1)
        Me.Panel1.Controls.Add(Me.LabelX1)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(3, 242)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(218, 27)
        Me.Panel1.TabIndex = 53
        '
        'NumericUpDown1
        '
        Me.NumericUpDown1.Dock = System.Windows.Forms.DockStyle.Left
        Me.NumericUpDown1.Font = New System.Drawing.Font("微软雅黑", 9.0!)
        Me.NumericUpDown1.Location = New System.Drawing.Point(75, 0)
        Me.NumericUpDown1.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.NumericUpDown1.Name = "NumericUpDown1"
        Me.NumericUpDown1.Size = New System.Drawing.Size(99, 27)
        Me.NumericUpDown1.TabIndex = 55
        Me.NumericUpDown1.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'LabelX1
        '
        Me.LabelX1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX1.Dock = System.Windows.Forms.DockStyle.Left
        Me.LabelX1.Font = New System.Drawing.Font("微软雅黑", 9.0!)
        Me.LabelX1.Location = New System.Drawing.Point(0, 0)
        Me.LabelX1.Name = "LabelX1"
        Me.LabelX1.Size = New System.Drawing.Size(75, 27)
        Me.LabelX1.TabIndex = 0
        Me.LabelX1.Text = "启动位置"
        '
        'Tip
        '
        Me.Tip.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Tip.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Tip.Location = New System.Drawing.Point(3, 275)
        Me.Tip.Name = "Tip"
        Me.Tip.Size = New System.Drawing.Size(218, 42)
        Me.Tip.TabIndex = 54
        '
        'NotifyIcon1
        '
        Me.NotifyIcon1.BalloonTipIcon = System.Windows.Forms.ToolTipIcon.Info
        Me.NotifyIcon1.Icon = CType(resources.GetObject("NotifyIcon1.Icon"), System.Drawing.Icon)
        Me.NotifyIcon1.Text = "将段落样式-编号列表转换,转换工具"
        '
        'FFormat_AutoListConvert
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(120.0!, 120.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(341, 320)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.DoubleBuffered = True
        Me.EnableGlass = False
        Me.Font = New System.Drawing.Font("微软雅黑", 8.0!)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FFormat_AutoListConvert"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "定制列表转换"
        Me.TableLayoutPanel1.ResumeLayout(False)
        CType(Me.Report1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        CType(Me.NumericUpDown1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents StyleManager1 As DevComponents.DotNetBar.StyleManager
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Report1 As Reporting.Report
    Friend WithEvents StartExchangeButton As DevComponents.DotNetBar.ButtonX
    Friend WithEvents NotifyIcon1 As System.Windows.Forms.NotifyIcon
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents NumericUpDown1 As System.Windows.Forms.NumericUpDown
    Friend WithEvents LabelX1 As DevComponents.DotNetBar.LabelX
    Friend WithEvents Tip As DevComponents.DotNetBar.LabelX
End Class
