<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FPublicData_Set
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

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.StyleManager1 = New DevComponents.DotNetBar.StyleManager(Me.components)
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.LabelX1 = New DevComponents.DotNetBar.LabelX()
        Me.OptionOneCheck = New Norneto.Windows.Forms.CheckBox()
        Me.OptionTwoCheck = New Norneto.Windows.Forms.CheckBox()
        Me.OptionThreeCheck = New Norneto.Windows.Forms.CheckBox()
        Me.OptionFourCheck = New Norneto.Windows.Forms.CheckBox()
        Me.OptionFiveCheck = New Norneto.Windows.Forms.CheckBox()
        Me.ButtonX1 = New DevComponents.DotNetBar.ButtonX()
        Me.LabelX2 = New DevComponents.DotNetBar.LabelX()
        Me.SearchAccountResultNums = New Norneto.Windows.Forms.CheckBox()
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
        Me.TableLayoutPanel1.ColumnCount = 4
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 78.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 78.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 97.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.LabelX1, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.OptionOneCheck, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.OptionTwoCheck, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.OptionThreeCheck, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.OptionFourCheck, 1, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.OptionFiveCheck, 2, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.ButtonX1, 3, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.LabelX2, 0, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.SearchAccountResultNums, 0, 4)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TableLayoutPanel1.Name = ""
        Me.TableLayoutPanel1.RowCount = 6
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 34.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 34.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 34.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 34.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 34.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(352, 210)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'LabelX1
        '
        Me.LabelX1.BackgroundStyle.CornerType = CType(1, DevComponents.DotNetBar.eCornerType)
        Me.TableLayoutPanel1.SetColumnSpan(Me.LabelX1, 2)
        Me.LabelX1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelX1.Location = New System.Drawing.Point(3, 4)
        Me.LabelX1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.LabelX1.Name = ""
        Me.LabelX1.Size = New System.Drawing.Size(150, 26)
        Me.LabelX1.Symbol = ""
        Me.LabelX1.SymbolSize = 10.0!
        Me.LabelX1.TabIndex = 0
        Me.LabelX1.Text = ""
        '
        'OptionOneCheck
        '
        Me.OptionOneCheck.AutoSize = True
        Me.OptionOneCheck.Checked = True
        Me.OptionOneCheck.CheckState = System.Windows.Forms.CheckState.Checked
        Me.OptionOneCheck.Dock = System.Windows.Forms.DockStyle.Fill
        Me.OptionOneCheck.Location = New System.Drawing.Point(3, 37)
        Me.OptionOneCheck.Name = ""
        Me.OptionOneCheck.Size = New System.Drawing.Size(72, 28)
        Me.OptionOneCheck.TabIndex = 18
        Me.OptionOneCheck.Text = ""
        '
        'OptionTwoCheck
        '
        Me.OptionTwoCheck.AutoSize = True
        Me.OptionTwoCheck.Dock = System.Windows.Forms.DockStyle.Fill
        Me.OptionTwoCheck.Location = New System.Drawing.Point(81, 37)
        Me.OptionTwoCheck.Name = ""
        Me.OptionTwoCheck.Size = New System.Drawing.Size(72, 28)
        Me.OptionTwoCheck.TabIndex = 19
        Me.OptionTwoCheck.Text = ""
        '
        'OptionThreeCheck
        '
        Me.OptionThreeCheck.AutoSize = True
        Me.OptionThreeCheck.Dock = System.Windows.Forms.DockStyle.Fill
        Me.OptionThreeCheck.Location = New System.Drawing.Point(3, 71)
        Me.OptionThreeCheck.Name = ""
        Me.OptionThreeCheck.Size = New System.Drawing.Size(72, 28)
        Me.OptionThreeCheck.TabIndex = 20
        Me.OptionThreeCheck.Text = ""
        '
        'OptionFourCheck
        '
        Me.OptionFourCheck.AutoSize = True
        Me.OptionFourCheck.Dock = System.Windows.Forms.DockStyle.Fill
        Me.OptionFourCheck.Location = New System.Drawing.Point(81, 71)
        Me.OptionFourCheck.Name = ""
        Me.OptionFourCheck.Size = New System.Drawing.Size(72, 28)
        Me.OptionFourCheck.TabIndex = 21
        Me.OptionFourCheck.Text = ""
        '
        'OptionFiveCheck
        '
        Me.OptionFiveCheck.AutoSize = True
        Me.OptionFiveCheck.Dock = System.Windows.Forms.DockStyle.Fill
        Me.OptionFiveCheck.Location = New System.Drawing.Point(159, 71)
        Me.OptionFiveCheck.Name = ""
        Me.OptionFiveCheck.Size = New System.Drawing.Size(91, 28)
        Me.OptionFiveCheck.TabIndex = 22
        Me.OptionFiveCheck.Text = ""
        '
        'ButtonX1
        '
        Me.ButtonX1.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.ButtonX1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ButtonX1.Location = New System.Drawing.Point(256, 173)
        Me.ButtonX1.Name = ""
        Me.ButtonX1.Size = New System.Drawing.Size(93, 34)
        Me.ButtonX1.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.ButtonX1.Symbol = ""
        Me.ButtonX1.SymbolSize = 10.0!
        Me.ButtonX1.TabIndex = 23
        Me.ButtonX1.Text = ""
        '
        'LabelX2
        '
        Me.LabelX2.BackgroundStyle.CornerType = CType(1, DevComponents.DotNetBar.eCornerType)
        Me.TableLayoutPanel1.SetColumnSpan(Me.LabelX2, 2)
        Me.LabelX2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelX2.Location = New System.Drawing.Point(3, 105)
        Me.LabelX2.Name = ""
        Me.LabelX2.Size = New System.Drawing.Size(150, 28)
        Me.LabelX2.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.LabelX2.Symbol = ""
        Me.LabelX2.SymbolSize = 10.0!
        Me.LabelX2.TabIndex = 24
        Me.LabelX2.Text = ""
        '
        'SearchAccountResultNums
        '
        Me.SearchAccountResultNums.AutoSize = True
        Me.TableLayoutPanel1.SetColumnSpan(Me.SearchAccountResultNums, 2)
        Me.SearchAccountResultNums.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SearchAccountResultNums.Location = New System.Drawing.Point(3, 139)
        Me.SearchAccountResultNums.Name = ""
        Me.SearchAccountResultNums.Size = New System.Drawing.Size(150, 28)
        Me.SearchAccountResultNums.TabIndex = 25
        Me.SearchAccountResultNums.Text = ""
        '
        'FPublicData_Set
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(120.0!, 120.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(352, 210)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.DoubleBuffered = True
        Me.EnableGlass = False
        Me.Font = New System.Drawing.Font("", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = ""
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = ""
        Me.TopMost = True
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents StyleManager1 As DevComponents.DotNetBar.StyleManager
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents LabelX1 As DevComponents.DotNetBar.LabelX
    Friend WithEvents OptionOneCheck As Norneto.Windows.Forms.CheckBox
    Friend WithEvents OptionTwoCheck As Norneto.Windows.Forms.CheckBox
    Friend WithEvents OptionThreeCheck As Norneto.Windows.Forms.CheckBox
    Friend WithEvents OptionFourCheck As Norneto.Windows.Forms.CheckBox
    Friend WithEvents OptionFiveCheck As Norneto.Windows.Forms.CheckBox
    Friend WithEvents ButtonX1 As DevComponents.DotNetBar.ButtonX
    Friend WithEvents LabelX2 As DevComponents.DotNetBar.LabelX
    Friend WithEvents SearchAccountResultNums As Norneto.Windows.Forms.CheckBox
End Class
