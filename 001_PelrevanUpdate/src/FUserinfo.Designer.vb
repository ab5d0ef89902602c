<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FUserinfo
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
        Me.StyleManager2 = New DevComponents.DotNetBar.StyleManager(Me.components)
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel()
        Me.LabelX2 = New DevComponents.DotNetBar.LabelX()
        Me.ename = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.LabelX3 = New DevComponents.DotNetBar.LabelX()
        Me.fenLei = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.LabelX4 = New DevComponents.DotNetBar.LabelX()
        Me.authorizationDate = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.LabelX5 = New DevComponents.DotNetBar.LabelX()
        Me.outDate = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.FlowLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'StyleManager2
        '
        Me.StyleManager2.ManagerStyle = CType(13, DevComponents.DotNetBar.eStyle)
        Me.StyleManager2.MetroColorParameters = New DevComponents.DotNetBar.Metro.ColorTables.MetroColorGeneratorParameters(System.Drawing.Color.White, System.Drawing.Color.SteelBlue)
        '
        'FlowLayoutPanel1
        '
        Me.FlowLayoutPanel1.Controls.Add(Me.LabelX2)
        Me.FlowLayoutPanel1.Controls.Add(Me.ename)
        Me.FlowLayoutPanel1.Controls.Add(Me.LabelX3)
        Me.FlowLayoutPanel1.Controls.Add(Me.fenLei)
        Me.FlowLayoutPanel1.Controls.Add(Me.LabelX4)
        Me.FlowLayoutPanel1.Controls.Add(Me.authorizationDate)
        Me.FlowLayoutPanel1.Controls.Add(Me.LabelX5)
        Me.FlowLayoutPanel1.Controls.Add(Me.outDate)
        Me.FlowLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FlowLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        Me.FlowLayoutPanel1.Size = New System.Drawing.Size(426, 124)
        Me.FlowLayoutPanel1.TabIndex = 0
        '
        'LabelX2
        '
        '
        '
        '
        Me.LabelX2.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX2.Location = New System.Drawing.Point(3, 3)
        Me.LabelX2.Name = "LabelX2"
        Me.LabelX2.Size = New System.Drawing.Size(110, 23)
        Me.LabelX2.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.LabelX2.Symbol = ""
        Me.LabelX2.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        Me.LabelX2.SymbolSize = 12.0!
        Me.LabelX2.TabIndex = 2
        Me.LabelX2.Text = ""
        '
        'ename
        '
        Me.ename.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.ename.Border.Class = "TextBoxBorder"
        Me.ename.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ename.DisabledBackColor = System.Drawing.Color.White
        Me.ename.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ename.ForeColor = System.Drawing.Color.Black
        Me.ename.Location = New System.Drawing.Point(119, 3)
        Me.ename.Name = "ename"
        Me.ename.PreventEnterBeep = True
        Me.ename.ReadOnly = True
        Me.ename.Size = New System.Drawing.Size(300, 27)
        Me.ename.TabIndex = 3
        '
        'LabelX3
        '
        '
        '
        '
        Me.LabelX3.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX3.Location = New System.Drawing.Point(3, 32)
        Me.LabelX3.Name = "LabelX3"
        Me.LabelX3.Size = New System.Drawing.Size(110, 23)
        Me.LabelX3.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.LabelX3.Symbol = ""
        Me.LabelX3.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        Me.LabelX3.SymbolSize = 12.0!
        Me.LabelX3.TabIndex = 4
        Me.LabelX3.Text = ""
        '
        'fenLei
        '
        Me.fenLei.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.fenLei.Border.Class = "TextBoxBorder"
        Me.fenLei.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.fenLei.DisabledBackColor = System.Drawing.Color.White
        Me.fenLei.Dock = System.Windows.Forms.DockStyle.Fill
        Me.fenLei.ForeColor = System.Drawing.Color.Black
        Me.fenLei.Location = New System.Drawing.Point(119, 32)
        Me.fenLei.Name = "fenLei"
        Me.fenLei.PreventEnterBeep = True
        Me.fenLei.ReadOnly = True
        Me.fenLei.Size = New System.Drawing.Size(300, 27)
        Me.fenLei.TabIndex = 5
        '
        'LabelX4
        '
        '
        '
        '
        Me.LabelX4.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX4.Location = New System.Drawing.Point(3, 61)
        Me.LabelX4.Name = "LabelX4"
        Me.LabelX4.Size = New System.Drawing.Size(110, 23)
        Me.LabelX4.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.LabelX4.Symbol = ""
        Me.LabelX4.SymbolColor = System.Drawing.Color.FromArgb(0, 192, 0)
        Me.LabelX4.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        Me.LabelX4.SymbolSize = 12.0!
        Me.LabelX4.TabIndex = 6
        Me.LabelX4.Text = ""
        '
        'authorizationDate
        '
        Me.authorizationDate.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.authorizationDate.Border.Class = "TextBoxBorder"
        Me.authorizationDate.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.authorizationDate.DisabledBackColor = System.Drawing.Color.White
        Me.authorizationDate.Dock = System.Windows.Forms.DockStyle.Fill
        Me.authorizationDate.ForeColor = System.Drawing.Color.Black
        Me.authorizationDate.Location = New System.Drawing.Point(119, 61)
        Me.authorizationDate.Name = "authorizationDate"
        Me.authorizationDate.PreventEnterBeep = True
        Me.authorizationDate.ReadOnly = True
        Me.authorizationDate.Size = New System.Drawing.Size(300, 27)
        Me.authorizationDate.TabIndex = 8
        '
        'LabelX5
        '
        '
        '
        '
        Me.LabelX5.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX5.Location = New System.Drawing.Point(3, 90)
        Me.LabelX5.Name = "LabelX5"
        Me.LabelX5.Size = New System.Drawing.Size(110, 23)
        Me.LabelX5.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.LabelX5.Symbol = ""
        Me.LabelX5.SymbolColor = System.Drawing.Color.Red
        Me.LabelX5.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        Me.LabelX5.SymbolSize = 12.0!
        Me.LabelX5.TabIndex = 7
        Me.LabelX5.Text = ""
        '
        'outDate
        '
        Me.outDate.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.outDate.Border.Class = "TextBoxBorder"
        Me.outDate.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.outDate.DisabledBackColor = System.Drawing.Color.White
        Me.outDate.Dock = System.Windows.Forms.DockStyle.Fill
        Me.outDate.ForeColor = System.Drawing.Color.Black
        Me.outDate.Location = New System.Drawing.Point(119, 90)
        Me.outDate.Name = "outDate"
        Me.outDate.PreventEnterBeep = True
        Me.outDate.ReadOnly = True
        Me.outDate.Size = New System.Drawing.Size(300, 27)
        Me.outDate.TabIndex = 9
        '
        'FUserinfo
        '
        Me.ClientSize = New System.Drawing.Size(426, 124)
        Me.Controls.Add(Me.FlowLayoutPanel1)
        Me.DoubleBuffered = True
        Me.EnableGlass = False
        Me.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FUserinfo"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "许可信息"
        Me.FlowLayoutPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents StyleManager1 As DevComponents.DotNetBar.StyleManager
    Friend WithEvents LayoutControl1 As DevComponents.DotNetBar.Layout.LayoutControl
    Friend WithEvents TextBoxX1 As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents LayoutControlItem1 As DevComponents.DotNetBar.Layout.LayoutControlItem
    Friend WithEvents TextBoxX5 As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents TextBoxX4 As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents TextBoxX3 As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents TextBoxX2 As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents LayoutControlItem4 As DevComponents.DotNetBar.Layout.LayoutControlItem
    Friend WithEvents LayoutControlItem5 As DevComponents.DotNetBar.Layout.LayoutControlItem
    Friend WithEvents LayoutControlItem2 As DevComponents.DotNetBar.Layout.LayoutControlItem
    Friend WithEvents LayoutControlItem3 As DevComponents.DotNetBar.Layout.LayoutControlItem
    Friend WithEvents StyleManager2 As DevComponents.DotNetBar.StyleManager
    Friend WithEvents FlowLayoutPanel1 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents LabelX2 As DevComponents.DotNetBar.LabelX
    Friend WithEvents ename As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents LabelX3 As DevComponents.DotNetBar.LabelX
    Friend WithEvents fenLei As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents LabelX4 As DevComponents.DotNetBar.LabelX
    Friend WithEvents authorizationDate As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents LabelX5 As DevComponents.DotNetBar.LabelX
    Friend WithEvents outDate As DevComponents.DotNetBar.Controls.TextBoxX
End Class
