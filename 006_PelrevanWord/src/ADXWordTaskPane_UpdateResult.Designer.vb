<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ADXWordTaskPane_UpdateResult
    Inherits AddinExpress.WD.ADXWordTaskPane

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

    'Required by the Component Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Component Designer
    'It can be modified using the Component Designer.  Do not modify it
    'using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ADXWordTaskPane_UpdateResult))
        Dim TreeNode1 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("图片", 1, 1)
        Dim TreeNode2 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("表格", 4, 4)
        Dim TreeNode3 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("文本内容", 2, 2)
        Dim TreeNode4 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("其他信息", 3, 3)
        Dim TreeNode5 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("插入表格", 5, 5)
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.TextBoxX1 = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.ExpandableCaptionPanel1 = New LiuZhenHong.Controls.WFNew.ExpandableCaptionPanel()
        Me.TreeView1 = New System.Windows.Forms.TreeView()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.Excel区域ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExpandableCaptionPanel1.SuspendLayout()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.Images.AddRange(Enumerable.Repeat(Of Image)(New Bitmap(16, 16), 8).ToArray()) ' The images are not shipped: blank placeholders, one per key below.
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "mdi-leaf-24x24.ico")
        Me.ImageList1.Images.SetKeyName(1, "1031.ico")
        Me.ImageList1.Images.SetKeyName(2, "4360_TX-16x16.png")
        Me.ImageList1.Images.SetKeyName(3, "5387_MEDIA-16x16.png")
        Me.ImageList1.Images.SetKeyName(4, "工程用表.png")
        Me.ImageList1.Images.SetKeyName(5, "表格拆分-16x16.png")
        Me.ImageList1.Images.SetKeyName(6, "mdi-table-edit-16x16.png")
        Me.ImageList1.Images.SetKeyName(7, "2231-Documents.png")
        '
        'TextBoxX1
        '
        Me.TextBoxX1.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.TextBoxX1.Border.Class = "TextBoxBorder"
        Me.TextBoxX1.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.TextBoxX1.DisabledBackColor = System.Drawing.Color.White
        Me.TextBoxX1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBoxX1.Font = New System.Drawing.Font("微软雅黑", 8.0!)
        Me.TextBoxX1.ForeColor = System.Drawing.Color.Black
        Me.TextBoxX1.Location = New System.Drawing.Point(1, 22)
        Me.TextBoxX1.Multiline = True
        Me.TextBoxX1.Name = "TextBoxX1"
        Me.TextBoxX1.PreventEnterBeep = True
        Me.TextBoxX1.ReadOnly = True
        Me.TextBoxX1.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TextBoxX1.Size = New System.Drawing.Size(275, 156)
        Me.TextBoxX1.TabIndex = 3
        Me.TextBoxX1.Text = resources.GetString("TextBoxX1.Text")
        '
        'ExpandableCaptionPanel1
        '
        Me.ExpandableCaptionPanel1.Controls.Add(Me.TextBoxX1)
        Me.ExpandableCaptionPanel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.ExpandableCaptionPanel1.eExpandButtonStyle = LiuZhenHong.Controls.WFNew.ExpandButtonStyle.箭头
        Me.ExpandableCaptionPanel1.Font = New System.Drawing.Font("微软雅黑", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ExpandableCaptionPanel1.Image = Nothing
        Me.ExpandableCaptionPanel1.Location = New System.Drawing.Point(0, 0)
        Me.ExpandableCaptionPanel1.Name = "ExpandableCaptionPanel1"
        Me.ExpandableCaptionPanel1.Padding = New System.Windows.Forms.Padding(0)
        Me.ExpandableCaptionPanel1.ShowCloseButton = False
        Me.ExpandableCaptionPanel1.ShowTreeNodeButton = True
        Me.ExpandableCaptionPanel1.Size = New System.Drawing.Size(277, 179)
        Me.ExpandableCaptionPanel1.TabIndex = 6
        Me.ExpandableCaptionPanel1.Text = "更新日志"
        '
        'TreeView1
        '
        Me.TreeView1.ContextMenuStrip = Me.ContextMenuStrip1
        Me.TreeView1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TreeView1.Font = New System.Drawing.Font("微软雅黑", 9.0!)
        Me.TreeView1.ImageIndex = 0
        Me.TreeView1.ImageList = Me.ImageList1
        Me.TreeView1.Location = New System.Drawing.Point(0, 179)
        Me.TreeView1.Name = "TreeView1"
        TreeNode1.ImageIndex = 1
        TreeNode1.Name = "图片"
        TreeNode1.SelectedImageIndex = 1
        TreeNode1.Tag = ""
        TreeNode1.Text = "图片"
        TreeNode1.ToolTipText = "图片"
        TreeNode2.ImageIndex = 4
        TreeNode2.Name = "表格"
        TreeNode2.SelectedImageIndex = 4
        TreeNode2.Text = "表格"
        TreeNode2.ToolTipText = "表格"
        TreeNode3.ImageIndex = 2
        TreeNode3.Name = "文本内容"
        TreeNode3.SelectedImageIndex = 2
        TreeNode3.Text = "文本内容"
        TreeNode3.ToolTipText = "文本内容"
        TreeNode4.ImageIndex = 3
        TreeNode4.Name = "其他信息"
        TreeNode4.SelectedImageIndex = 3
        TreeNode4.Text = "其他信息"
        TreeNode4.ToolTipText = "其他信息"
        TreeNode5.ImageIndex = 5
        TreeNode5.Name = "图片"
        TreeNode5.SelectedImageIndex = 5
        TreeNode5.Text = "插入表格"
        TreeNode5.ToolTipText = "插入表格"
        Me.TreeView1.Nodes.AddRange(New System.Windows.Forms.TreeNode() {TreeNode1, TreeNode2, TreeNode3, TreeNode4, TreeNode5})
        Me.TreeView1.SelectedImageIndex = 0
        Me.TreeView1.Size = New System.Drawing.Size(277, 443)
        Me.TreeView1.TabIndex = 7
        '
        'ToolTip1
        '
        Me.ToolTip1.IsBalloon = True
        Me.ToolTip1.ToolTipIcon = System.Windows.Forms.ToolTipIcon.Info
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Excel区域ToolStripMenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(215, 58)
        '
        'Excel区域ToolStripMenuItem
        '
        Me.Excel区域ToolStripMenuItem.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Excel区域ToolStripMenuItem.Image = CType(DefaultValues.DataSource.GetMenuImage(), System.Drawing.Image)
        Me.Excel区域ToolStripMenuItem.Name = "Excel区域ToolStripMenuItem"
        Me.Excel区域ToolStripMenuItem.Size = New System.Drawing.Size(214, 26)
        Me.Excel区域ToolStripMenuItem.Text = "Excel区域"
        '
        'ADXWordTaskPane_UpdateResult
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(120.0!, 120.0!)
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(277, 622)
        Me.Controls.Add(Me.TreeView1)
        Me.Controls.Add(Me.ExpandableCaptionPanel1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(0, 0)
        Me.Name = "ADXWordTaskPane_UpdateResult"
        Me.Text = "更新日志"
        Me.ExpandableCaptionPanel1.ResumeLayout(False)
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents TextBoxX1 As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents ExpandableCaptionPanel1 As LiuZhenHong.Controls.WFNew.ExpandableCaptionPanel
    Friend WithEvents TreeView1 As System.Windows.Forms.TreeView
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents Excel区域ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem

End Class
