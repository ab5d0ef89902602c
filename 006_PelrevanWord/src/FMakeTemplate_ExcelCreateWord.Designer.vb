<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FMakeTemplate_ExcelCreateWord
    Inherits DevComponents.DotNetBar.Office2007Form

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

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FMakeTemplate_ExcelCreateWord))
        Me.StyleManager1 = New DevComponents.DotNetBar.StyleManager(Me.components)
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.ExcelFileText = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.TextBoxX2 = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.StartDo = New DevComponents.DotNetBar.ButtonX()
        Me.Tip = New DevComponents.DotNetBar.LabelX()
        Me.SelectAll = New Norneto.Windows.Forms.CheckBox()
        Me.SheetnameText = New System.Windows.Forms.CheckedListBox()
        Me.NumericUpDown1 = New System.Windows.Forms.NumericUpDown()
        Me.labelx3 = New DevComponents.DotNetBar.LabelX()
        Me.AddPar = New Norneto.Windows.Forms.CheckBox()
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.NumericUpDown1, System.ComponentModel.ISupportInitialize).BeginInit()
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
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 175.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 209.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 102.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.ExcelFileText, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.TextBoxX2, 0, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.StartDo, 3, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.Tip, 0, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.SelectAll, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.SheetnameText, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.NumericUpDown1, 3, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.labelx3, 2, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.AddPar, 2, 2)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 6
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 34.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 229.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 34.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 34.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 42.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(603, 540)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'ExcelFileText
        '
        Me.ExcelFileText.BackColor = System.Drawing.Color.White
        Me.ExcelFileText.Border.Class = "TextBoxBorder"
        Me.ExcelFileText.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ExcelFileText.ButtonCustom.Symbol = ""
        Me.ExcelFileText.ButtonCustom.SymbolColor = System.Drawing.Color.Green
        Me.ExcelFileText.ButtonCustom.Visible = True
        Me.TableLayoutPanel1.SetColumnSpan(Me.ExcelFileText, 4)
        Me.ExcelFileText.DisabledBackColor = System.Drawing.Color.White
        Me.ExcelFileText.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ExcelFileText.ForeColor = System.Drawing.Color.Black
        Me.ExcelFileText.Location = New System.Drawing.Point(3, 3)
        Me.ExcelFileText.Name = "ExcelFileText"
        Me.ExcelFileText.PreventEnterBeep = True
        Me.ExcelFileText.Size = New System.Drawing.Size(597, 27)
        Me.ExcelFileText.TabIndex = 1
        Me.ExcelFileText.WatermarkText = ""
        '
        'TextBoxX2
        '
        Me.TextBoxX2.BackColor = System.Drawing.Color.White
        Me.TextBoxX2.Border.Class = "TextBoxBorder"
        Me.TextBoxX2.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.TableLayoutPanel1.SetColumnSpan(Me.TextBoxX2, 4)
        Me.TextBoxX2.DisabledBackColor = System.Drawing.Color.White
        Me.TextBoxX2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBoxX2.ForeColor = System.Drawing.Color.Black
        Me.TextBoxX2.Location = New System.Drawing.Point(3, 334)
        Me.TextBoxX2.Multiline = True
        Me.TextBoxX2.Name = "TextBoxX2"
        Me.TextBoxX2.PreventEnterBeep = True
        Me.TextBoxX2.ReadOnly = True
        Me.TextBoxX2.Size = New System.Drawing.Size(597, 161)
        Me.TextBoxX2.TabIndex = 5
        Me.TextBoxX2.Text = resources.GetString("TextBoxX2.Text")
        '
        'StartDo
        '
        Me.StartDo.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.StartDo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.StartDo.Location = New System.Drawing.Point(504, 501)
        Me.StartDo.Name = "StartDo"
        Me.StartDo.Size = New System.Drawing.Size(96, 36)
        Me.StartDo.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.StartDo.Symbol = ""
        Me.StartDo.SymbolSize = 12.0!
        Me.StartDo.TabIndex = 4
        Me.StartDo.Text = ""
        '
        'Tip
        '
        Me.Tip.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Tip.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Tip.Location = New System.Drawing.Point(3, 501)
        Me.Tip.Name = "Tip"
        Me.Tip.Size = New System.Drawing.Size(111, 36)
        Me.Tip.TabIndex = 7
        Me.Tip.Text = ""
        Me.Tip.Visible = False
        '
        'SelectAll
        '
        Me.SelectAll.AutoSize = True
        Me.SelectAll.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SelectAll.Location = New System.Drawing.Point(3, 266)
        Me.SelectAll.Name = "SelectAll"
        Me.SelectAll.Size = New System.Drawing.Size(111, 28)
        Me.SelectAll.TabIndex = 19
        Me.SelectAll.Text = ""
        '
        'SheetnameText
        '
        Me.TableLayoutPanel1.SetColumnSpan(Me.SheetnameText, 4)
        Me.SheetnameText.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SheetnameText.FormattingEnabled = True
        Me.SheetnameText.Location = New System.Drawing.Point(3, 37)
        Me.SheetnameText.Name = "SheetnameText"
        Me.SheetnameText.Size = New System.Drawing.Size(597, 223)
        Me.SheetnameText.TabIndex = 20
        '
        'NumericUpDown1
        '
        Me.NumericUpDown1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.NumericUpDown1.Location = New System.Drawing.Point(504, 300)
        Me.NumericUpDown1.Maximum = New Decimal(New Integer() {10, 0, 0, 0})
        Me.NumericUpDown1.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.NumericUpDown1.Name = "NumericUpDown1"
        Me.NumericUpDown1.Size = New System.Drawing.Size(96, 27)
        Me.NumericUpDown1.TabIndex = 22
        Me.NumericUpDown1.Value = New Decimal(New Integer() {2, 0, 0, 0})
        '
        'labelx3
        '
        Me.labelx3.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.labelx3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.labelx3.Location = New System.Drawing.Point(295, 300)
        Me.labelx3.Name = "labelx3"
        Me.labelx3.Size = New System.Drawing.Size(203, 28)
        Me.labelx3.TabIndex = 23
        Me.labelx3.Text = ""
        '
        'AddPar
        '
        Me.AddPar.AutoSize = True
        Me.AddPar.Checked = True
        Me.AddPar.CheckState = System.Windows.Forms.CheckState.Checked
        Me.AddPar.Dock = System.Windows.Forms.DockStyle.Fill
        Me.AddPar.Location = New System.Drawing.Point(295, 266)
        Me.AddPar.Name = "AddPar"
        Me.AddPar.Size = New System.Drawing.Size(203, 28)
        Me.AddPar.TabIndex = 21
        Me.AddPar.Text = ""
        '
        'FMakeTemplate_ExcelCreateWord
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(120.0!, 120.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(603, 540)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.DoubleBuffered = True
        Me.EnableGlass = False
        Me.Font = New System.Drawing.Font("", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FMakeTemplate_ExcelCreateWord"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = ""
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        CType(Me.NumericUpDown1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents StyleManager1 As DevComponents.DotNetBar.StyleManager
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents ExcelFileText As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents StartDo As DevComponents.DotNetBar.ButtonX
    Friend WithEvents TextBoxX2 As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents Tip As DevComponents.DotNetBar.LabelX
    Friend WithEvents SelectAll As Norneto.Windows.Forms.CheckBox
    Friend WithEvents SheetnameText As System.Windows.Forms.CheckedListBox
    Friend WithEvents AddPar As Norneto.Windows.Forms.CheckBox
    Friend WithEvents labelx3 As DevComponents.DotNetBar.LabelX
    Friend WithEvents NumericUpDown1 As System.Windows.Forms.NumericUpDown
End Class
