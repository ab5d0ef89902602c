<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FMakeTemplate_Set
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
        components = New System.ComponentModel.Container()
        Me.StyleManager1 = New DevComponents.DotNetBar.StyleManager(components)
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.LabelX2 = New DevComponents.DotNetBar.LabelX()
        Me.ZeroShowValue = New System.Windows.Forms.ComboBox()
        Me.SetTitle = New Norneto.Windows.Forms.CheckBox()
        Me.AddSumFormula = New Norneto.Windows.Forms.CheckBox()
        Me.SetTotalRowColor = New Norneto.Windows.Forms.CheckBox()
        Me.ColorLable = New DevComponents.DotNetBar.LabelX()
        Me.ButtonX1 = New DevComponents.DotNetBar.ButtonX()
        Me.ColorDialog1 = New System.Windows.Forms.ColorDialog()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'StyleManager1
        '
        Me.StyleManager1.ManagerStyle = CType(13, DevComponents.DotNetBar.eStyle)
        Me.StyleManager1.MetroColorParameters = New DevComponents.DotNetBar.Metro.ColorTables.MetroColorGeneratorParameters(System.Drawing.Color.White, System.Drawing.Color.SteelBlue)
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 1
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 84.14286!))
        Me.TableLayoutPanel1.Controls.Add(Me.TableLayoutPanel2, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.ButtonX1, 0, 1)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 2
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 80.56872!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 19.43128!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(419, 219)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 5
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 149.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 145.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 60.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 41.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.LabelX2, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.ZeroShowValue, 1, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.SetTitle, 0, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.AddSumFormula, 0, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.SetTotalRowColor, 0, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.ColorLable, 3, 3)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(3, 3)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 5
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 34.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 34.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 34.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 34.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(413, 170)
        Me.TableLayoutPanel2.TabIndex = 0
        '
        'LabelX2
        '
        '
        '
        '
        Me.LabelX2.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelX2.Location = New System.Drawing.Point(3, 3)
        Me.LabelX2.Name = "LabelX2"
        Me.LabelX2.Size = New System.Drawing.Size(143, 28)
        Me.LabelX2.TabIndex = 1
        Me.LabelX2.Text = "零测试值变量设置"
        '
        'ZeroShowValue
        '
        Me.ZeroShowValue.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ZeroShowValue.FormattingEnabled = True
        Me.ZeroShowValue.Location = New System.Drawing.Point(153, 4)
        Me.ZeroShowValue.Margin = New System.Windows.Forms.Padding(4)
        Me.ZeroShowValue.Name = "ZeroShowValue"
        Me.ZeroShowValue.Size = New System.Drawing.Size(137, 27)
        Me.ZeroShowValue.TabIndex = 16
        Me.ZeroShowValue.Text = ""
        '
        'SetTitle
        '
        Me.SetTitle.AutoSize = True
        Me.SetTitle.Checked = True
        Me.SetTitle.CheckState = System.Windows.Forms.CheckState.Checked
        Me.TableLayoutPanel2.SetColumnSpan(Me.SetTitle, 5)
        Me.SetTitle.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SetTitle.Location = New System.Drawing.Point(3, 37)
        Me.SetTitle.Name = "SetTitle"
        Me.SetTitle.Size = New System.Drawing.Size(407, 28)
        Me.SetTitle.TabIndex = 17
        Me.SetTitle.Text = "是否设置表头统一"
        '
        'AddSumFormula
        '
        Me.AddSumFormula.AutoSize = True
        Me.AddSumFormula.Checked = True
        Me.AddSumFormula.CheckState = System.Windows.Forms.CheckState.Checked
        Me.TableLayoutPanel2.SetColumnSpan(Me.AddSumFormula, 3)
        Me.AddSumFormula.Dock = System.Windows.Forms.DockStyle.Fill
        Me.AddSumFormula.Location = New System.Drawing.Point(3, 71)
        Me.AddSumFormula.Name = "AddSumFormula"
        Me.AddSumFormula.Size = New System.Drawing.Size(348, 28)
        Me.AddSumFormula.TabIndex = 20
        Me.AddSumFormula.Text = "是否添加合计行相加"
        '
        'SetTotalRowColor
        '
        Me.SetTotalRowColor.AutoSize = True
        Me.SetTotalRowColor.Checked = True
        Me.SetTotalRowColor.CheckState = System.Windows.Forms.CheckState.Checked
        Me.TableLayoutPanel2.SetColumnSpan(Me.SetTotalRowColor, 3)
        Me.SetTotalRowColor.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SetTotalRowColor.Location = New System.Drawing.Point(3, 105)
        Me.SetTotalRowColor.Name = "SetTotalRowColor"
        Me.SetTotalRowColor.Size = New System.Drawing.Size(348, 28)
        Me.SetTotalRowColor.TabIndex = 21
        Me.SetTotalRowColor.Text = "是否设置合计行背景色"
        '
        'ColorLable
        '
        Me.ColorLable.BackColor = System.Drawing.Color.FromArgb(128, 255, 255)
        '
        '
        '
        Me.ColorLable.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ColorLable.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ColorLable.Location = New System.Drawing.Point(357, 105)
        Me.ColorLable.Name = "ColorLable"
        Me.ColorLable.Size = New System.Drawing.Size(35, 28)
        Me.ColorLable.TabIndex = 22
        '
        'ButtonX1
        '
        Me.ButtonX1.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.ButtonX1.Dock = System.Windows.Forms.DockStyle.Right
        Me.ButtonX1.Location = New System.Drawing.Point(324, 179)
        Me.ButtonX1.Name = "ButtonX1"
        Me.ButtonX1.Size = New System.Drawing.Size(92, 37)
        Me.ButtonX1.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.ButtonX1.Symbol = ""
        Me.ButtonX1.SymbolSize = 10.0!
        Me.ButtonX1.TabIndex = 2
        Me.ButtonX1.Text = "选择"
        '
        'FMakeTemplate_Set
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(120.0!, 120.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(419, 219)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.DoubleBuffered = True
        Me.EnableGlass = False
        Me.Font = New System.Drawing.Font("宋体", 9.0!)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FMakeTemplate_Set"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "执行设置"
        Me.TopMost = True
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents StyleManager1 As DevComponents.DotNetBar.StyleManager
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents LabelX2 As DevComponents.DotNetBar.LabelX
    Friend WithEvents ZeroShowValue As System.Windows.Forms.ComboBox
    Friend WithEvents SetTitle As Norneto.Windows.Forms.CheckBox
    Friend WithEvents AddSumFormula As Norneto.Windows.Forms.CheckBox
    Friend WithEvents SetTotalRowColor As Norneto.Windows.Forms.CheckBox
    Friend WithEvents ColorLable As DevComponents.DotNetBar.LabelX
    Friend WithEvents ButtonX1 As DevComponents.DotNetBar.ButtonX
    Friend WithEvents ColorDialog1 As System.Windows.Forms.ColorDialog
End Class
