<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class UC_Navigation
    Inherits System.Windows.Forms.UserControl

    'UserControl 重写 Dispose，以清理组件列表。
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

    '注意:  以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。  
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.FirstButton = New DevComponents.DotNetBar.ButtonX()
        Me.StyleManager1 = New DevComponents.DotNetBar.StyleManager(Me.components)
        Me.PrevButton = New DevComponents.DotNetBar.ButtonX()
        Me.NextButton = New DevComponents.DotNetBar.ButtonX()
        Me.LastButton = New DevComponents.DotNetBar.ButtonX()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 4
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.LastButton, 3, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.NextButton, 2, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.FirstButton, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.PrevButton, 1, 0)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(159, 40)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'FirstButton
        '
        Me.FirstButton.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.FirstButton.ColorTable = DevComponents.DotNetBar.eButtonColor.Magenta
        Me.FirstButton.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FirstButton.Location = New System.Drawing.Point(3, 3)
        Me.FirstButton.Name = "FirstButton"
        Me.FirstButton.Size = New System.Drawing.Size(33, 34)
        Me.FirstButton.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2016
        Me.FirstButton.Symbol = ChrW(61954)
        Me.FirstButton.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        Me.FirstButton.SymbolSize = 14.0!
        Me.FirstButton.TabIndex = 0
        '
        'StyleManager1
        '
        Me.StyleManager1.ManagerStyle = DevComponents.DotNetBar.eStyle.Metro
        Me.StyleManager1.MetroColorParameters = New DevComponents.DotNetBar.Metro.ColorTables.MetroColorGeneratorParameters(System.Drawing.Color.White, System.Drawing.Color.SteelBlue)
        '
        'PrevButton
        '
        Me.PrevButton.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.PrevButton.ColorTable = DevComponents.DotNetBar.eButtonColor.Magenta
        Me.PrevButton.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PrevButton.Location = New System.Drawing.Point(42, 3)
        Me.PrevButton.Name = "PrevButton"
        Me.PrevButton.Size = New System.Drawing.Size(33, 34)
        Me.PrevButton.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2016
        Me.PrevButton.Symbol = ""
        Me.PrevButton.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        Me.PrevButton.SymbolSize = 14.0!
        Me.PrevButton.TabIndex = 1
        '
        'NextButton
        '
        Me.NextButton.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.NextButton.ColorTable = DevComponents.DotNetBar.eButtonColor.Magenta
        Me.NextButton.Dock = System.Windows.Forms.DockStyle.Fill
        Me.NextButton.Location = New System.Drawing.Point(81, 3)
        Me.NextButton.Name = "NextButton"
        Me.NextButton.Size = New System.Drawing.Size(33, 34)
        Me.NextButton.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2016
        Me.NextButton.Symbol = ""
        Me.NextButton.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        Me.NextButton.SymbolSize = 14.0!
        Me.NextButton.TabIndex = 2
        '
        'LastButton
        '
        Me.LastButton.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.LastButton.ColorTable = DevComponents.DotNetBar.eButtonColor.Magenta
        Me.LastButton.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LastButton.Location = New System.Drawing.Point(120, 3)
        Me.LastButton.Name = "LastButton"
        Me.LastButton.Size = New System.Drawing.Size(36, 34)
        Me.LastButton.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2016
        Me.LastButton.Symbol = ""
        Me.LastButton.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        Me.LastButton.SymbolSize = 14.0!
        Me.LastButton.TabIndex = 3
        '
        'UC_Navigation
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Transparent
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Name = "UC_Navigation"
        Me.Size = New System.Drawing.Size(159, 40)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents FirstButton As DevComponents.DotNetBar.ButtonX
    Friend WithEvents LastButton As DevComponents.DotNetBar.ButtonX
    Friend WithEvents NextButton As DevComponents.DotNetBar.ButtonX
    Friend WithEvents PrevButton As DevComponents.DotNetBar.ButtonX
    Friend WithEvents StyleManager1 As DevComponents.DotNetBar.StyleManager
End Class
