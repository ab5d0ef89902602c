<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FOther_CurrencyChange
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
        components = New System.ComponentModel.Container
        Me.StyleManager1 = New DevComponents.DotNetBar.StyleManager(components)
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.LabelX1 = New DevComponents.DotNetBar.LabelX
        Me.ButtonX1 = New DevComponents.DotNetBar.ButtonX
        Me.LabelX2 = New DevComponents.DotNetBar.LabelX
        Me.LabelX3 = New DevComponents.DotNetBar.LabelX
        Me.StartComboBox = New System.Windows.Forms.ComboBox
        Me.EndComboBox = New System.Windows.Forms.ComboBox
        Me.LastIsDanwei = New Norneto.Windows.Forms.CheckBox
        Me.Baoliu2shu = New Norneto.Windows.Forms.CheckBox
        Me.AddThousandNoEndwith = New DevComponents.DotNetBar.Controls.TextBoxX
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'StyleManager1
        '
        Me.StyleManager1.ManagerStyle = CType(13, DevComponents.DotNetBar.eStyle)
        Me.StyleManager1.MetroColorParameters = New DevComponents.DotNetBar.Metro.ColorTables.MetroColorGeneratorParameters(System.Drawing.Color.White, System.Drawing.Color.SteelBlue)
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 3
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 39.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.LabelX1, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.ButtonX1, 2, 7)
        Me.TableLayoutPanel1.Controls.Add(Me.LabelX2, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.LabelX3, 0, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.StartComboBox, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.EndComboBox, 2, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.LastIsDanwei, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.Baoliu2shu, 0, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.AddThousandNoEndwith, 0, 5)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Font = New System.Drawing.Font("", 9.0!)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 8
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 35.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 35.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 35.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 35.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 35.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 34.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 12.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(339, 263)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'LabelX1
        '
        '
        '
        '
        Me.LabelX1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelX1.Location = New System.Drawing.Point(153, 3)
        Me.LabelX1.Name = "LabelX1"
        Me.LabelX1.Size = New System.Drawing.Size(33, 29)
        Me.LabelX1.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.LabelX1.Symbol = ChrW(56946)
        Me.LabelX1.SymbolSize = 10.0!
        Me.LabelX1.TabIndex = 2
        Me.LabelX1.TextAlignment = System.Drawing.StringAlignment.Center
        '
        'ButtonX1
        '
        Me.ButtonX1.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.ButtonX1.Dock = System.Windows.Forms.DockStyle.Right
        Me.ButtonX1.Location = New System.Drawing.Point(245, 224)
        Me.ButtonX1.Name = "ButtonX1"
        Me.ButtonX1.Size = New System.Drawing.Size(91, 36)
        Me.ButtonX1.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.ButtonX1.Symbol = ""
        Me.ButtonX1.SymbolSize = 10.0!
        Me.ButtonX1.TabIndex = 5
        Me.ButtonX1.Text = "确认"
        '
        'LabelX2
        '
        '
        '
        '
        Me.LabelX2.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.TableLayoutPanel1.SetColumnSpan(Me.LabelX2, 3)
        Me.LabelX2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelX2.Location = New System.Drawing.Point(3, 38)
        Me.LabelX2.Name = "LabelX2"
        Me.LabelX2.Size = New System.Drawing.Size(333, 29)
        Me.LabelX2.Symbol = ""
        Me.LabelX2.SymbolSize = 10.0!
        Me.LabelX2.TabIndex = 6
        Me.LabelX2.Text = ""
        '
        'LabelX3
        '
        '
        '
        '
        Me.LabelX3.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.TableLayoutPanel1.SetColumnSpan(Me.LabelX3, 3)
        Me.LabelX3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelX3.Location = New System.Drawing.Point(3, 143)
        Me.LabelX3.Name = "LabelX3"
        Me.LabelX3.Size = New System.Drawing.Size(333, 29)
        Me.LabelX3.Symbol = ""
        Me.LabelX3.SymbolColor = System.Drawing.Color.Maroon
        Me.LabelX3.SymbolSize = 10.0!
        Me.LabelX3.TabIndex = 8
        Me.LabelX3.Text = ""
        '
        'StartComboBox
        '
        Me.StartComboBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.StartComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.StartComboBox.FormattingEnabled = True
        Me.StartComboBox.Items.AddRange(New Object() {",", ".", "-", "_", "/", "\", "。"})
        Me.StartComboBox.Location = New System.Drawing.Point(3, 3)
        Me.StartComboBox.Name = "StartComboBox"
        Me.StartComboBox.Size = New System.Drawing.Size(144, 27)
        Me.StartComboBox.TabIndex = 9
        '
        'EndComboBox
        '
        Me.EndComboBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.EndComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.EndComboBox.FormattingEnabled = True
        Me.EndComboBox.Items.AddRange(New Object() {",", ".", "-", "_", "/", "\", "。"})
        Me.EndComboBox.Location = New System.Drawing.Point(192, 3)
        Me.EndComboBox.Name = "EndComboBox"
        Me.EndComboBox.Size = New System.Drawing.Size(144, 27)
        Me.EndComboBox.TabIndex = 10
        '
        'LastIsDanwei
        '
        Me.LastIsDanwei.AutoSize = True
        Me.TableLayoutPanel1.SetColumnSpan(Me.LastIsDanwei, 3)
        Me.LastIsDanwei.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LastIsDanwei.Location = New System.Drawing.Point(3, 73)
        Me.LastIsDanwei.Name = "LastIsDanwei"
        Me.LastIsDanwei.Size = New System.Drawing.Size(333, 29)
        Me.LastIsDanwei.TabIndex = 11
        Me.LastIsDanwei.Text = "特殊标点符号最后一位是““元””，则自动删除该标点并加上““元””字"
        '
        'Baoliu2shu
        '
        Me.Baoliu2shu.AutoSize = True
        Me.Baoliu2shu.Checked = True
        Me.Baoliu2shu.CheckState = System.Windows.Forms.CheckState.Checked
        Me.TableLayoutPanel1.SetColumnSpan(Me.Baoliu2shu, 3)
        Me.Baoliu2shu.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Baoliu2shu.Location = New System.Drawing.Point(3, 108)
        Me.Baoliu2shu.Name = "Baoliu2shu"
        Me.Baoliu2shu.Size = New System.Drawing.Size(333, 29)
        Me.Baoliu2shu.TabIndex = 12
        Me.Baoliu2shu.Text = "保留2位小数"
        '
        'AddThousandNoEndwith
        '
        Me.AddThousandNoEndwith.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.AddThousandNoEndwith.Border.Class = "TextBoxBorder"
        Me.AddThousandNoEndwith.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.TableLayoutPanel1.SetColumnSpan(Me.AddThousandNoEndwith, 3)
        Me.AddThousandNoEndwith.DisabledBackColor = System.Drawing.Color.White
        Me.AddThousandNoEndwith.Dock = System.Windows.Forms.DockStyle.Fill
        Me.AddThousandNoEndwith.ForeColor = System.Drawing.Color.Black
        Me.AddThousandNoEndwith.Location = New System.Drawing.Point(3, 178)
        Me.AddThousandNoEndwith.Name = "AddThousandNoEndwith"
        Me.AddThousandNoEndwith.PreventEnterBeep = True
        Me.AddThousandNoEndwith.Size = New System.Drawing.Size(333, 27)
        Me.AddThousandNoEndwith.TabIndex = 13
        Me.AddThousandNoEndwith.Text = ""
        '
        'FOther_CurrencyChange
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(120.0!, 120.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(339, 263)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.DoubleBuffered = True
        Me.EnableGlass = False
        Me.Font = New System.Drawing.Font("", 8.0!)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FOther_CurrencyChange"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "数字标点修改"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents StyleManager1 As DevComponents.DotNetBar.StyleManager
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents LabelX1 As DevComponents.DotNetBar.LabelX
    Friend WithEvents ButtonX1 As DevComponents.DotNetBar.ButtonX
    Friend WithEvents LabelX2 As DevComponents.DotNetBar.LabelX
    Friend WithEvents LabelX3 As DevComponents.DotNetBar.LabelX
    Friend WithEvents StartComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents EndComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents LastIsDanwei As Norneto.Windows.Forms.CheckBox
    Friend WithEvents Baoliu2shu As Norneto.Windows.Forms.CheckBox
    Friend WithEvents AddThousandNoEndwith As DevComponents.DotNetBar.Controls.TextBoxX
End Class
