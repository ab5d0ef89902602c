' Builds the calculation task pane's whole interface in code: a SpreadsheetGear formula bar docked
' at the top, a workbook view filling the middle, and a bottom tool strip holding two drop-downs
' and a text box. A context menu is attached to the workbook view; its entries run from the
' calculation commands through copy, paste, clear, undo and redo to insert and delete sub-menus,
' freeze entries and cell properties. Menu images come from the class's own loader methods. Layout
' is suspended on the strips and the pane before any property is set and resumed only at the end.
Partial Class ADXWordTaskPane_CalculateWordTable
    Inherits AddinExpress.WD.ADXWordTaskPane

    ''' <summary>
    ''' The debugger steps over this method rather than into it, so breakpoints belong in the event
    ''' handlers instead.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeMenuAndToolbarLayout()
        ' The container is handed to the context menu's constructor below, so the menu is
        ' registered as a component of this pane.
        Me._components = New System.ComponentModel.Container()
        ' The resource manager is keyed on this class's type, and later supplies the workbook
        ' view's initial state string and the pane icon.
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ADXWordTaskPane_CalculateWordTable))
        Me.ToolStrip2 = New System.Windows.Forms.ToolStrip()
        Me.ToolStripLabel1 = New System.Windows.Forms.ToolStripLabel()
        Me.CellStyle = New System.Windows.Forms.ToolStripComboBox()
        Me.ToolStripLabel4 = New System.Windows.Forms.ToolStripLabel()
        Me.NumberWeishu = New System.Windows.Forms.ToolStripComboBox()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripLabel3 = New System.Windows.Forms.ToolStripLabel()
        Me.SumTextBox = New System.Windows.Forms.ToolStripTextBox()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me._components)
        Me.AddSum = New System.Windows.Forms.ToolStripMenuItem()
        Me.AddJian = New System.Windows.Forms.ToolStripMenuItem()
        Me.AddChu = New System.Windows.Forms.ToolStripMenuItem()
        Me.AddCheng = New System.Windows.Forms.ToolStripMenuItem()
        Me.AddJiajianbaifenbi = New System.Windows.Forms.ToolStripMenuItem()
        Me.ChangeCalculate = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.Copy = New System.Windows.Forms.ToolStripMenuItem()
        Me.Paste = New System.Windows.Forms.ToolStripMenuItem()
        Me.Clear = New System.Windows.Forms.ToolStripMenuItem()
        Me.Undo = New System.Windows.Forms.ToolStripMenuItem()
        Me.Redo = New System.Windows.Forms.ToolStripMenuItem()
        Me.SeparatorItem1 = New LiuZhenHong.Controls.WinForm.DockBar.SeparatorItem()
        Me.InsertMenuItem1 = New LiuZhenHong.Controls.WinForm.DockBar.MenuItem()
        Me.InsertRow = New System.Windows.Forms.ToolStripMenuItem()
        Me.InsertColumn = New System.Windows.Forms.ToolStripMenuItem()
        Me.DeleteMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DeleteRow = New System.Windows.Forms.ToolStripMenuItem()
        Me.DeleteColumn = New System.Windows.Forms.ToolStripMenuItem()
        Me.SeparatorItem2 = New LiuZhenHong.Controls.WinForm.DockBar.SeparatorItem()
        Me.FrozenPanel = New System.Windows.Forms.ToolStripMenuItem()
        Me.UnfreezeMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CellProperty = New System.Windows.Forms.ToolStripMenuItem()
        Me.FormulaBar = New SpreadsheetGear.Windows.Forms.FormulaBar()
        Me.WorkbookView = New SpreadsheetGear.Windows.Forms.WorkbookView()
        ' The two strips and the pane stop laying out here; each later property change would
        ' otherwise trigger its own layout pass until the matching resume calls at the end.
        Me.ToolStrip2.SuspendLayout()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'ToolStrip2
        '
        Me.ToolStrip2.Dock = System.Windows.Forms.DockStyle.Bottom
        ' The last argument is a GDI character set of zero; the size is 9 points.
        Me.ToolStrip2.Font = New System.Drawing.Font("", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ToolStrip2.ImageScalingSize = New System.Drawing.Size(20, 20)
        ' The order of this array is the left-to-right order of the items on the bottom strip.
        Me.ToolStrip2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripLabel1, Me.CellStyle, Me.ToolStripLabel4, Me.NumberWeishu, Me.ToolStripSeparator2, Me.ToolStripLabel3, Me.SumTextBox})
        ' A bottom-docked strip sits at the client height minus its own height: 729 - 27 = 702.
        Me.ToolStrip2.Location = New System.Drawing.Point(0, 702)
        Me.ToolStrip2.Name = ""
        Me.ToolStrip2.Size = New System.Drawing.Size(535, 27)
        Me.ToolStrip2.TabIndex = 2
        Me.ToolStrip2.Text = ""
        '
        'ToolStripLabel1
        '
        Me.ToolStripLabel1.Name = ""
        Me.ToolStripLabel1.Size = New System.Drawing.Size(39, 24)
        Me.ToolStripLabel1.Text = ""
        '
        'CellStyle
        '
        Me.CellStyle.Font = New System.Drawing.Font("", 9.0!)
        ' This combo box gets three fixed entries, but its drop-down style is left at the default,
        ' so typed text is also accepted.
        Me.CellStyle.Items.AddRange(New Object() {"", "", ""})
        Me.CellStyle.Name = ""
        Me.CellStyle.Size = New System.Drawing.Size(80, 27)
        '
        'ToolStripLabel4
        '
        Me.ToolStripLabel4.Name = ""
        Me.ToolStripLabel4.Size = New System.Drawing.Size(69, 24)
        Me.ToolStripLabel4.Text = ""
        '
        'NumberWeishu
        '
        Me.NumberWeishu.AutoSize = False
        ' DropDownList limits the choice to the seven entries added next; typing is not allowed.
        Me.NumberWeishu.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.NumberWeishu.Font = New System.Drawing.Font("", 9.0!)
        Me.NumberWeishu.Items.AddRange(New Object() {"", "", "", "", "", "", ""})
        Me.NumberWeishu.Name = ""
        Me.NumberWeishu.Size = New System.Drawing.Size(50, 27)
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = ""
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 27)
        '
        'ToolStripLabel3
        '
        Me.ToolStripLabel3.Name = ""
        Me.ToolStripLabel3.Size = New System.Drawing.Size(54, 24)
        Me.ToolStripLabel3.Text = ""
        '
        'SumTextBox
        '
        Me.SumTextBox.AutoSize = False
        Me.SumTextBox.Font = New System.Drawing.Font("", 9.0!)
        Me.SumTextBox.Name = ""
        Me.SumTextBox.Size = New System.Drawing.Size(150, 27)
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Font = New System.Drawing.Font("", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ContextMenuStrip1.ImageScalingSize = New System.Drawing.Size(20, 20)
        ' The array order is the menu's top-to-bottom order, with three separators splitting it
        ' into four groups.
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AddSum, Me.AddJian, Me.AddChu, Me.AddCheng, Me.AddJiajianbaifenbi, Me.ChangeCalculate, Me.ToolStripSeparator1, Me.Copy, Me.Paste, Me.Clear, Me.Undo, Me.Redo, Me.SeparatorItem1, Me.InsertMenuItem1, Me.DeleteMenuItem, Me.SeparatorItem2, Me.FrozenPanel, Me.UnfreezeMenuItem, Me.CellProperty})
        Me.ContextMenuStrip1.Name = ""
        ' The stored size is the design-time measure: 16 entries of 26 px plus three 6-px
        ' separators come to 434 px, inside the stored 438.
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(143, 438)
        '
        'AddSum
        '
        Me.AddSum.Name = ""
        Me.AddSum.Size = New System.Drawing.Size(142, 26)
        Me.AddSum.Text = ""
        Me.AddSum.ToolTipText = ""
        ' This and the next four calculation entries start hidden but stay in the menu's
        ' collection, so setting Visible to True later shows them at the top of the menu.
        Me.AddSum.Visible = False
        '
        'AddJian
        '
        Me.AddJian.Name = ""
        Me.AddJian.Size = New System.Drawing.Size(142, 26)
        Me.AddJian.Text = ""
        Me.AddJian.ToolTipText = ""
        Me.AddJian.Visible = False
        '
        'AddChu
        '
        Me.AddChu.Name = ""
        Me.AddChu.Size = New System.Drawing.Size(142, 26)
        Me.AddChu.Text = ""
        Me.AddChu.ToolTipText = ""
        Me.AddChu.Visible = False
        '
        'AddCheng
        '
        Me.AddCheng.Name = ""
        Me.AddCheng.Size = New System.Drawing.Size(142, 26)
        Me.AddCheng.Text = ""
        Me.AddCheng.ToolTipText = ""
        Me.AddCheng.Visible = False
        '
        'AddJiajianbaifenbi
        '
        Me.AddJiajianbaifenbi.Name = ""
        Me.AddJiajianbaifenbi.Size = New System.Drawing.Size(142, 26)
        Me.AddJiajianbaifenbi.Text = ""
        Me.AddJiajianbaifenbi.ToolTipText = ""
        Me.AddJiajianbaifenbi.Visible = False
        '
        'ChangeCalculate
        '
        Me.ChangeCalculate.Image = LoadFirstCommand()
        Me.ChangeCalculate.Name = ""
        Me.ChangeCalculate.Size = New System.Drawing.Size(142, 26)
        Me.ChangeCalculate.Text = ""
        Me.ChangeCalculate.ToolTipText = ""
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = ""
        ' Separators are 139 px wide, slightly narrower than the 142-px entries.
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(139, 6)
        '
        'Copy
        '
        Me.Copy.Image = LoadSecondCommand()
        Me.Copy.Name = ""
        Me.Copy.Size = New System.Drawing.Size(142, 26)
        Me.Copy.Text = ""
        '
        'Paste
        '
        Me.Paste.Image = LoadThirdCommand()
        Me.Paste.Name = ""
        Me.Paste.Size = New System.Drawing.Size(142, 26)
        Me.Paste.Text = ""
        '
        'Clear
        '
        Me.Clear.Image = LoadFourthCommand()
        Me.Clear.Name = ""
        Me.Clear.Size = New System.Drawing.Size(142, 26)
        Me.Clear.Text = ""
        '
        'Undo
        '
        Me.Undo.Image = LoadFifthCommand()
        Me.Undo.Name = ""
        Me.Undo.Size = New System.Drawing.Size(142, 26)
        Me.Undo.Text = ""
        '
        'Redo
        '
        Me.Redo.Image = LoadSixthCommand()
        Me.Redo.Name = ""
        Me.Redo.Size = New System.Drawing.Size(142, 26)
        Me.Redo.Text = ""
        '
        'SeparatorItem1
        '
        Me.SeparatorItem1.Name = ""
        Me.SeparatorItem1.Size = New System.Drawing.Size(139, 6)
        '
        'InsertMenuItem1
        '
        Me.InsertMenuItem1.DropDownItems.Add(Me.InsertRow)
        Me.InsertMenuItem1.DropDownItems.Add(Me.InsertColumn)
        Me.InsertMenuItem1.MenuItems.Add(Me.InsertRow)
        Me.InsertMenuItem1.MenuItems.Add(Me.InsertColumn)
        Me.InsertMenuItem1.Name = ""
        Me.InsertMenuItem1.Size = New System.Drawing.Size(142, 26)
        Me.InsertMenuItem1.Text = ""
        '
        'InsertRow
        '
        Me.InsertRow.Image = LoadInsertRowCommand()
        Me.InsertRow.Name = ""
        ' Sub-menu entries use 122 px, narrower than the 142-px top-level entries.
        Me.InsertRow.Size = New System.Drawing.Size(122, 26)
        Me.InsertRow.Text = ""
        Me.InsertRow.ToolTipText = ""
        '
        'InsertColumn
        '
        Me.InsertColumn.Name = ""
        Me.InsertColumn.Size = New System.Drawing.Size(122, 26)
        Me.InsertColumn.Text = ""
        Me.InsertColumn.ToolTipText = ""
        '
        'DeleteMenuItem
        '
        Me.DeleteMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DeleteRow, Me.DeleteColumn})
        Me.DeleteMenuItem.Image = LoadDeleteCommand()
        Me.DeleteMenuItem.Name = ""
        Me.DeleteMenuItem.Size = New System.Drawing.Size(142, 26)
        Me.DeleteMenuItem.Text = ""
        '
        'DeleteRow
        '
        Me.DeleteRow.Image = LoadCommandTen()
        Me.DeleteRow.Name = ""
        Me.DeleteRow.Size = New System.Drawing.Size(122, 26)
        Me.DeleteRow.Text = ""
        '
        'DeleteColumn
        '
        Me.DeleteColumn.Image = LoadCommandEleven()
        Me.DeleteColumn.Name = ""
        Me.DeleteColumn.Size = New System.Drawing.Size(122, 26)
        Me.DeleteColumn.Text = ""
        '
        'SeparatorItem2
        '
        Me.SeparatorItem2.Name = ""
        Me.SeparatorItem2.Size = New System.Drawing.Size(139, 6)
        '
        'FrozenPanel
        '
        Me.FrozenPanel.Name = ""
        Me.FrozenPanel.Size = New System.Drawing.Size(142, 26)
        Me.FrozenPanel.Text = ""
        '
        'UnfreezeMenuItem
        '
        Me.UnfreezeMenuItem.Name = ""
        Me.UnfreezeMenuItem.Size = New System.Drawing.Size(142, 26)
        Me.UnfreezeMenuItem.Text = ""
        '
        'CellProperty
        '
        Me.CellProperty.Image = LoadCommandTwelve()
        Me.CellProperty.Name = ""
        Me.CellProperty.Size = New System.Drawing.Size(142, 26)
        Me.CellProperty.Text = ""
        Me.CellProperty.ToolTipText = ""
        ' Hidden like the calculation entries, so the menu's last visible group ends with the two
        ' freeze entries.
        Me.CellProperty.Visible = False
        '
        'FormulaBar
        '
        Me.FormulaBar.Dock = System.Windows.Forms.DockStyle.Top
        Me.FormulaBar.Location = New System.Drawing.Point(0, 0)
        Me.FormulaBar.Name = ""
        Me.FormulaBar.Size = New System.Drawing.Size(535, 29)
        Me.FormulaBar.TabIndex = 4
        Me.FormulaBar.TabStop = False
        '
        'WorkbookView
        '
        Me.WorkbookView.AllowChartExplorer = False
        Me.WorkbookView.AllowShapeExplorer = False
        Me.WorkbookView.AllowWorkbookDesigner = False
        ' Attaching the menu here makes it open on a right-click inside the grid.
        Me.WorkbookView.ContextMenuStrip = Me.ContextMenuStrip1
        ' Fill takes whatever the top and bottom docked controls leave: 729 - 29 - 27 = 673, the
        ' height stored below.
        Me.WorkbookView.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WorkbookView.Location = New System.Drawing.Point(0, 29)
        Me.WorkbookView.Name = ""
        Me.WorkbookView.Size = New System.Drawing.Size(535, 673)
        Me.WorkbookView.TabIndex = 5
        ' The view's initial workbook state is restored from a string in the class's resources.
        Me.WorkbookView.WorkbookSetState = resources.GetString("")
        '
        'ADXWordTaskPane_CalculateWordTable
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(120.0!, 120.0!)
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(535, 729)
        ' Docking is resolved from the back of the z-order forward. Adding the Fill view first
        ' puts it in front, so it is docked last and gets only the space the formula bar and the
        ' bottom strip leave.
        Me.Controls.Add(Me.WorkbookView)
        Me.Controls.Add(Me.FormulaBar)
        Me.Controls.Add(Me.ToolStrip2)
        ' The pane icon is read from the same resource set as the workbook state.
        Me.Icon = CType(resources.GetObject(""), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(0, 0)
        Me.Margin = New System.Windows.Forms.Padding(2)
        Me.Name = ""
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = ""
        ' The strips resume without an immediate layout, and an explicit PerformLayout then
        ' applies all the deferred changes in one pass; the pane itself follows the same order.
        Me.ToolStrip2.ResumeLayout(False)
        Me.ToolStrip2.PerformLayout()
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    ''' <summary>
    ''' WithEvents lets handler methods bind to this field's events through Handles clauses;
    ''' assigning a new instance moves those bindings to the new object.
    ''' </summary>
    Friend WithEvents AddJiajianbaifenbi As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' This field is typed as the custom menu item, the only entry whose sub-items also go into a
    ''' MenuItems collection.
    ''' </summary>
    Friend WithEvents InsertMenuItem1 As LiuZhenHong.Controls.WinForm.DockBar.MenuItem
    Friend WithEvents InsertColumn As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DeleteMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents UnfreezeMenuItem As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' The formula bar is declared with events so that its edits can be handled alongside the
    ''' grid's.
    ''' </summary>
    Friend WithEvents FormulaBar As SpreadsheetGear.Windows.Forms.FormulaBar
    ''' <summary>
    ''' The grid field also carries events, so selection and edit handlers can attach to it
    ''' directly.
    ''' </summary>
    Friend WithEvents WorkbookView As SpreadsheetGear.Windows.Forms.WorkbookView

End Class
