<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FTableAndSingleValue_SetMoreOtherSetting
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
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.StyleManager1 = New DevComponents.DotNetBar.StyleManager(Me.components)
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.SetBlank = New Norneto.Windows.Forms.CheckBox()
        Me.SetTitleRept = New Norneto.Windows.Forms.CheckBox()
        Me.BlankText = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.ButtonX1 = New DevComponents.DotNetBar.ButtonX()
        Me.TitleReptValue = New Norneto.Windows.Forms.CheckBox()
        Me.SetUpdateTitle = New Norneto.Windows.Forms.CheckBox()
        Me.UpdateTitleValue = New Norneto.Windows.Forms.CheckBox()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'StyleManager1
        '
        Me.StyleManager1.ManagerStyle = CType(13, DevComponents.DotNetBar.eStyle)
        Me.StyleManager1.MetroColorParameters = New DevComponents.DotNetBar.Metro.ColorTables.MetroColorGeneratorParameters(System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(115, Byte), Integer), CType(CType(199, Byte), Integer)))
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 144.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.SetBlank, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.SetTitleRept, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.BlankText, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.ButtonX1, 1, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.TitleReptValue, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.SetUpdateTitle, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.UpdateTitleValue, 1, 2)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = ""
        Me.TableLayoutPanel1.RowCount = 5
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 50.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 34.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 34.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 34.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(392, 193)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'SetBlank
        '
        Me.SetBlank.AutoSize = True
        Me.SetBlank.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SetBlank.Location = New System.Drawing.Point(3, 3)
        Me.SetBlank.Name = ""
        Me.SetBlank.Size = New System.Drawing.Size(138, 44)
        Me.SetBlank.SkinNormal.BackColorTickChecked = System.Drawing.Color.Maroon
        Me.SetBlank.SkinNormal.BorderColorTick = System.Drawing.Color.Maroon
        Me.SetBlank.SkinPressed.ForeColor = System.Drawing.Color.Maroon
        Me.SetBlank.TabIndex = 4
        Me.SetBlank.Text = ""
        '
        'SetTitleRept
        '
        Me.SetTitleRept.AutoSize = True
        Me.SetTitleRept.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SetTitleRept.Location = New System.Drawing.Point(3, 53)
        Me.SetTitleRept.Name = ""
        Me.SetTitleRept.Size = New System.Drawing.Size(138, 28)
        Me.SetTitleRept.SkinNormal.BackColorTickChecked = System.Drawing.Color.Maroon
        Me.SetTitleRept.SkinNormal.BorderColorTick = System.Drawing.Color.Maroon
        Me.SetTitleRept.SkinPressed.ForeColor = System.Drawing.Color.Maroon
        Me.SetTitleRept.TabIndex = 5
        Me.SetTitleRept.Text = ""
        '
        'BlankText
        '
        Me.BlankText.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.BlankText.Border.Class = ""
        Me.BlankText.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.BlankText.DisabledBackColor = System.Drawing.Color.White
        Me.BlankText.Dock = System.Windows.Forms.DockStyle.Fill
        Me.BlankText.Font = New System.Drawing.Font("", 8.0!)
        Me.BlankText.ForeColor = System.Drawing.Color.Black
        Me.BlankText.Location = New System.Drawing.Point(147, 3)
        Me.BlankText.Multiline = True
        Me.BlankText.Name = ""
        Me.BlankText.PreventEnterBeep = True
        Me.BlankText.ReadOnly = True
        Me.BlankText.Size = New System.Drawing.Size(242, 44)
        Me.BlankText.TabIndex = 7
        Me.BlankText.WatermarkText = ""
        '
        'ButtonX1
        '
        Me.ButtonX1.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.ButtonX1.Dock = System.Windows.Forms.DockStyle.Right
        Me.ButtonX1.Location = New System.Drawing.Point(294, 155)
        Me.ButtonX1.Name = ""
        Me.ButtonX1.Size = New System.Drawing.Size(95, 35)
        Me.ButtonX1.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.ButtonX1.Symbol = ""
        Me.ButtonX1.SymbolSize = 12.0!
        Me.ButtonX1.TabIndex = 0
        Me.ButtonX1.Text = ""
        '
        'TitleReptValue
        '
        Me.TitleReptValue.AutoSize = True
        Me.TitleReptValue.Dock = System.Windows.Forms.DockStyle.Left
        Me.TitleReptValue.Enabled = False
        Me.TitleReptValue.Location = New System.Drawing.Point(147, 53)
        Me.TitleReptValue.Name = ""
        Me.TitleReptValue.Size = New System.Drawing.Size(61, 28)
        Me.TitleReptValue.TabIndex = 8
        Me.TitleReptValue.Text = ""
        '
        'SetUpdateTitle
        '
        Me.SetUpdateTitle.AutoSize = True
        Me.SetUpdateTitle.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SetUpdateTitle.Location = New System.Drawing.Point(3, 87)
        Me.SetUpdateTitle.Name = ""
        Me.SetUpdateTitle.Size = New System.Drawing.Size(138, 28)
        Me.SetUpdateTitle.SkinHover.BackColorTickChecked = System.Drawing.Color.Maroon
        Me.SetUpdateTitle.SkinHover.BorderColorTick = System.Drawing.Color.Maroon
        Me.SetUpdateTitle.SkinNormal.BackColorTickChecked = System.Drawing.Color.Maroon
        Me.SetUpdateTitle.SkinNormal.BorderColorTick = System.Drawing.Color.Maroon
        Me.SetUpdateTitle.SkinPressed.ForeColor = System.Drawing.Color.Maroon
        Me.SetUpdateTitle.TabIndex = 6
        Me.SetUpdateTitle.Text = ""
        '
        'UpdateTitleValue
        '
        Me.UpdateTitleValue.AutoSize = True
        Me.UpdateTitleValue.Dock = System.Windows.Forms.DockStyle.Left
        Me.UpdateTitleValue.Enabled = False
        Me.UpdateTitleValue.Location = New System.Drawing.Point(147, 87)
        Me.UpdateTitleValue.Name = ""
        Me.UpdateTitleValue.Size = New System.Drawing.Size(61, 28)
        Me.UpdateTitleValue.TabIndex = 9
        Me.UpdateTitleValue.Text = ""
        '
        'FTableAndSingleValue_SetMoreOtherSetting
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(120.0!, 120.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(392, 193)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.DoubleBuffered = True
        Me.EnableGlass = False
        Me.Font = New System.Drawing.Font("", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = ""
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = ""
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents StyleManager1 As DevComponents.DotNetBar.StyleManager
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents SetBlank As Norneto.Windows.Forms.CheckBox
    Friend WithEvents SetTitleRept As Norneto.Windows.Forms.CheckBox
    Friend WithEvents SetUpdateTitle As Norneto.Windows.Forms.CheckBox
    Friend WithEvents BlankText As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents TitleReptValue As Norneto.Windows.Forms.CheckBox
    Friend WithEvents UpdateTitleValue As Norneto.Windows.Forms.CheckBox
    Friend WithEvents ButtonX1 As DevComponents.DotNetBar.ButtonX
End Class
