Partial Public Class FMakeTemplate_Elrazo
    Inherits DevComponents.DotNetBar.Office2007Form

#Region " Windows 窗体设计器生成的代码 "

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me._components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FMakeTemplate_Elrazo))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.ButtonX1 = New DevComponents.DotNetBar.ButtonX()
        Me.TextBoxX1 = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.LabelX1 = New DevComponents.DotNetBar.LabelX()
        Me.LabelX2 = New DevComponents.DotNetBar.LabelX()
        Me.LabelX3 = New DevComponents.DotNetBar.LabelX()
        Me.LabelX4 = New DevComponents.DotNetBar.LabelX()
        Me.ListBoxAdv1 = New DevComponents.DotNetBar.ListBoxAdv()
        Me.LabelX5 = New DevComponents.DotNetBar.LabelX()
        Me.LabelX6 = New DevComponents.DotNetBar.LabelX()
        Me.LabelX7 = New DevComponents.DotNetBar.LabelX()
        Me.LabelX8 = New DevComponents.DotNetBar.LabelX()
        Me.DantiChb = New Norneto.Windows.Forms.RadioButton()
        Me.HeBingChb = New Norneto.Windows.Forms.RadioButton()
        Me.MugongsiReport = New System.Windows.Forms.ComboBox()
        Me.HebingReport = New System.Windows.Forms.ComboBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.ProgressSteps1 = New DevComponents.DotNetBar.ProgressSteps()
        Me.StepItem1 = New DevComponents.DotNetBar.StepItem()
        Me.StepItem2 = New DevComponents.DotNetBar.StepItem()
        Me.StepItem3 = New DevComponents.DotNetBar.StepItem()
        Me.StepItem5 = New DevComponents.DotNetBar.StepItem()
        Me.StepItem6 = New DevComponents.DotNetBar.StepItem()
        Me.StepItem4 = New DevComponents.DotNetBar.StepItem()
        Me.FuzhuCBoxEx = New System.Windows.Forms.ComboBox()
        Me.NumberFormat = New System.Windows.Forms.ComboBox()
        Me.StyleManager1 = New DevComponents.DotNetBar.StyleManager(Me._components)
        Me.NotifyIcon1 = New System.Windows.Forms.NotifyIcon(Me._components)
        Me.TableLayoutPanel1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 6
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 127.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 109.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 82.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 186.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 259.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.ButtonX1, 5, 6)
        Me.TableLayoutPanel1.Controls.Add(Me.TextBoxX1, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.LabelX1, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.LabelX2, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.LabelX3, 0, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.LabelX4, 0, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.ListBoxAdv1, 1, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.LabelX5, 3, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.LabelX6, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.LabelX7, 0, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.LabelX8, 4, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.DantiChb, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.HeBingChb, 2, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.MugongsiReport, 1, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.HebingReport, 1, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.Panel1, 0, 6)
        Me.TableLayoutPanel1.Controls.Add(Me.FuzhuCBoxEx, 1, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.NumberFormat, 4, 5)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Font = New System.Drawing.Font(CStr(LookupResource(46974)), 9.0!)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TableLayoutPanel1.Name = LookupResource(48898)
        Me.TableLayoutPanel1.RowCount = 7
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 35.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 35.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 35.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 35.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 35.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 48.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(875, 369)
        Me.TableLayoutPanel1.TabIndex = 1
        '
        'ButtonX1
        '
        Me.ButtonX1.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.ButtonX1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ButtonX1.Font = New System.Drawing.Font(CStr(LookupResource(46974)), 9.0!)
        Me.ButtonX1.Location = New System.Drawing.Point(766, 325)
        Me.ButtonX1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.ButtonX1.Name = LookupResource(51062)
        Me.ButtonX1.Size = New System.Drawing.Size(106, 40)
        Me.ButtonX1.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.ButtonX1.Symbol = LookupResource(54338)
        Me.ButtonX1.SymbolSize = 12.0!
        Me.ButtonX1.TabIndex = 3
        Me.ButtonX1.Text = LookupResource(110452)
        '
        'TextBoxX1
        '
        Me.TextBoxX1.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.TextBoxX1.Border.Class = LookupResource(48114)
        Me.TextBoxX1.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        '
        '
        Me.TextBoxX1.ButtonCustom.Symbol = LookupResource(83954)
        Me.TextBoxX1.ButtonCustom.SymbolColor = System.Drawing.Color.ForestGreen
        Me.TextBoxX1.ButtonCustom.Visible = True
        Me.TableLayoutPanel1.SetColumnSpan(Me.TextBoxX1, 5)
        Me.TextBoxX1.DisabledBackColor = System.Drawing.Color.White
        Me.TextBoxX1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBoxX1.ForeColor = System.Drawing.Color.Black
        Me.TextBoxX1.Location = New System.Drawing.Point(130, 39)
        Me.TextBoxX1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBoxX1.Name = LookupResource(48144)
        Me.TextBoxX1.PreventEnterBeep = True
        Me.TextBoxX1.Size = New System.Drawing.Size(742, 27)
        Me.TextBoxX1.TabIndex = 1
        Me.TextBoxX1.WatermarkText = LookupResource(110460)
        '
        'LabelX1
        '
        '
        '
        '
        Me.LabelX1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelX1.Location = New System.Drawing.Point(3, 39)
        Me.LabelX1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.LabelX1.Name = LookupResource(48366)
        Me.LabelX1.Size = New System.Drawing.Size(121, 27)
        Me.LabelX1.TabIndex = 0
        Me.LabelX1.Text = LookupResource(110508)
        '
        'LabelX2
        '
        '
        '
        '
        Me.LabelX2.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelX2.Location = New System.Drawing.Point(3, 4)
        Me.LabelX2.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.LabelX2.Name = LookupResource(48522)
        Me.LabelX2.Size = New System.Drawing.Size(121, 27)
        Me.LabelX2.TabIndex = 4
        Me.LabelX2.Text = LookupResource(110526)
        '
        'LabelX3
        '
        '
        '
        '
        Me.LabelX3.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelX3.Location = New System.Drawing.Point(3, 290)
        Me.LabelX3.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.LabelX3.Name = LookupResource(56946)
        Me.LabelX3.Size = New System.Drawing.Size(121, 27)
        Me.LabelX3.TabIndex = 5
        Me.LabelX3.Text = LookupResource(110540)
        '
        'LabelX4
        '
        '
        '
        '
        Me.LabelX4.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelX4.Location = New System.Drawing.Point(3, 144)
        Me.LabelX4.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.LabelX4.Name = LookupResource(47982)
        Me.LabelX4.Size = New System.Drawing.Size(121, 138)
        Me.LabelX4.TabIndex = 8
        Me.LabelX4.Text = LookupResource(110558)
        Me.LabelX4.WordWrap = True
        '
        'ListBoxAdv1
        '
        Me.ListBoxAdv1.AutoScroll = True
        '
        '
        '
        Me.ListBoxAdv1.BackgroundStyle.Class = LookupResource(46950)
        Me.ListBoxAdv1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ListBoxAdv1.CheckStateMember = Nothing
        Me.TableLayoutPanel1.SetColumnSpan(Me.ListBoxAdv1, 5)
        Me.ListBoxAdv1.ContainerControlProcessDialogKey = True
        Me.ListBoxAdv1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ListBoxAdv1.DragDropSupport = True
        Me.ListBoxAdv1.LicenseKey = LookupResource(47020)
        Me.ListBoxAdv1.Location = New System.Drawing.Point(130, 144)
        Me.ListBoxAdv1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.ListBoxAdv1.Name = LookupResource(47096)
        Me.ListBoxAdv1.Size = New System.Drawing.Size(742, 138)
        Me.ListBoxAdv1.TabIndex = 9
        Me.ListBoxAdv1.Text = LookupResource(47096)
        '
        'LabelX5
        '
        '
        '
        '
        Me.LabelX5.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX5.Dock = System.Windows.Forms.DockStyle.Right
        Me.LabelX5.Location = New System.Drawing.Point(381, 290)
        Me.LabelX5.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.LabelX5.Name = LookupResource(47948)
        Me.LabelX5.Size = New System.Drawing.Size(120, 27)
        Me.LabelX5.TabIndex = 14
        Me.LabelX5.Text = LookupResource(110590)
        '
        'LabelX6
        '
        '
        '
        '
        Me.LabelX6.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelX6.Location = New System.Drawing.Point(3, 73)
        Me.LabelX6.Name = LookupResource(47912)
        Me.LabelX6.Size = New System.Drawing.Size(121, 29)
        Me.LabelX6.TabIndex = 15
        Me.LabelX6.Text = LookupResource(110608)
        '
        'LabelX7
        '
        '
        '
        '
        Me.LabelX7.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX7.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelX7.Location = New System.Drawing.Point(3, 108)
        Me.LabelX7.Name = LookupResource(48964)
        Me.LabelX7.Size = New System.Drawing.Size(121, 29)
        Me.LabelX7.TabIndex = 18
        Me.LabelX7.Text = LookupResource(110626)
        '
        'LabelX8
        '
        '
        '
        '
        Me.LabelX8.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.TableLayoutPanel1.SetColumnSpan(Me.LabelX8, 2)
        Me.LabelX8.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelX8.Location = New System.Drawing.Point(507, 73)
        Me.LabelX8.Name = LookupResource(70978)
        Me.TableLayoutPanel1.SetRowSpan(Me.LabelX8, 2)
        Me.LabelX8.Size = New System.Drawing.Size(365, 64)
        Me.LabelX8.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.LabelX8.Symbol = LookupResource(56562)
        Me.LabelX8.SymbolColor = System.Drawing.Color.Red
        Me.LabelX8.SymbolSize = 10.0!
        Me.LabelX8.TabIndex = 21
        Me.LabelX8.Text = LookupResource(110644)
        Me.LabelX8.WordWrap = True
        '
        'DantiChb
        '
        Me.DantiChb.AutoSize = True
        Me.DantiChb.Checked = True
        Me.DantiChb.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DantiChb.Location = New System.Drawing.Point(130, 3)
        Me.DantiChb.Name = LookupResource(110716)
        Me.DantiChb.Size = New System.Drawing.Size(103, 29)
        Me.DantiChb.TabIndex = 22
        Me.DantiChb.TabStop = True
        Me.DantiChb.Text = LookupResource(110736)
        '
        'HeBingChb
        '
        Me.HeBingChb.AutoSize = True
        Me.HeBingChb.Dock = System.Windows.Forms.DockStyle.Fill
        Me.HeBingChb.Location = New System.Drawing.Point(239, 3)
        Me.HeBingChb.Name = LookupResource(110744)
        Me.HeBingChb.Size = New System.Drawing.Size(76, 29)
        Me.HeBingChb.TabIndex = 23
        Me.HeBingChb.Text = LookupResource(110766)
        '
        'MugongsiReport
        '
        Me.TableLayoutPanel1.SetColumnSpan(Me.MugongsiReport, 3)
        Me.MugongsiReport.Dock = System.Windows.Forms.DockStyle.Fill
        Me.MugongsiReport.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.MugongsiReport.FormattingEnabled = True
        Me.MugongsiReport.Location = New System.Drawing.Point(130, 73)
        Me.MugongsiReport.Name = LookupResource(110774)
        Me.MugongsiReport.Size = New System.Drawing.Size(371, 27)
        Me.MugongsiReport.TabIndex = 24
        '
        'HebingReport
        '
        Me.TableLayoutPanel1.SetColumnSpan(Me.HebingReport, 3)
        Me.HebingReport.Dock = System.Windows.Forms.DockStyle.Fill
        Me.HebingReport.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.HebingReport.FormattingEnabled = True
        Me.HebingReport.Location = New System.Drawing.Point(130, 108)
        Me.HebingReport.Name = LookupResource(110806)
        Me.HebingReport.Size = New System.Drawing.Size(371, 27)
        Me.HebingReport.TabIndex = 25
        '
        'Panel1
        '
        Me.TableLayoutPanel1.SetColumnSpan(Me.Panel1, 5)
        Me.Panel1.Controls.Add(Me.ProgressSteps1)
        Me.Panel1.Location = New System.Drawing.Point(3, 325)
        Me.Panel1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Panel1.Name = LookupResource(83842)
        Me.Panel1.Size = New System.Drawing.Size(736, 40)
        Me.Panel1.TabIndex = 12
        '
        'ProgressSteps1
        '
        Me.ProgressSteps1.BackColor = System.Drawing.Color.Transparent
        '
        '
        '
        Me.ProgressSteps1.BackgroundStyle.Class = LookupResource(89516)
        Me.ProgressSteps1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ProgressSteps1.ContainerControlProcessDialogKey = True
        Me.ProgressSteps1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ProgressSteps1.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.StepItem1, Me.StepItem2, Me.StepItem3, Me.StepItem5, Me.StepItem6, Me.StepItem4})
        Me.ProgressSteps1.LicenseKey = LookupResource(47020)
        Me.ProgressSteps1.Location = New System.Drawing.Point(0, 0)
        Me.ProgressSteps1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.ProgressSteps1.Name = LookupResource(89546)
        Me.ProgressSteps1.Size = New System.Drawing.Size(736, 40)
        Me.ProgressSteps1.TabIndex = 11
        '
        'StepItem1
        '
        Me.StepItem1.BackColors = New System.Drawing.Color(-1) {}
        Me.StepItem1.Maximum = 10
        Me.StepItem1.Name = LookupResource(89578)
        '
        '
        '
        Me.StepItem1.Padding.Bottom = 8
        Me.StepItem1.Padding.Top = 8
        Me.StepItem1.Symbol = LookupResource(83908)
        Me.StepItem1.SymbolColor = System.Drawing.Color.Green
        Me.StepItem1.SymbolSize = 10.0!
        Me.StepItem1.Text = LookupResource(100264)
        '
        'StepItem2
        '
        Me.StepItem2.Maximum = 10
        Me.StepItem2.Name = LookupResource(89622)
        '
        '
        '
        Me.StepItem2.Padding.Bottom = 8
        Me.StepItem2.Padding.Top = 8
        Me.StepItem2.Symbol = LookupResource(110834)
        Me.StepItem2.SymbolColor = System.Drawing.Color.Green
        Me.StepItem2.SymbolSize = 10.0!
        Me.StepItem2.Text = LookupResource(110840)
        '
        'StepItem3
        '
        Me.StepItem3.Maximum = 10
        Me.StepItem3.Name = LookupResource(89660)
        '
        '
        '
        Me.StepItem3.Padding.Bottom = 8
        Me.StepItem3.Padding.Top = 8
        Me.StepItem3.Symbol = LookupResource(46850)
        Me.StepItem3.SymbolColor = System.Drawing.Color.Green
        Me.StepItem3.SymbolSize = 10.0!
        Me.StepItem3.Text = LookupResource(110852)
        '
        'StepItem5
        '
        Me.StepItem5.Maximum = 10
        Me.StepItem5.Name = LookupResource(110864)
        '
        '
        '
        Me.StepItem5.Padding.Bottom = 8
        Me.StepItem5.Padding.Top = 8
        Me.StepItem5.Symbol = LookupResource(48680)
        Me.StepItem5.SymbolColor = System.Drawing.Color.Green
        Me.StepItem5.SymbolSize = 10.0!
        Me.StepItem5.Text = LookupResource(110886)
        '
        'StepItem6
        '
        Me.StepItem6.Maximum = 10
        Me.StepItem6.Name = LookupResource(110898)
        '
        '
        '
        Me.StepItem6.Padding.Bottom = 8
        Me.StepItem6.Padding.Top = 8
        Me.StepItem6.Symbol = LookupResource(96274)
        Me.StepItem6.SymbolColor = System.Drawing.Color.Green
        Me.StepItem6.SymbolSize = 10.0!
        Me.StepItem6.Text = LookupResource(110920)
        '
        'StepItem4
        '
        Me.StepItem4.Maximum = 10
        Me.StepItem4.Name = LookupResource(110932)
        '
        '
        '
        Me.StepItem4.Padding.Bottom = 8
        Me.StepItem4.Padding.Top = 8
        Me.StepItem4.Symbol = LookupResource(54338)
        Me.StepItem4.SymbolColor = System.Drawing.Color.Green
        Me.StepItem4.SymbolSize = 10.0!
        Me.StepItem4.Text = LookupResource(110954)
        '
        'FuzhuCBoxEx
        '
        Me.TableLayoutPanel1.SetColumnSpan(Me.FuzhuCBoxEx, 2)
        Me.FuzhuCBoxEx.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FuzhuCBoxEx.FormattingEnabled = True
        Me.FuzhuCBoxEx.Location = New System.Drawing.Point(130, 289)
        Me.FuzhuCBoxEx.Name = LookupResource(110962)
        Me.FuzhuCBoxEx.Size = New System.Drawing.Size(185, 27)
        Me.FuzhuCBoxEx.TabIndex = 26
        '
        'NumberFormat
        '
        Me.TableLayoutPanel1.SetColumnSpan(Me.NumberFormat, 2)
        Me.NumberFormat.Dock = System.Windows.Forms.DockStyle.Fill
        Me.NumberFormat.FormattingEnabled = True
        Me.NumberFormat.Items.AddRange(New Object() {LookupResource(109876), LookupResource(109922), LookupResource(109970), LookupResource(110020)})
        Me.NumberFormat.Location = New System.Drawing.Point(507, 289)
        Me.NumberFormat.Name = LookupResource(110988)
        Me.NumberFormat.Size = New System.Drawing.Size(365, 27)
        Me.NumberFormat.TabIndex = 27
        Me.NumberFormat.Text = LookupResource(109876)
        '
        'StyleManager1
        '
        Me.StyleManager1.ManagerStyle = CType(13, DevComponents.DotNetBar.eStyle)
        Me.StyleManager1.MetroColorParameters = New DevComponents.DotNetBar.Metro.ColorTables.MetroColorGeneratorParameters(System.Drawing.Color.FromArgb(255, 255, 255), System.Drawing.Color.SteelBlue)
        '
        'NotifyIcon1
        '
        Me.NotifyIcon1.BalloonTipIcon = System.Windows.Forms.ToolTipIcon.Info
        Me.NotifyIcon1.Icon = CType(resources.GetObject(LookupResource(98176)), System.Drawing.Icon)
        Me.NotifyIcon1.Text = LookupResource(56568)
        '
        'FMakeTemplate_Elrazo
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(120.0!, 120.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(875, 369)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.DoubleBuffered = True
        Me.EnableGlass = False
        Me.Font = New System.Drawing.Font(CStr(LookupResource(46974)), 7.8!)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = LookupResource(111016)
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = LookupResource(111072)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
