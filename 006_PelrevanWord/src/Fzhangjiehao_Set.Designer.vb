<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Fzhangjiehao_Set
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
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.YinyongStyle = New Norneto.Windows.Forms.CheckBox()
        Me.LabelX1 = New DevComponents.DotNetBar.LabelX()
        Me.LabelX2 = New DevComponents.DotNetBar.LabelX()
        Me.TextBoxX1_NoSave = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.ButtonX2 = New DevComponents.DotNetBar.ButtonX()
        Me.ButtonX3 = New DevComponents.DotNetBar.ButtonX()
        Me.ButtonX4 = New DevComponents.DotNetBar.ButtonX()
        Me.ShowStyle = New System.Windows.Forms.ComboBox()
        Me.JoinCharIndex = New System.Windows.Forms.ComboBox()
        Me.LabelX3 = New DevComponents.DotNetBar.LabelX()
        Me.TitleAddyinhao = New Norneto.Windows.Forms.CheckBox()
        Me.AddInEach = New Norneto.Windows.Forms.RadioButton()
        Me.AddInLast = New Norneto.Windows.Forms.RadioButton()
        Me.LabelX4 = New DevComponents.DotNetBar.LabelX()
        Me.StyleManager1 = New DevComponents.DotNetBar.StyleManager(Me.components)
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 5
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 125.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 43.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 43.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 93.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.YinyongStyle, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.LabelX1, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.LabelX2, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.TextBoxX1_NoSave, 1, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.ButtonX2, 4, 6)
        Me.TableLayoutPanel1.Controls.Add(Me.ButtonX3, 2, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.ButtonX4, 3, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.ShowStyle, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.JoinCharIndex, 1, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.LabelX3, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.TitleAddyinhao, 0, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.AddInEach, 1, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.AddInLast, 1, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.LabelX4, 4, 1)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.0!)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 7
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 34.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 34.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 34.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 34.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 34.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 44.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(470, 256)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'YinyongStyle
        '
        Me.YinyongStyle.AutoSize = True
        Me.YinyongStyle.Checked = True
        Me.YinyongStyle.CheckState = System.Windows.Forms.CheckState.Checked
        Me.YinyongStyle.Dock = System.Windows.Forms.DockStyle.Fill
        Me.YinyongStyle.Location = New System.Drawing.Point(128, 3)
        Me.YinyongStyle.Name = "YinyongStyle"
        Me.YinyongStyle.Size = New System.Drawing.Size(160, 28)
        Me.YinyongStyle.TabIndex = 15
        Me.YinyongStyle.Text = "直接修改原文档"
        '
        'LabelX1
        '
        Me.LabelX1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelX1.Location = New System.Drawing.Point(3, 38)
        Me.LabelX1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.LabelX1.Name = "LabelX1"
        Me.LabelX1.Size = New System.Drawing.Size(119, 26)
        Me.LabelX1.TabIndex = 0
        Me.LabelX1.Text = "引用方式"
        '
        'LabelX2
        '
        Me.LabelX2.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelX2.Location = New System.Drawing.Point(3, 72)
        Me.LabelX2.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.LabelX2.Name = "LabelX2"
        Me.LabelX2.Size = New System.Drawing.Size(119, 26)
        Me.LabelX2.TabIndex = 1
        Me.LabelX2.Text = "◄应用风格"
        '
        'TextBoxX1_NoSave
        '
        Me.TextBoxX1_NoSave.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.TextBoxX1_NoSave.Border.Class = "TextBoxBorder"
        Me.TextBoxX1_NoSave.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.TableLayoutPanel1.SetColumnSpan(Me.TextBoxX1_NoSave, 3)
        Me.TextBoxX1_NoSave.DisabledBackColor = System.Drawing.Color.White
        Me.TextBoxX1_NoSave.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBoxX1_NoSave.ForeColor = System.Drawing.Color.Black
        Me.TextBoxX1_NoSave.Location = New System.Drawing.Point(128, 173)
        Me.TextBoxX1_NoSave.Multiline = True
        Me.TextBoxX1_NoSave.Name = "TextBoxX1_NoSave"
        Me.TextBoxX1_NoSave.PreventEnterBeep = True
        Me.TextBoxX1_NoSave.ReadOnly = True
        Me.TableLayoutPanel1.SetRowSpan(Me.TextBoxX1_NoSave, 2)
        Me.TextBoxX1_NoSave.Size = New System.Drawing.Size(246, 80)
        Me.TextBoxX1_NoSave.TabIndex = 4
        '
        'ButtonX2
        '
        Me.ButtonX2.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.ButtonX2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ButtonX2.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.0!)
        Me.ButtonX2.Location = New System.Drawing.Point(380, 217)
        Me.ButtonX2.Name = "ButtonX2"
        Me.ButtonX2.Size = New System.Drawing.Size(87, 36)
        Me.ButtonX2.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.ButtonX2.Symbol = ""
        Me.ButtonX2.SymbolSize = 10.0!
        Me.ButtonX2.TabIndex = 6
        Me.ButtonX2.Text = "设置全部应用风格"
        '
        'ButtonX3
        '
        Me.ButtonX3.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.ButtonX3.ColorTable = DevComponents.DotNetBar.eButtonColor.Green
        Me.ButtonX3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ButtonX3.Location = New System.Drawing.Point(294, 71)
        Me.ButtonX3.Name = "ButtonX3"
        Me.ButtonX3.Size = New System.Drawing.Size(37, 28)
        Me.ButtonX3.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.ButtonX3.Symbol = ""
        Me.ButtonX3.SymbolColor = System.Drawing.Color.Green
        Me.ButtonX3.SymbolSize = 10.0!
        Me.ButtonX3.TabIndex = 9
        '
        'ButtonX4
        '
        Me.ButtonX4.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.ButtonX4.ColorTable = DevComponents.DotNetBar.eButtonColor.Green
        Me.ButtonX4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ButtonX4.Location = New System.Drawing.Point(337, 71)
        Me.ButtonX4.Name = "ButtonX4"
        Me.ButtonX4.Size = New System.Drawing.Size(37, 28)
        Me.ButtonX4.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.ButtonX4.Symbol = ""
        Me.ButtonX4.SymbolColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.ButtonX4.SymbolSize = 10.0!
        Me.ButtonX4.TabIndex = 10
        '
        'ShowStyle
        '
        Me.TableLayoutPanel1.SetColumnSpan(Me.ShowStyle, 3)
        Me.ShowStyle.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ShowStyle.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ShowStyle.FormattingEnabled = True
        Me.ShowStyle.Items.AddRange(New Object() {"起始章节-终止章节", "起始章节（终止章节）", "起始章节(终止章节)", "起始-终止章节"})
        Me.ShowStyle.Location = New System.Drawing.Point(128, 37)
        Me.ShowStyle.Name = "ShowStyle"
        Me.ShowStyle.Size = New System.Drawing.Size(246, 27)
        Me.ShowStyle.TabIndex = 11
        '
        'JoinCharIndex
        '
        Me.JoinCharIndex.Dock = System.Windows.Forms.DockStyle.Fill
        Me.JoinCharIndex.FormattingEnabled = True
        Me.JoinCharIndex.Location = New System.Drawing.Point(128, 71)
        Me.JoinCharIndex.Name = "JoinCharIndex"
        Me.JoinCharIndex.Size = New System.Drawing.Size(160, 27)
        Me.JoinCharIndex.TabIndex = 12
        '
        'LabelX3
        '
        Me.LabelX3.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelX3.Location = New System.Drawing.Point(3, 3)
        Me.LabelX3.Name = "LabelX3"
        Me.LabelX3.Size = New System.Drawing.Size(119, 28)
        Me.LabelX3.TabIndex = 14
        Me.LabelX3.Text = "将多个章节信息合并在指定位置（标题没有确切位置）"
        '
        'TitleAddyinhao
        '
        Me.TitleAddyinhao.AutoSize = True
        Me.TitleAddyinhao.Checked = True
        Me.TitleAddyinhao.CheckState = System.Windows.Forms.CheckState.Checked
        Me.TitleAddyinhao.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TitleAddyinhao.Location = New System.Drawing.Point(3, 105)
        Me.TitleAddyinhao.Name = "TitleAddyinhao"
        Me.TableLayoutPanel1.SetRowSpan(Me.TitleAddyinhao, 2)
        Me.TitleAddyinhao.Size = New System.Drawing.Size(119, 62)
        Me.TitleAddyinhao.TabIndex = 16
        Me.TitleAddyinhao.Text = "在标题两边打括号"
        '
        'AddInEach
        '
        Me.AddInEach.AutoSize = True
        Me.AddInEach.Dock = System.Windows.Forms.DockStyle.Fill
        Me.AddInEach.Location = New System.Drawing.Point(128, 105)
        Me.AddInEach.Name = "AddInEach"
        Me.AddInEach.Size = New System.Drawing.Size(160, 28)
        Me.AddInEach.SkinNormal.ForeColorTick = System.Drawing.Color.Black
        Me.AddInEach.TabIndex = 17
        Me.AddInEach.Text = ""
        '
        'AddInLast
        '
        Me.AddInLast.AutoSize = True
        Me.AddInLast.Dock = System.Windows.Forms.DockStyle.Fill
        Me.AddInLast.Location = New System.Drawing.Point(128, 139)
        Me.AddInLast.Name = "AddInLast"
        Me.AddInLast.Size = New System.Drawing.Size(160, 28)
        Me.AddInLast.SkinNormal.ForeColorTick = System.Drawing.Color.Black
        Me.AddInLast.TabIndex = 18
        Me.AddInLast.Text = "后"
        '
        'LabelX4
        '
        Me.LabelX4.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelX4.Font = New System.Drawing.Font("Microsoft YaHei UI", 8.0!)
        Me.LabelX4.Location = New System.Drawing.Point(380, 37)
        Me.LabelX4.Name = "LabelX4"
        Me.TableLayoutPanel1.SetRowSpan(Me.LabelX4, 4)
        Me.LabelX4.Size = New System.Drawing.Size(87, 130)
        Me.LabelX4.Symbol = ""
        Me.LabelX4.SymbolColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.LabelX4.SymbolSize = 10.0!
        Me.LabelX4.TabIndex = 19
        Me.LabelX4.Text = "◄引用现在的文档"
        Me.LabelX4.WordWrap = True
        '
        'StyleManager1
        '
        Me.StyleManager1.ManagerStyle = DevComponents.DotNetBar.eStyle.OfficeMobile2014
        Me.StyleManager1.MetroColorParameters = New DevComponents.DotNetBar.Metro.ColorTables.MetroColorGeneratorParameters(System.Drawing.Color.White, System.Drawing.Color.SteelBlue)
        '
        'Fzhangjiehao_Set
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(120.0!, 120.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(470, 256)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.DoubleBuffered = True
        Me.EnableGlass = False
        Me.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.0!)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Fzhangjiehao_Set"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "引用设置"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents LabelX1 As DevComponents.DotNetBar.LabelX
    Friend WithEvents LabelX2 As DevComponents.DotNetBar.LabelX
    Friend WithEvents StyleManager1 As DevComponents.DotNetBar.StyleManager
    Friend WithEvents TextBoxX1_NoSave As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents ButtonX2 As DevComponents.DotNetBar.ButtonX
    Friend WithEvents ButtonX3 As DevComponents.DotNetBar.ButtonX
    Friend WithEvents ButtonX4 As DevComponents.DotNetBar.ButtonX
    Friend WithEvents ShowStyle As ComboBox
    Friend WithEvents JoinCharIndex As ComboBox
    Friend WithEvents LabelX3 As DevComponents.DotNetBar.LabelX
    Friend WithEvents YinyongStyle As Norneto.Windows.Forms.CheckBox
    Friend WithEvents TitleAddyinhao As Norneto.Windows.Forms.CheckBox
    Friend WithEvents AddInEach As Norneto.Windows.Forms.RadioButton
    Friend WithEvents AddInLast As Norneto.Windows.Forms.RadioButton
    Friend WithEvents LabelX4 As DevComponents.DotNetBar.LabelX
End Class
