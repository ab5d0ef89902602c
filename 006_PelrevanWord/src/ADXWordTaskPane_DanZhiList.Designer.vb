<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ADXWordTaskPane_DanZhiList
    Inherits AddinExpress.WD.ADXWordTaskPane

    'Component 重写 Dispose，以清理组件列表。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    '注意:  以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。  
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim Column2 As Reporting.Column = New Reporting.Column
        Dim Column1 As Reporting.Column = New Reporting.Column
        Dim Column3 As Reporting.Column = New Reporting.Column
        Dim Column4 As Reporting.Column = New Reporting.Column
        Dim Column5 As Reporting.Column = New Reporting.Column
        Dim Column6 As Reporting.Column = New Reporting.Column
        Dim Column7 As Reporting.Column = New Reporting.Column
        Dim Column8 As Reporting.Column = New Reporting.Column
        Dim Column9 As Reporting.Column = New Reporting.Column
        Dim Column11 As Reporting.Column = New Reporting.Column
        Dim Column10 As Reporting.Column = New Reporting.Column
        Dim Row1 As Reporting.Row = New Reporting.Row
        Dim Cell1 As Reporting.Cell = New Reporting.Cell
        Dim Cell2 As Reporting.Cell = New Reporting.Cell
        Dim Cell3 As Reporting.Cell = New Reporting.Cell
        Dim Cell4 As Reporting.Cell = New Reporting.Cell
        Dim Cell5 As Reporting.Cell = New Reporting.Cell
        Dim Cell6 As Reporting.Cell = New Reporting.Cell
        Dim Cell7 As Reporting.Cell = New Reporting.Cell
        Dim Cell8 As Reporting.Cell = New Reporting.Cell
        Dim Cell9 As Reporting.Cell = New Reporting.Cell
        Dim Cell10 As Reporting.Cell = New Reporting.Cell
        Dim Cell11 As Reporting.Cell = New Reporting.Cell
        Dim Row3 As Reporting.Row = New Reporting.Row
        Dim Cell12 As Reporting.Cell = New Reporting.Cell
        Dim Cell13 As Reporting.Cell = New Reporting.Cell
        Dim Cell14 As Reporting.Cell = New Reporting.Cell
        Dim Cell15 As Reporting.Cell = New Reporting.Cell
        Dim Cell16 As Reporting.Cell = New Reporting.Cell
        Dim Cell17 As Reporting.Cell = New Reporting.Cell
        Dim Cell18 As Reporting.Cell = New Reporting.Cell
        Dim Cell19 As Reporting.Cell = New Reporting.Cell
        Dim Cell20 As Reporting.Cell = New Reporting.Cell
        Dim Cell21 As Reporting.Cell = New Reporting.Cell
        Dim Cell22 As Reporting.Cell = New Reporting.Cell
        Dim GroupInfo1 As Reporting.GroupInfo = New Reporting.GroupInfo
        Dim Row2 As Reporting.Row = New Reporting.Row
        Dim Cell23 As Reporting.Cell = New Reporting.Cell
        Dim Cell24 As Reporting.Cell = New Reporting.Cell
        Dim Cell25 As Reporting.Cell = New Reporting.Cell
        Dim Cell26 As Reporting.Cell = New Reporting.Cell
        Dim Cell27 As Reporting.Cell = New Reporting.Cell
        Dim Cell28 As Reporting.Cell = New Reporting.Cell
        Dim Cell29 As Reporting.Cell = New Reporting.Cell
        Dim Cell30 As Reporting.Cell = New Reporting.Cell
        Dim Cell31 As Reporting.Cell = New Reporting.Cell
        Dim Cell32 As Reporting.Cell = New Reporting.Cell
        Dim Cell33 As Reporting.Cell = New Reporting.Cell
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ADXWordTaskPane_DanZhiList))
        Me.Bar1 = New DevComponents.DotNetBar.Bar
        Me.RefreshList = New DevComponents.DotNetBar.ButtonItem
        Me.SearchItem = New DevComponents.DotNetBar.ButtonItem
        Me.FindInExcelItem = New DevComponents.DotNetBar.ButtonItem
        Me.Report1 = New Reporting.Report
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.折叠ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        CType(Me.Bar1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Report1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Bar1
        '
        Me.Bar1.AntiAlias = True
        Me.Bar1.BackColor = System.Drawing.Color.FromArgb(CType(CType(243, Byte), Integer), CType(CType(243, Byte), Integer), CType(CType(243, Byte), Integer))
        Me.Bar1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Bar1.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.Bar1.IsMaximized = False
        Me.Bar1.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.RefreshList, Me.SearchItem, Me.FindInExcelItem})
        Me.Bar1.Location = New System.Drawing.Point(0, 0)
        Me.Bar1.Name = "Bar1"
        Me.Bar1.Size = New System.Drawing.Size(1315, 37)
        Me.Bar1.Stretch = True
        Me.Bar1.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.Bar1.TabIndex = 0
        Me.Bar1.TabStop = False
        Me.Bar1.Text = "Bar1"
        '
        'RefreshList
        '
        Me.RefreshList.Name = "RefreshList"
        Me.RefreshList.Symbol = ""
        Me.RefreshList.SymbolColor = System.Drawing.Color.Teal
        Me.RefreshList.SymbolSize = 14.0!
        Me.RefreshList.Text = "刷新"
        Me.RefreshList.Tooltip = "刷新列表"
        '
        'SearchItem
        '
        Me.SearchItem.Name = "SearchItem"
        Me.SearchItem.Symbol = ""
        Me.SearchItem.SymbolColor = System.Drawing.Color.Red
        Me.SearchItem.SymbolSize = 12.0!
        Me.SearchItem.Text = "全文搜索"
        Me.SearchItem.Tooltip = "全文搜索"
        '
        'FindInExcelItem
        '
        Me.FindInExcelItem.Image = DefaultValues.DataSource.ExcelLocate
        Me.FindInExcelItem.ImageFixedSize = New System.Drawing.Size(24, 24)
        Me.FindInExcelItem.Name = "FindInExcelItem"
        Me.FindInExcelItem.SymbolColor = System.Drawing.Color.Teal
        Me.FindInExcelItem.SymbolSize = 12.0!
        Me.FindInExcelItem.Text = "在Excel中"
        Me.FindInExcelItem.Tooltip = "在Excel表格中定位"
        '
        'Report1
        '
        Me.Report1.AllowOrder = False
        Me.Report1.BackColor = System.Drawing.Color.White
        Column2.ColumnName = "Column2"
        Column2.Visible = False
        Column2.Width = 0
        Column1.ColumnName = "Column1"
        Column1.Visible = False
        Column1.Width = 0
        Column3.ColumnName = "Column3"
        Column3.Visible = False
        Column3.Width = 0
        Column4.ColumnName = "Column4"
        Column4.Width = 686
        Column5.ColumnName = "Column5"
        Column5.Width = 45
        Column6.ColumnName = "Column6"
        Column6.Width = 91
        Column7.ColumnName = "Column7"
        Column7.Width = 72
        Column8.ColumnName = "Column8"
        Column8.Width = 90
        Column9.ColumnName = "Column9"
        Column9.Width = 69
        Column11.ColumnName = "Column11"
        Column11.Visible = False
        Column11.Width = 0
        Column10.ColumnName = "Column10"
        Column10.Visible = False
        Column10.Width = 0
        Me.Report1.Columns.AddRange(New Reporting.Column() {Column2, Column1, Column3, Column4, Column5, Column6, Column7, Column8, Column9, Column11, Column10})
        Me.Report1.ContextMenuStrip = Me.ContextMenuStrip1
        Cell1.DataField = "Kbm"
        Cell2.DataField = "Jsd"
        Cell2.TextFormat = Reporting.TextFormat.SingleLineEllipsis
        Cell3.DataField = "JsdTitle"
        Cell3.TextFormat = Reporting.TextFormat.SingleLineEllipsis
        Cell4.DataField = "Text"
        Cell4.TextFormat = Reporting.TextFormat.WordWrap
        Cell5.CellDrawMode = Reporting.CellDrawMode.Custom
        Cell5.DataField = "Index"
        Cell6.DataField = "Type"
        Cell6.TextFormat = Reporting.TextFormat.SingleLineEllipsis
        Cell7.DataField = "Value"
        Cell7.TextFormat = Reporting.TextFormat.SingleLineEllipsis
        Cell8.DataField = "Number"
        Cell8.TextFormat = Reporting.TextFormat.SingleLineEllipsis
        Cell9.Alignment = System.Drawing.StringAlignment.Center
        Cell9.DataField = "Position"
        Cell9.TextFormat = Reporting.TextFormat.SingleLineEllipsis
        Cell10.DataField = "备注"
        Cell11.DataField = "Count"
        Row1.Cells.AddRange(New Reporting.Cell() {Cell1, Cell2, Cell3, Cell4, Cell5, Cell6, Cell7, Cell8, Cell9, Cell10, Cell11})
        Row1.Height = 28
        Me.Report1.DetailRows.AddRange(New Reporting.Row() {Row1})
        Me.Report1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Report1.FixedColumnCount = 4
        Me.Report1.Font = New System.Drawing.Font("Arial", 8.0!)
        Cell15.BackColor = System.Drawing.Color.LightCyan
        Cell15.FormulaExpression = "[TheSameJdsTextDefine]"
        Cell15.IsMerge = True
        Cell15.MergeEndColumnIndexDiffer = 4
        Cell15.MergeEndRowIndexDiffer = 0
        Cell15.MergeStartColumnIndexDiffer = 0
        Cell15.MergeStartRowIndexDiffer = 0
        Cell16.IsMerge = True
        Cell16.MergeEndColumnIndexDiffer = 3
        Cell16.MergeEndRowIndexDiffer = 0
        Cell16.MergeStartRowIndexDiffer = 0
        Cell17.IsMerge = True
        Cell17.MergeEndColumnIndexDiffer = 2
        Cell17.MergeEndRowIndexDiffer = 0
        Cell17.MergeStartColumnIndexDiffer = -2
        Cell17.MergeStartRowIndexDiffer = 0
        Cell18.IsMerge = True
        Cell18.MergeEndColumnIndexDiffer = 1
        Cell18.MergeEndRowIndexDiffer = 0
        Cell18.MergeStartColumnIndexDiffer = -3
        Cell18.MergeStartRowIndexDiffer = 0
        Cell19.IsMerge = True
        Cell19.MergeEndColumnIndexDiffer = 0
        Cell19.MergeEndRowIndexDiffer = 0
        Cell19.MergeStartColumnIndexDiffer = -4
        Cell19.MergeStartRowIndexDiffer = 0
        Cell20.Alignment = System.Drawing.StringAlignment.Center
        Cell20.BackColor = System.Drawing.Color.LightCyan
        Cell20.FormulaExpression = "Count([Count])"
        Row3.Cells.AddRange(New Reporting.Cell() {Cell12, Cell13, Cell14, Cell15, Cell16, Cell17, Cell18, Cell19, Cell20, Cell21, Cell22})
        Row3.GroupName = "分组"
        Me.Report1.GroupHeaderRows.AddRange(New Reporting.Row() {Row3})
        GroupInfo1.GroupExpression = "[TheSameJdsTextDefine]"
        GroupInfo1.IncludeGroupHeader = True
        GroupInfo1.Name = "分组"
        Me.Report1.GroupInfos.Add(GroupInfo1)
        Me.Report1.GroupTreeStyleColumnIndex = 3
        Cell23.Alignment = System.Drawing.StringAlignment.Center
        Cell23.BackColor = System.Drawing.Color.LightCyan
        Cell23.Font = New System.Drawing.Font("Arial", 9.0!)
        Cell23.Value = "编码"
        Cell24.Alignment = System.Drawing.StringAlignment.Center
        Cell24.BackColor = System.Drawing.Color.LightCyan
        Cell24.Font = New System.Drawing.Font("Arial", 9.0!)
        Cell24.Value = "检索点"
        Cell25.Alignment = System.Drawing.StringAlignment.Center
        Cell25.BackColor = System.Drawing.Color.LightCyan
        Cell25.Font = New System.Drawing.Font("Arial", 9.0!)
        Cell25.Value = "标题"
        Cell26.Alignment = System.Drawing.StringAlignment.Center
        Cell26.BackColor = System.Drawing.Color.LightCyan
        Cell26.Value = "固定项内容"
        Cell27.Alignment = System.Drawing.StringAlignment.Center
        Cell27.BackColor = System.Drawing.Color.LightCyan
        Cell27.Value = "序"
        Cell28.Alignment = System.Drawing.StringAlignment.Center
        Cell28.BackColor = System.Drawing.Color.LightCyan
        Cell28.Value = "类型"
        Cell29.Alignment = System.Drawing.StringAlignment.Center
        Cell29.BackColor = System.Drawing.Color.LightCyan
        Cell29.Value = "值"
        Cell30.Alignment = System.Drawing.StringAlignment.Center
        Cell30.BackColor = System.Drawing.Color.LightCyan
        Cell30.Value = "数量"
        Cell31.Alignment = System.Drawing.StringAlignment.Center
        Cell31.BackColor = System.Drawing.Color.LightCyan
        Cell31.Value = "位置"
        Cell32.Font = New System.Drawing.Font("Arial", 9.0!)
        Cell32.Value = "备注"
        Cell33.Value = "序号"
        Row2.Cells.AddRange(New Reporting.Cell() {Cell23, Cell24, Cell25, Cell26, Cell27, Cell28, Cell29, Cell30, Cell31, Cell32, Cell33})
        Row2.Height = 28
        Me.Report1.HeaderRows.AddRange(New Reporting.Row() {Row2})
        Me.Report1.Location = New System.Drawing.Point(0, 37)
        Me.Report1.Name = "Report1"
        Me.Report1.PrintLandscape = True
        Me.Report1.PrintMargins = New System.Drawing.Printing.Margins(50, 50, 50, 50)
        Me.Report1.ReadOnly = False
        Me.Report1.ShowSeriesHeader = False
        Me.Report1.Size = New System.Drawing.Size(1315, 266)
        Me.Report1.TabIndex = 32
        Me.Report1.Text = "Report1"
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ContextMenuStrip1.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.折叠ToolStripMenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(113, 30)
        '
        '折叠ToolStripMenuItem
        '
        Me.折叠ToolStripMenuItem.CheckOnClick = True
        Me.折叠ToolStripMenuItem.Image = DefaultValues.DataSource._Collapse_can__44990
        Me.折叠ToolStripMenuItem.Name = "折叠ToolStripMenuItem"
        Me.折叠ToolStripMenuItem.Size = New System.Drawing.Size(112, 26)
        Me.折叠ToolStripMenuItem.Text = "折叠"
        '
        'ADXWordTaskPane_DanZhiList
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(120.0!, 120.0!)
        Me.ClientSize = New System.Drawing.Size(1315, 303)
        Me.Controls.Add(Me.Report1)
        Me.Controls.Add(Me.Bar1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(0, 0)
        Me.Name = "ADXWordTaskPane_DanZhiList"
        Me.Text = "固定项列表"
        CType(Me.Bar1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Report1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Bar1 As DevComponents.DotNetBar.Bar
    Friend WithEvents SearchItem As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents FindInExcelItem As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents RefreshList As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents Report1 As Reporting.Report
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents 折叠ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
End Class
