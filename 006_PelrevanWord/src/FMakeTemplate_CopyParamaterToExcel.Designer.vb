<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class FMakeTemplate_CopyParamaterToExcel
    Inherits DevComponents.DotNetBar.Office2007Form

    'Form 重写 Dispose，以清理组件列表。
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.LabelX4 = New DevComponents.DotNetBar.LabelX()
        Me.TargetBookPath = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.LabelX3 = New DevComponents.DotNetBar.LabelX()
        Me.LabelX1 = New DevComponents.DotNetBar.LabelX()
        Me.TemplateBookPath = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.LabelX2 = New DevComponents.DotNetBar.LabelX()
        Me.ListBoxAdv1 = New DevComponents.DotNetBar.ListBoxAdv()
        Me.LabelX5 = New DevComponents.DotNetBar.LabelX()
        Me.ButtonX1 = New DevComponents.DotNetBar.ButtonX()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.CheckBox1 = New Norneto.Windows.Forms.CheckBox()
        Me.FormatStr = New System.Windows.Forms.ComboBox()
        Me.CanshuSheet = New System.Windows.Forms.ComboBox()
        Me.TargetSheet = New System.Windows.Forms.ComboBox()
        Me.StyleManager1 = New DevComponents.DotNetBar.StyleManager(Me.components)
        Me.TableLayoutPanel1.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 4
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.54507!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 79.45493!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 78.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 239.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.LabelX4, 2, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.TargetBookPath, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.LabelX3, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.LabelX1, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.TemplateBookPath, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.LabelX2, 2, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.ListBoxAdv1, 1, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.LabelX5, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.ButtonX1, 3, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.TableLayoutPanel2, 1, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.CanshuSheet, 3, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.TargetSheet, 3, 1)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Font = New System.Drawing.Font("", 9.0!)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 4
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 56.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 56.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 189.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(803, 342)
        Me.TableLayoutPanel1.TabIndex = 1
        '
        'LabelX4
        '
        Me.LabelX4.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelX4.Location = New System.Drawing.Point(488, 60)
        Me.LabelX4.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.LabelX4.Name = "LabelX4"
        Me.LabelX4.Size = New System.Drawing.Size(72, 48)
        Me.LabelX4.TabIndex = 6
        Me.LabelX4.Text = ""
        '
        'TargetBookPath
        '
        Me.TargetBookPath.BackColor = System.Drawing.Color.White
        Me.TargetBookPath.Border.Class = ""
        Me.TargetBookPath.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.TargetBookPath.ButtonCustom.Symbol = ""
        Me.TargetBookPath.ButtonCustom.SymbolColor = System.Drawing.Color.DarkCyan
        Me.TargetBookPath.ButtonCustom.Visible = True
        Me.TargetBookPath.DisabledBackColor = System.Drawing.Color.White
        Me.TargetBookPath.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TargetBookPath.ForeColor = System.Drawing.Color.Black
        Me.TargetBookPath.Location = New System.Drawing.Point(102, 60)
        Me.TargetBookPath.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TargetBookPath.Multiline = True
        Me.TargetBookPath.Name = "TargetBookPath"
        Me.TargetBookPath.PreventEnterBeep = True
        Me.TargetBookPath.Size = New System.Drawing.Size(380, 48)
        Me.TargetBookPath.TabIndex = 5
        Me.TargetBookPath.WatermarkText = ""
        '
        'LabelX3
        '
        Me.LabelX3.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelX3.Location = New System.Drawing.Point(3, 60)
        Me.LabelX3.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.LabelX3.Name = "LabelX3"
        Me.LabelX3.Size = New System.Drawing.Size(93, 48)
        Me.LabelX3.TabIndex = 4
        Me.LabelX3.Text = ""
        '
        'LabelX1
        '
        Me.LabelX1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelX1.Location = New System.Drawing.Point(3, 4)
        Me.LabelX1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.LabelX1.Name = "LabelX1"
        Me.LabelX1.Size = New System.Drawing.Size(93, 48)
        Me.LabelX1.TabIndex = 0
        Me.LabelX1.Text = ""
        '
        'TemplateBookPath
        '
        Me.TemplateBookPath.BackColor = System.Drawing.Color.White
        Me.TemplateBookPath.Border.Class = ""
        Me.TemplateBookPath.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.TemplateBookPath.ButtonCustom.Symbol = ""
        Me.TemplateBookPath.ButtonCustom.SymbolColor = System.Drawing.Color.DarkCyan
        Me.TemplateBookPath.ButtonCustom.Visible = True
        Me.TemplateBookPath.DisabledBackColor = System.Drawing.Color.White
        Me.TemplateBookPath.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TemplateBookPath.ForeColor = System.Drawing.Color.Black
        Me.TemplateBookPath.Location = New System.Drawing.Point(102, 4)
        Me.TemplateBookPath.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TemplateBookPath.Multiline = True
        Me.TemplateBookPath.Name = "TemplateBookPath"
        Me.TemplateBookPath.PreventEnterBeep = True
        Me.TemplateBookPath.Size = New System.Drawing.Size(380, 48)
        Me.TemplateBookPath.TabIndex = 1
        Me.TemplateBookPath.WatermarkText = ""
        '
        'LabelX2
        '
        Me.LabelX2.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelX2.Location = New System.Drawing.Point(488, 4)
        Me.LabelX2.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.LabelX2.Name = "LabelX2"
        Me.LabelX2.Size = New System.Drawing.Size(72, 48)
        Me.LabelX2.TabIndex = 2
        Me.LabelX2.Text = ""
        '
        'ListBoxAdv1
        '
        Me.ListBoxAdv1.AutoScroll = True
        Me.ListBoxAdv1.BackgroundStyle.Class = ""
        Me.ListBoxAdv1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ListBoxAdv1.CheckStateMember = Nothing
        Me.TableLayoutPanel1.SetColumnSpan(Me.ListBoxAdv1, 3)
        Me.ListBoxAdv1.ContainerControlProcessDialogKey = True
        Me.ListBoxAdv1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ListBoxAdv1.DragDropSupport = True
        Me.ListBoxAdv1.Font = New System.Drawing.Font("", 8.0!)
        Me.ListBoxAdv1.LicenseKey = "YOUR-DOTNETBAR-LICENSE-KEY"
        Me.ListBoxAdv1.Location = New System.Drawing.Point(102, 116)
        Me.ListBoxAdv1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.ListBoxAdv1.Name = "ListBoxAdv1"
        Me.ListBoxAdv1.Size = New System.Drawing.Size(698, 181)
        Me.ListBoxAdv1.TabIndex = 8
        Me.ListBoxAdv1.Text = "ListBoxAdv1"
        '
        'LabelX5
        '
        Me.LabelX5.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelX5.Font = New System.Drawing.Font("", 8.0!)
        Me.LabelX5.Location = New System.Drawing.Point(3, 116)
        Me.LabelX5.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.LabelX5.Name = "LabelX5"
        Me.LabelX5.Size = New System.Drawing.Size(93, 181)
        Me.LabelX5.Symbol = ""
        Me.LabelX5.SymbolColor = System.Drawing.Color.Red
        Me.LabelX5.SymbolSize = 8.0!
        Me.LabelX5.TabIndex = 9
        Me.LabelX5.Text = ""
        Me.LabelX5.WordWrap = True
        '
        'ButtonX1
        '
        Me.ButtonX1.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.ButtonX1.Dock = System.Windows.Forms.DockStyle.Right
        Me.ButtonX1.Location = New System.Drawing.Point(703, 304)
        Me.ButtonX1.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.ButtonX1.Name = "ButtonX1"
        Me.ButtonX1.Size = New System.Drawing.Size(98, 35)
        Me.ButtonX1.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.ButtonX1.Symbol = ""
        Me.ButtonX1.SymbolColor = System.Drawing.Color.FromArgb(0, 64, 0)
        Me.ButtonX1.SymbolSize = 12.0!
        Me.ButtonX1.TabIndex = 10
        Me.ButtonX1.Text = ""
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 2
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 45.6!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 54.4!))
        Me.TableLayoutPanel2.Controls.Add(Me.CheckBox1, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.FormatStr, 1, 0)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(101, 304)
        Me.TableLayoutPanel2.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 1
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(382, 35)
        Me.TableLayoutPanel2.TabIndex = 12
        '
        'CheckBox1
        '
        Me.CheckBox1.AutoSize = True
        Me.CheckBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CheckBox1.Location = New System.Drawing.Point(3, 3)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(168, 29)
        Me.CheckBox1.TabIndex = 15
        Me.CheckBox1.Text = ""
        '
        'FormatStr
        '
        Me.FormatStr.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FormatStr.FormattingEnabled = True
        Me.FormatStr.Items.AddRange(New Object() {"", "", "", ""})
        Me.FormatStr.Location = New System.Drawing.Point(177, 3)
        Me.FormatStr.Name = "FormatStr"
        Me.FormatStr.Size = New System.Drawing.Size(202, 27)
        Me.FormatStr.TabIndex = 16
        Me.FormatStr.Text = ""
        '
        'CanshuSheet
        '
        Me.CanshuSheet.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.CanshuSheet.FormattingEnabled = True
        Me.CanshuSheet.Location = New System.Drawing.Point(566, 26)
        Me.CanshuSheet.Name = "CanshuSheet"
        Me.CanshuSheet.Size = New System.Drawing.Size(234, 27)
        Me.CanshuSheet.TabIndex = 13
        '
        'TargetSheet
        '
        Me.TargetSheet.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.TargetSheet.FormattingEnabled = True
        Me.TargetSheet.Location = New System.Drawing.Point(566, 82)
        Me.TargetSheet.Name = "TargetSheet"
        Me.TargetSheet.Size = New System.Drawing.Size(234, 27)
        Me.TargetSheet.TabIndex = 14
        '
        'StyleManager1
        '
        Me.StyleManager1.ManagerStyle = CType(13, DevComponents.DotNetBar.eStyle)
        Me.StyleManager1.MetroColorParameters = New DevComponents.DotNetBar.Metro.ColorTables.MetroColorGeneratorParameters(System.Drawing.Color.FromArgb(255, 255, 255), System.Drawing.Color.FromArgb(1, 115, 199))
        '
        'FMakeTemplate_CopyParamaterToExcel
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(120.0!, 120.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(803, 342)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.DoubleBuffered = True
        Me.EnableGlass = False
        Me.Font = New System.Drawing.Font("", 8.0!)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FMakeTemplate_CopyParamaterToExcel"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = ""
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents LabelX4 As DevComponents.DotNetBar.LabelX
    Friend WithEvents TargetBookPath As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents LabelX3 As DevComponents.DotNetBar.LabelX
    Friend WithEvents LabelX1 As DevComponents.DotNetBar.LabelX
    Friend WithEvents TemplateBookPath As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents LabelX2 As DevComponents.DotNetBar.LabelX
    Friend WithEvents ListBoxAdv1 As DevComponents.DotNetBar.ListBoxAdv
    Friend WithEvents LabelX5 As DevComponents.DotNetBar.LabelX
    Friend WithEvents ButtonX1 As DevComponents.DotNetBar.ButtonX
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents StyleManager1 As DevComponents.DotNetBar.StyleManager
    Friend WithEvents CheckBox1 As Norneto.Windows.Forms.CheckBox
    Friend WithEvents FormatStr As System.Windows.Forms.ComboBox
    Friend WithEvents CanshuSheet As System.Windows.Forms.ComboBox
    Friend WithEvents TargetSheet As System.Windows.Forms.ComboBox
End Class
