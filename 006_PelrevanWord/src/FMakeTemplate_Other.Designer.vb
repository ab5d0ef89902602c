<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class FMakeTemplate_Other
    Inherits DevComponents.DotNetBar.Office2007Form

    'Form 重写 Dispose，以清理组件列表。
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing Then
                If Not (components Is Nothing) Then
                    components.Dispose()
                End If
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.StyleManager1 = New DevComponents.DotNetBar.StyleManager(Me.components)
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.LabelX1 = New DevComponents.DotNetBar.LabelX()
        Me.CloseBox = New DevComponents.DotNetBar.LabelX()
        Me.ItemPanel1 = New DevComponents.DotNetBar.ItemPanel()
        Me.DojiuQi = New DevComponents.DotNetBar.Metro.MetroTileItem()
        Me.ElraZo = New DevComponents.DotNetBar.Metro.MetroTileItem()
        Me.CopyjdsTo = New DevComponents.DotNetBar.Metro.MetroTileItem()
        Me.CreateWordFromExcel = New DevComponents.DotNetBar.Metro.MetroTileItem()
        Me.UpdateTemplate = New DevComponents.DotNetBar.Metro.MetroTileItem()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'StyleManager1
        '
        Me.StyleManager1.ManagerStyle = DevComponents.DotNetBar.eStyle.OfficeMobile2014
        Me.StyleManager1.MetroColorParameters = New DevComponents.DotNetBar.Metro.ColorTables.MetroColorGeneratorParameters(System.Drawing.Color.White, System.Drawing.Color.SteelBlue)
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.SteelBlue
        Me.Panel1.Controls.Add(Me.LabelX1)
        Me.Panel1.Controls.Add(Me.CloseBox)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(553, 33)
        Me.Panel1.TabIndex = 7
        '
        'LabelX1
        '
        Me.LabelX1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX1.Dock = System.Windows.Forms.DockStyle.Left
        Me.LabelX1.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelX1.Location = New System.Drawing.Point(0, 0)
        Me.LabelX1.Name = "LabelX1"
        Me.LabelX1.Size = New System.Drawing.Size(93, 33)
        Me.LabelX1.TabIndex = 0
        Me.LabelX1.Text = "选项设置"
        '
        'CloseBox
        '
        Me.CloseBox.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.CloseBox.Dock = System.Windows.Forms.DockStyle.Right
        Me.CloseBox.Location = New System.Drawing.Point(522, 0)
        Me.CloseBox.Name = "CloseBox"
        Me.CloseBox.Size = New System.Drawing.Size(31, 33)
        Me.CloseBox.Symbol = ""
        Me.CloseBox.SymbolColor = System.Drawing.Color.Maroon
        Me.CloseBox.SymbolSize = 11.0!
        Me.CloseBox.TabIndex = 1
        '
        'ItemPanel1
        '
        Me.ItemPanel1.AutoScroll = True
        Me.ItemPanel1.BackgroundStyle.Class = ""
        Me.ItemPanel1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ItemPanel1.ContainerControlProcessDialogKey = True
        Me.ItemPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ItemPanel1.DragDropSupport = True
        Me.ItemPanel1.Font = New System.Drawing.Font("微软雅黑", 10.0!)
        Me.ItemPanel1.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.DojiuQi, Me.ElraZo, Me.CopyjdsTo, Me.CreateWordFromExcel, Me.UpdateTemplate})
        Me.ItemPanel1.ItemSpacing = 2
        Me.ItemPanel1.LicenseKey = ""
        Me.ItemPanel1.Location = New System.Drawing.Point(0, 33)
        Me.ItemPanel1.MultiLine = True
        Me.ItemPanel1.Name = "ItemPanel1"
        Me.ItemPanel1.ReserveLeftSpace = False
        Me.ItemPanel1.ResizeItemsToFit = False
        Me.ItemPanel1.Size = New System.Drawing.Size(553, 344)
        Me.ItemPanel1.TabIndex = 8
        Me.ItemPanel1.Text = "ItemPanel1"
        '
        'DojiuQi
        '
        Me.DojiuQi.Name = "DojiuQi"
        Me.DojiuQi.SymbolColor = System.Drawing.Color.Empty
        Me.DojiuQi.TileColor = DevComponents.DotNetBar.Metro.eMetroTileColor.Green
        Me.DojiuQi.TileStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.DojiuQi.TitleText = "复制参数到Excel"
        Me.DojiuQi.TitleTextAlignment = System.Drawing.ContentAlignment.TopLeft
        Me.DojiuQi.TitleTextFont = New System.Drawing.Font("微软雅黑", 10.0!)
        Me.DojiuQi.Tooltip = "可以将参数复制到Excel表格中"
        '
        'ElraZo
        '
        Me.ElraZo.Name = "ElraZo"
        Me.ElraZo.SymbolColor = System.Drawing.Color.Empty
        Me.ElraZo.TileColor = DevComponents.DotNetBar.Metro.eMetroTileColor.Default
        Me.ElraZo.TileStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ElraZo.TitleText = "复制从项目表到分项表"
        Me.ElraZo.TitleTextAlignment = System.Drawing.ContentAlignment.TopLeft
        Me.ElraZo.TitleTextFont = New System.Drawing.Font("微软雅黑", 10.0!)
        Me.ElraZo.Tooltip = "将项目表的参数拷贝到分项表"
        '
        'CopyjdsTo
        '
        Me.CopyjdsTo.Name = "CopyjdsTo"
        Me.CopyjdsTo.SymbolColor = System.Drawing.Color.Empty
        Me.CopyjdsTo.TileColor = DevComponents.DotNetBar.Metro.eMetroTileColor.Default
        Me.CopyjdsTo.TileStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.CopyjdsTo.TitleText = "复制参数到Word"
        Me.CopyjdsTo.TitleTextAlignment = System.Drawing.ContentAlignment.TopLeft
        Me.CopyjdsTo.TitleTextFont = New System.Drawing.Font("微软雅黑", 10.0!)
        Me.CopyjdsTo.Tooltip = "将Excel表格里的参数复制到word中"
        '
        'UpdateTemplate
        '
        Me.UpdateTemplate.Name = "UpdateTemplate"
        Me.UpdateTemplate.SymbolColor = System.Drawing.Color.Empty
        Me.UpdateTemplate.TileColor = DevComponents.DotNetBar.Metro.eMetroTileColor.Default
        Me.UpdateTemplate.TileStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.UpdateTemplate.TitleText = "更新导入模板"
        Me.UpdateTemplate.TitleTextAlignment = System.Drawing.ContentAlignment.TopLeft
        Me.UpdateTemplate.Tooltip = "更新导入到模板"
        '
        'CreateWordFromExcel
        '
        Me.CreateWordFromExcel.Name = "CreateWordFromExcel"
        Me.CreateWordFromExcel.SymbolColor = System.Drawing.Color.Empty
        Me.CreateWordFromExcel.TileColor = DevComponents.DotNetBar.Metro.eMetroTileColor.Default
        Me.CreateWordFromExcel.TileStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.CreateWordFromExcel.TitleText = "通过Excel生成Word"
        Me.CreateWordFromExcel.TitleTextAlignment = System.Drawing.ContentAlignment.TopLeft
        Me.CreateWordFromExcel.Tooltip = "将Excel的参数生成word部分内容"
        '
        'FMakeTemplate_Other
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(120.0!, 120.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(553, 377)
        Me.Controls.Add(Me.ItemPanel1)
        Me.Controls.Add(Me.Panel1)
        Me.DoubleBuffered = True
        Me.EnableGlass = False
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FMakeTemplate_Other"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "选项设置"
        Me.TopMost = True
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents StyleManager1 As DevComponents.DotNetBar.StyleManager
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents LabelX1 As DevComponents.DotNetBar.LabelX
    Friend WithEvents CloseBox As DevComponents.DotNetBar.LabelX
    Friend WithEvents ItemPanel1 As DevComponents.DotNetBar.ItemPanel
    Friend WithEvents DojiuQi As DevComponents.DotNetBar.Metro.MetroTileItem
    Friend WithEvents ElraZo As DevComponents.DotNetBar.Metro.MetroTileItem
    Friend WithEvents CopyjdsTo As DevComponents.DotNetBar.Metro.MetroTileItem
    Friend WithEvents UpdateTemplate As DevComponents.DotNetBar.Metro.MetroTileItem
    Friend WithEvents CreateWordFromExcel As DevComponents.DotNetBar.Metro.MetroTileItem

End Class
