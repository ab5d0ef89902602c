<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class UpdateMainForm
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
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(UpdateMainForm))
		Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
		Me.LabelX1 = New DevComponents.DotNetBar.LabelX()
		Me.LabelX2 = New DevComponents.DotNetBar.LabelX()
		Me.UpdateContent = New DevComponents.DotNetBar.Controls.TextBoxX()
		Me.ProgressBar1 = New DevComponents.DotNetBar.Controls.ProgressBarX()
		Me.CheckLastVersion = New DevComponents.DotNetBar.ButtonX()
		Me.DownLastVersion = New DevComponents.DotNetBar.ButtonX()
		Me.CurrentVersiontip = New DevComponents.DotNetBar.LabelX()
		Me.LastVersiontip = New DevComponents.DotNetBar.LabelX()
		Me.AutoCheckUpdate = New DevComponents.DotNetBar.Controls.CheckBoxX()
		Me.StyleManager1 = New DevComponents.DotNetBar.StyleManager(Me.components)
		Me.TableLayoutPanel1.SuspendLayout()
		Me.SuspendLayout()
		'
		'TableLayoutPanel1
		'
		Me.TableLayoutPanel1.ColumnCount = 4
		Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 103.0!))
		Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
		Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 123.0!))
		Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 123.0!))
		Me.TableLayoutPanel1.Controls.Add(Me.LabelX1, 0, 0)
		Me.TableLayoutPanel1.Controls.Add(Me.LabelX2, 0, 1)
		Me.TableLayoutPanel1.Controls.Add(Me.UpdateContent, 0, 2)
		Me.TableLayoutPanel1.Controls.Add(Me.ProgressBar1, 0, 3)
		Me.TableLayoutPanel1.Controls.Add(Me.CheckLastVersion, 2, 3)
		Me.TableLayoutPanel1.Controls.Add(Me.DownLastVersion, 3, 3)
		Me.TableLayoutPanel1.Controls.Add(Me.CurrentVersiontip, 1, 0)
		Me.TableLayoutPanel1.Controls.Add(Me.LastVersiontip, 1, 1)
		Me.TableLayoutPanel1.Controls.Add(Me.AutoCheckUpdate, 3, 0)
		Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
		Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
		Me.TableLayoutPanel1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
		Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
		Me.TableLayoutPanel1.RowCount = 4
		Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 34.0!))
		Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 34.0!))
		Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 180.0!))
		Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
		Me.TableLayoutPanel1.Size = New System.Drawing.Size(635, 290)
		Me.TableLayoutPanel1.TabIndex = 0
		'
		'LabelX1
		'
		'
		'
		'
		Me.LabelX1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
		Me.LabelX1.Dock = System.Windows.Forms.DockStyle.Fill
		Me.LabelX1.Location = New System.Drawing.Point(3, 4)
		Me.LabelX1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
		Me.LabelX1.Name = "LabelX1"
		Me.LabelX1.Size = New System.Drawing.Size(97, 26)
		Me.LabelX1.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
		Me.LabelX1.TabIndex = 0
		Me.LabelX1.Text = "当前版本:"
		'
		'LabelX2
		'
		'
		'
		'
		Me.LabelX2.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
		Me.LabelX2.Dock = System.Windows.Forms.DockStyle.Fill
		Me.LabelX2.Location = New System.Drawing.Point(3, 37)
		Me.LabelX2.Name = "LabelX2"
		Me.LabelX2.Size = New System.Drawing.Size(97, 28)
		Me.LabelX2.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
		Me.LabelX2.TabIndex = 1
		Me.LabelX2.Text = "更新内容:"
		'
		'UpdateContent
		'
		Me.UpdateContent.BackColor = System.Drawing.Color.White
		'
		'
		'
		Me.UpdateContent.Border.Class = "TextBoxBorder"
		Me.UpdateContent.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
		Me.TableLayoutPanel1.SetColumnSpan(Me.UpdateContent, 4)
		Me.UpdateContent.DisabledBackColor = System.Drawing.Color.White
		Me.UpdateContent.Dock = System.Windows.Forms.DockStyle.Fill
		Me.UpdateContent.Font = New System.Drawing.Font("微软雅黑", 8.0!)
		Me.UpdateContent.ForeColor = System.Drawing.Color.Black
		Me.UpdateContent.Location = New System.Drawing.Point(3, 71)
		Me.UpdateContent.Multiline = True
		Me.UpdateContent.Name = "UpdateContent"
		Me.UpdateContent.PreventEnterBeep = True
		Me.UpdateContent.ReadOnly = True
		Me.UpdateContent.ScrollBars = System.Windows.Forms.ScrollBars.Both
		Me.UpdateContent.Size = New System.Drawing.Size(629, 174)
		Me.UpdateContent.TabIndex = 2
		'
		'ProgressBar1
		'
		'
		'
		'
		Me.ProgressBar1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
		Me.TableLayoutPanel1.SetColumnSpan(Me.ProgressBar1, 2)
		Me.ProgressBar1.Dock = System.Windows.Forms.DockStyle.Fill
		Me.ProgressBar1.Location = New System.Drawing.Point(3, 251)
		Me.ProgressBar1.Name = "ProgressBar1"
		Me.ProgressBar1.Size = New System.Drawing.Size(383, 36)
		Me.ProgressBar1.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
		Me.ProgressBar1.TabIndex = 3
		Me.ProgressBar1.Text = "ProgressBarX1"
		Me.ProgressBar1.Visible = False
		'
		'CheckLastVersion
		'
		Me.CheckLastVersion.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
		Me.CheckLastVersion.Dock = System.Windows.Forms.DockStyle.Fill
		Me.CheckLastVersion.Location = New System.Drawing.Point(392, 251)
		Me.CheckLastVersion.Name = "CheckLastVersion"
		Me.CheckLastVersion.Size = New System.Drawing.Size(117, 36)
		Me.CheckLastVersion.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
		Me.CheckLastVersion.Symbol = ""
		Me.CheckLastVersion.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
		Me.CheckLastVersion.SymbolSize = 13.0!
		Me.CheckLastVersion.TabIndex = 4
		Me.CheckLastVersion.Text = "检查更新"
		'
		'DownLastVersion
		'
		Me.DownLastVersion.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
		Me.DownLastVersion.Dock = System.Windows.Forms.DockStyle.Fill
		Me.DownLastVersion.Location = New System.Drawing.Point(515, 251)
		Me.DownLastVersion.Name = "DownLastVersion"
		Me.DownLastVersion.Size = New System.Drawing.Size(117, 36)
		Me.DownLastVersion.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
		Me.DownLastVersion.Symbol = ""
		Me.DownLastVersion.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
		Me.DownLastVersion.SymbolSize = 13.0!
		Me.DownLastVersion.TabIndex = 5
		Me.DownLastVersion.Text = "下载更新"
		'
		'CurrentVersiontip
		'
		'
		'
		'
		Me.CurrentVersiontip.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
		Me.CurrentVersiontip.Dock = System.Windows.Forms.DockStyle.Fill
		Me.CurrentVersiontip.Location = New System.Drawing.Point(106, 3)
		Me.CurrentVersiontip.Name = "CurrentVersiontip"
		Me.CurrentVersiontip.Size = New System.Drawing.Size(280, 28)
		Me.CurrentVersiontip.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
		Me.CurrentVersiontip.TabIndex = 7
		'
		'LastVersiontip
		'
		'
		'
		'
		Me.LastVersiontip.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
		Me.LastVersiontip.Dock = System.Windows.Forms.DockStyle.Fill
		Me.LastVersiontip.Location = New System.Drawing.Point(106, 37)
		Me.LastVersiontip.Name = "LastVersiontip"
		Me.LastVersiontip.Size = New System.Drawing.Size(280, 28)
		Me.LastVersiontip.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
		Me.LastVersiontip.TabIndex = 8
		'
		'AutoCheckUpdate
		'
		'
		'
		'
		Me.AutoCheckUpdate.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
		Me.AutoCheckUpdate.Dock = System.Windows.Forms.DockStyle.Fill
		Me.AutoCheckUpdate.Font = New System.Drawing.Font("微软雅黑", 8.5!)
		Me.AutoCheckUpdate.Location = New System.Drawing.Point(515, 3)
		Me.AutoCheckUpdate.Name = "AutoCheckUpdate"
		Me.AutoCheckUpdate.Size = New System.Drawing.Size(117, 28)
		Me.AutoCheckUpdate.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
		Me.AutoCheckUpdate.TabIndex = 6
		Me.AutoCheckUpdate.Text = "自动检查更新"
		Me.AutoCheckUpdate.TextColor = System.Drawing.Color.Crimson
		'
		'StyleManager1
		'
		Me.StyleManager1.ManagerStyle = DevComponents.DotNetBar.eStyle.Metro
		Me.StyleManager1.MetroColorParameters = New DevComponents.DotNetBar.Metro.ColorTables.MetroColorGeneratorParameters(System.Drawing.Color.White, System.Drawing.Color.SteelBlue)
		'
		'UpdateMainForm
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(120.0!, 120.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
		Me.ClientSize = New System.Drawing.Size(635, 290)
		Me.Controls.Add(Me.TableLayoutPanel1)
		Me.DoubleBuffered = True
		Me.EnableGlass = False
		Me.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "UpdateMainForm"
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
		Me.Text = "测试版"
		Me.TopMost = True
		Me.TableLayoutPanel1.ResumeLayout(False)
		Me.ResumeLayout(False)

	End Sub

    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents LabelX1 As DevComponents.DotNetBar.LabelX
    Friend WithEvents StyleManager1 As DevComponents.DotNetBar.StyleManager
    Friend WithEvents LabelX2 As DevComponents.DotNetBar.LabelX
    Friend WithEvents UpdateContent As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents ProgressBar1 As DevComponents.DotNetBar.Controls.ProgressBarX
    Friend WithEvents CheckLastVersion As DevComponents.DotNetBar.ButtonX
    Friend WithEvents DownLastVersion As DevComponents.DotNetBar.ButtonX
    Friend WithEvents AutoCheckUpdate As DevComponents.DotNetBar.Controls.CheckBoxX
	Friend WithEvents CurrentVersiontip As DevComponents.DotNetBar.LabelX
	Friend WithEvents LastVersiontip As DevComponents.DotNetBar.LabelX
End Class
