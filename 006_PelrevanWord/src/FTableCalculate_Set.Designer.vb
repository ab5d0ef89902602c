<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FTableCalculate_Set
    Inherits DevComponents.DotNetBar.Office2007Form

    'Form overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.StyleManager1 = New DevComponents.DotNetBar.StyleManager(Me.components)
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.OpenCalculateTask = New Norneto.Windows.Forms.CheckBox
        Me.LabelX1 = New DevComponents.DotNetBar.LabelX
        Me.LabelX2 = New DevComponents.DotNetBar.LabelX
        Me.Zerostyle = New System.Windows.Forms.ComboBox
        Me.RightShowTotal = New Norneto.Windows.Forms.CheckBox
        Me.RightShowPercent = New Norneto.Windows.Forms.CheckBox
        Me.BottomShowTotal = New Norneto.Windows.Forms.CheckBox
        Me.LastRowIsTotal = New Norneto.Windows.Forms.CheckBox
        Me.AllTableOrNumber = New System.Windows.Forms.ComboBox
        Me.LabelX5 = New DevComponents.DotNetBar.LabelX
        Me.ButtonX1 = New DevComponents.DotNetBar.ButtonX
        Me.LabelX3 = New DevComponents.DotNetBar.LabelX
        Me.AutoFilterText = New DevComponents.DotNetBar.Controls.TextBoxX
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
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 122.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 60.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 212.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.OpenCalculateTask, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.LabelX1, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.LabelX2, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.Zerostyle, 1, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.RightShowTotal, 0, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.RightShowPercent, 2, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.BottomShowTotal, 2, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.LastRowIsTotal, 0, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.AllTableOrNumber, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.LabelX5, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.ButtonX1, 2, 7)
        Me.TableLayoutPanel1.Controls.Add(Me.LabelX3, 0, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.AutoFilterText, 0, 6)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 8
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 34.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 34.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 34.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 34.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 34.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 34.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 34.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(401, 283)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'OpenCalculateTask
        '
        Me.OpenCalculateTask.AutoSize = True
        Me.TableLayoutPanel1.SetColumnSpan(Me.OpenCalculateTask, 2)
        Me.OpenCalculateTask.Dock = System.Windows.Forms.DockStyle.Fill
        Me.OpenCalculateTask.Font = New System.Drawing.Font("微软雅黑", 9.0!)
        Me.OpenCalculateTask.Location = New System.Drawing.Point(125, 3)
        Me.OpenCalculateTask.Name = "OpenCalculateTask"
        Me.OpenCalculateTask.Size = New System.Drawing.Size(273, 28)
        Me.OpenCalculateTask.TabIndex = 15
        Me.OpenCalculateTask.Text = ""
        '
        'LabelX1
        '
        Me.LabelX1.BackColor = System.Drawing.Color.WhiteSmoke
        '
        '
        '
        Me.LabelX1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelX1.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelX1.Location = New System.Drawing.Point(3, 3)
        Me.LabelX1.Name = "LabelX1"
        Me.LabelX1.Size = New System.Drawing.Size(116, 28)
        Me.LabelX1.Symbol = ""
        Me.LabelX1.SymbolSize = 10.0!
        Me.LabelX1.TabIndex = 5
        Me.LabelX1.Text = "样式:"
        '
        'LabelX2
        '
        '
        '
        '
        Me.LabelX2.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelX2.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelX2.Location = New System.Drawing.Point(3, 71)
        Me.LabelX2.Name = "LabelX2"
        Me.LabelX2.Size = New System.Drawing.Size(116, 28)
        Me.LabelX2.TabIndex = 7
        Me.LabelX2.Text = "数字或表格前："
        Me.LabelX2.TextAlignment = System.Drawing.StringAlignment.Far
        '
        'Zerostyle
        '
        Me.TableLayoutPanel1.SetColumnSpan(Me.Zerostyle, 2)
        Me.Zerostyle.Dock = System.Windows.Forms.DockStyle.Left
        Me.Zerostyle.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Zerostyle.FormattingEnabled = True
        Me.Zerostyle.Items.AddRange(New Object() {"保留原始数值", "转换为[  ]符号", "转换为/符号", "转换为（）符号"})
        Me.Zerostyle.Location = New System.Drawing.Point(125, 71)
        Me.Zerostyle.Name = "Zerostyle"
        Me.Zerostyle.Size = New System.Drawing.Size(110, 27)
        Me.Zerostyle.TabIndex = 6
        '
        'RightShowTotal
        '
        Me.RightShowTotal.AutoSize = True
        Me.TableLayoutPanel1.SetColumnSpan(Me.RightShowTotal, 2)
        Me.RightShowTotal.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RightShowTotal.Enabled = False
        Me.RightShowTotal.Font = New System.Drawing.Font("微软雅黑", 9.0!)
        Me.RightShowTotal.Location = New System.Drawing.Point(3, 105)
        Me.RightShowTotal.Name = "RightShowTotal"
        Me.RightShowTotal.Size = New System.Drawing.Size(176, 28)
        Me.RightShowTotal.TabIndex = 1
        Me.RightShowTotal.Text = ""
        '
        'RightShowPercent
        '
        Me.RightShowPercent.AutoSize = True
        Me.RightShowPercent.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RightShowPercent.Enabled = False
        Me.RightShowPercent.Font = New System.Drawing.Font("微软雅黑", 9.0!)
        Me.RightShowPercent.Location = New System.Drawing.Point(185, 105)
        Me.RightShowPercent.Name = "RightShowPercent"
        Me.RightShowPercent.Size = New System.Drawing.Size(213, 28)
        Me.RightShowPercent.TabIndex = 3
        Me.RightShowPercent.Text = ""
        '
        'BottomShowTotal
        '
        Me.BottomShowTotal.AutoSize = True
        Me.BottomShowTotal.Dock = System.Windows.Forms.DockStyle.Fill
        Me.BottomShowTotal.Enabled = False
        Me.BottomShowTotal.Font = New System.Drawing.Font("微软雅黑", 9.0!)
        Me.BottomShowTotal.Location = New System.Drawing.Point(185, 139)
        Me.BottomShowTotal.Name = "BottomShowTotal"
        Me.BottomShowTotal.Size = New System.Drawing.Size(213, 28)
        Me.BottomShowTotal.TabIndex = 2
        Me.BottomShowTotal.Text = ""
        '
        'LastRowIsTotal
        '
        Me.LastRowIsTotal.AutoSize = True
        Me.LastRowIsTotal.Checked = True
        Me.LastRowIsTotal.CheckState = System.Windows.Forms.CheckState.Checked
        Me.TableLayoutPanel1.SetColumnSpan(Me.LastRowIsTotal, 2)
        Me.LastRowIsTotal.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LastRowIsTotal.Font = New System.Drawing.Font("微软雅黑", 9.0!)
        Me.LastRowIsTotal.Location = New System.Drawing.Point(3, 139)
        Me.LastRowIsTotal.Name = "LastRowIsTotal"
        Me.LastRowIsTotal.Size = New System.Drawing.Size(176, 28)
        Me.LastRowIsTotal.TabIndex = 13
        Me.LastRowIsTotal.Text = ""
        '
        'AllTableOrNumber
        '
        Me.TableLayoutPanel1.SetColumnSpan(Me.AllTableOrNumber, 2)
        Me.AllTableOrNumber.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.AllTableOrNumber.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AllTableOrNumber.FormattingEnabled = True
        Me.AllTableOrNumber.Items.AddRange(New Object() {"所有表格", "所有数字"})
        Me.AllTableOrNumber.Location = New System.Drawing.Point(125, 37)
        Me.AllTableOrNumber.Name = "AllTableOrNumber"
        Me.AllTableOrNumber.Size = New System.Drawing.Size(110, 27)
        Me.AllTableOrNumber.TabIndex = 8
        '
        'LabelX5
        '
        '
        '
        '
        Me.LabelX5.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelX5.Font = New System.Drawing.Font("微软雅黑", 9.0!)
        Me.LabelX5.Location = New System.Drawing.Point(3, 37)
        Me.LabelX5.Name = "LabelX5"
        Me.LabelX5.Size = New System.Drawing.Size(116, 28)
        Me.LabelX5.TabIndex = 14
        Me.LabelX5.Text = "总计"
        Me.LabelX5.TextAlignment = System.Drawing.StringAlignment.Far
        '
        'ButtonX1
        '
        Me.ButtonX1.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.ButtonX1.Dock = System.Windows.Forms.DockStyle.Right
        Me.ButtonX1.Font = New System.Drawing.Font("微软雅黑", 9.0!)
        Me.ButtonX1.Location = New System.Drawing.Point(305, 241)
        Me.ButtonX1.Name = "ButtonX1"
        Me.ButtonX1.Size = New System.Drawing.Size(93, 39)
        Me.ButtonX1.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.ButtonX1.Symbol = ""
        Me.ButtonX1.SymbolSize = 10.0!
        Me.ButtonX1.TabIndex = 4
        Me.ButtonX1.Text = "确定"
        '
        'LabelX3
        '
        Me.LabelX3.BackColor = System.Drawing.Color.WhiteSmoke
        '
        '
        '
        Me.LabelX3.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.TableLayoutPanel1.SetColumnSpan(Me.LabelX3, 3)
        Me.LabelX3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelX3.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelX3.Location = New System.Drawing.Point(3, 173)
        Me.LabelX3.Name = "LabelX3"
        Me.LabelX3.Size = New System.Drawing.Size(395, 28)
        Me.LabelX3.Symbol = ""
        Me.LabelX3.SymbolSize = 10.0!
        Me.LabelX3.TabIndex = 16
        Me.LabelX3.Text = "自动过滤："
        '
        'AutoFilterText
        '
        Me.AutoFilterText.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.AutoFilterText.Border.Class = "TextBoxBorder"
        Me.AutoFilterText.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.TableLayoutPanel1.SetColumnSpan(Me.AutoFilterText, 3)
        Me.AutoFilterText.DisabledBackColor = System.Drawing.Color.White
        Me.AutoFilterText.Dock = System.Windows.Forms.DockStyle.Fill
        Me.AutoFilterText.Enabled = False
        Me.AutoFilterText.ForeColor = System.Drawing.Color.Black
        Me.AutoFilterText.Location = New System.Drawing.Point(3, 207)
        Me.AutoFilterText.Name = "AutoFilterText"
        Me.AutoFilterText.PreventEnterBeep = True
        Me.AutoFilterText.Size = New System.Drawing.Size(395, 27)
        Me.AutoFilterText.TabIndex = 17
        Me.AutoFilterText.Text = ""
        '
        'FTableCalculate_Set
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(120.0!, 120.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(401, 283)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.DoubleBuffered = True
        Me.EnableGlass = False
        Me.Font = New System.Drawing.Font("微软雅黑", 9.0!)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FTableCalculate_Set"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "表格计算设置"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents StyleManager1 As DevComponents.DotNetBar.StyleManager
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents RightShowTotal As Norneto.Windows.Forms.CheckBox
    Friend WithEvents BottomShowTotal As Norneto.Windows.Forms.CheckBox
    Friend WithEvents RightShowPercent As Norneto.Windows.Forms.CheckBox
    Friend WithEvents ButtonX1 As DevComponents.DotNetBar.ButtonX
    Friend WithEvents LabelX1 As DevComponents.DotNetBar.LabelX
    Friend WithEvents Zerostyle As System.Windows.Forms.ComboBox
    Friend WithEvents LabelX2 As DevComponents.DotNetBar.LabelX
    Friend WithEvents AllTableOrNumber As System.Windows.Forms.ComboBox
    Friend WithEvents LastRowIsTotal As Norneto.Windows.Forms.CheckBox
    Friend WithEvents OpenCalculateTask As Norneto.Windows.Forms.CheckBox
    Friend WithEvents LabelX5 As DevComponents.DotNetBar.LabelX
    Friend WithEvents LabelX3 As DevComponents.DotNetBar.LabelX
    Friend WithEvents AutoFilterText As DevComponents.DotNetBar.Controls.TextBoxX
End Class
