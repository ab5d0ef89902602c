Imports DevComponents.DotNetBar
Imports Reporting

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ADXWordTaskPane_NoSetTableFormat
    Inherits AddinExpress.WD.ADXWordTaskPane

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents Bar1 As Global.DevComponents.DotNetBar.Bar
    Friend WithEvents SetTableDescript As DevComponents.DotNetBar.ButtonItem

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ADXWordTaskPane_NoSetTableFormat))
        Me.Bar1 = New DevComponents.DotNetBar.Bar()
        Me.SetTableDescript = New DevComponents.DotNetBar.ButtonItem()
        Me.RefreshSet = New DevComponents.DotNetBar.ButtonItem()
        Me.RefrehAll = New DevComponents.DotNetBar.ButtonItem()
        Me.Report1 = New Reporting.Report()
        Me.StyleManager1 = New DevComponents.DotNetBar.StyleManager(Me.components)
        CType(Me.Bar1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Report1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Bar1
        '
        Me.Bar1.AntiAlias = True
        Me.Bar1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Bar1.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.Bar1.IsMaximized = False
        Me.Bar1.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.SetTableDescript, Me.RefreshSet, Me.RefrehAll})
        Me.Bar1.Location = New System.Drawing.Point(0, 0)
        Me.Bar1.Name = "Bar1"
        Me.Bar1.Size = New System.Drawing.Size(306, 37)
        Me.Bar1.Stretch = True
        Me.Bar1.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.Bar1.TabIndex = 2
        Me.Bar1.TabStop = False
        Me.Bar1.Text = "Bar1"
        '
        'SetTableDescript
        '
        Me.SetTableDescript.Name = "SetTableDescript"
        Me.SetTableDescript.Symbol = ""
        Me.SetTableDescript.SymbolColor = System.Drawing.Color.Red
        Me.SetTableDescript.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        Me.SetTableDescript.SymbolSize = 14.0!
        Me.SetTableDescript.Text = "标记"
        Me.SetTableDescript.Tooltip = "标记选择的表"
        '
        'RefreshSet
        '
        Me.RefreshSet.Name = "RefreshSet"
        Me.RefreshSet.Symbol = ""
        Me.RefreshSet.SymbolColor = System.Drawing.Color.Green
        Me.RefreshSet.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        Me.RefreshSet.SymbolSize = 14.0!
        Me.RefreshSet.Text = "刷新标记"
        Me.RefreshSet.Tooltip = "刷新表标记"
        '
        'RefrehAll
        '
        Me.RefrehAll.Name = "RefrehAll"
        Me.RefrehAll.Symbol = ""
        Me.RefrehAll.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        Me.RefrehAll.SymbolSize = 14.0!
        Me.RefrehAll.Text = "刷新"
        Me.RefrehAll.Tooltip = ""
        '
        'Report1
        '
        Me.Report1.AllowUserToResizeRows = False
        Me.Report1.BackColor = System.Drawing.Color.White
        Column1.ColumnName = ""
        Column1.Width = 207
        Column2.ColumnName = ""
        Column2.Width = 43
        Column3.ColumnName = ""
        Column3.Width = 43
        Column4.ColumnName = ""
        Column4.Visible = False
        Column4.Width = 0
        Me.Report1.Columns.AddRange(New Reporting.Column() {Column1, Column2, Column3, Column4})
        Cell1.BackColor = System.Drawing.Color.Azure
        Cell1.DataField = ""
        Cell1.Font = New System.Drawing.Font("Segoe UI", 7.0!)
        Cell1.TextFormat = Reporting.TextFormat.Text
        Cell2.CellDrawMode = Reporting.CellDrawMode.CheckBox
        Cell2.DataField = ""
        Cell2.ReadOnly = False
        Cell3.CellDrawMode = Reporting.CellDrawMode.CheckBox
        Cell3.DataField = ""
        Cell3.ReadOnly = False
        Cell4.DataField = ""
        Row1.Cells.AddRange(New Reporting.Cell() {Cell1, Cell2, Cell3, Cell4})
        Row1.Height = 28
        Me.Report1.DetailRows.AddRange(New Reporting.Row() {Row1})
        Me.Report1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Report1.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Cell5.Alignment = System.Drawing.StringAlignment.Center
        Cell5.BackColor = System.Drawing.Color.Azure
        Cell5.Font = New System.Drawing.Font("Segoe UI", 7.0!)
        Cell5.Value = ""
        Cell6.Alignment = System.Drawing.StringAlignment.Center
        Cell6.BackColor = System.Drawing.Color.Azure
        Cell6.Font = New System.Drawing.Font("Segoe UI", 6.0!)
        Cell6.Value = ""
        Cell7.Alignment = System.Drawing.StringAlignment.Center
        Cell7.BackColor = System.Drawing.Color.Azure
        Cell7.Font = New System.Drawing.Font("Segoe UI", 6.0!)
        Cell7.Value = ""
        Cell8.Value = ""
        Row2.Cells.AddRange(New Reporting.Cell() {Cell5, Cell6, Cell7, Cell8})
        Row2.Height = 30
        Me.Report1.HeaderRows.AddRange(New Reporting.Row() {Row2})
        Me.Report1.Location = New System.Drawing.Point(0, 37)
        Me.Report1.Name = "Report1"
        Me.Report1.PrintMargins = New System.Drawing.Printing.Margins(50, 50, 50, 50)
        Me.Report1.ReadOnly = False
        Me.Report1.ShowSeriesHeader = False
        Me.Report1.Size = New System.Drawing.Size(306, 685)
        Me.Report1.TabIndex = 4
        Me.Report1.Text = "Report1"
        '
        'StyleManager1
        '
        Me.StyleManager1.ManagerStyle = DevComponents.DotNetBar.eStyle.Metro
        Me.StyleManager1.MetroColorParameters = New DevComponents.DotNetBar.Metro.ColorTables.MetroColorGeneratorParameters(System.Drawing.Color.White, System.Drawing.Color.SteelBlue)
        '
        'ADXWordTaskPane_NoSetTableFormat
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(120.0!, 120.0!)
        Me.ClientSize = New System.Drawing.Size(306, 722)
        Me.Controls.Add(Me.Report1)
        Me.Controls.Add(Me.Bar1)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(0, 0)
        Me.Name = "ADXWordTaskPane_NoSetTableFormat"
        Me.Text = "无格式表格编辑"
        CType(Me.Bar1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Report1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents RefreshSet As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents Report1 As Reporting.Report
    Friend WithEvents RefrehAll As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents StyleManager1 As StyleManager
End Class
