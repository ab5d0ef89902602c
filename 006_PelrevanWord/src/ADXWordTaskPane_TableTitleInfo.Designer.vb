<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ADXWordTaskPane_TableTitleInfo
    Inherits AddinExpress.WD.ADXWordTaskPane

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ADXWordTaskPane_TableTitleInfo))
        Me.AdvTree1 = New DevComponents.AdvTree.AdvTree()
        Me.ColumnHeader1 = New DevComponents.AdvTree.ColumnHeader()
        Me.ColumnHeader2 = New DevComponents.AdvTree.ColumnHeader()
        Me.ColumnHeader3 = New DevComponents.AdvTree.ColumnHeader()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.刷新ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ziduanbiaonode = New DevComponents.AdvTree.Node()
        Me.zidingyinode = New DevComponents.AdvTree.Node()
        Me.nosetnode = New DevComponents.AdvTree.Node()
        Me.NodeConnector1 = New DevComponents.AdvTree.NodeConnector()
        Me.ElementStyle1 = New DevComponents.DotNetBar.ElementStyle()
        CType(Me.AdvTree1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'AdvTree1
        '
        Me.AdvTree1.AccessibleRole = System.Windows.Forms.AccessibleRole.Outline
        Me.AdvTree1.BackColor = System.Drawing.SystemColors.Window
        Me.AdvTree1.BackgroundStyle.Class = "TreeBorderKey"
        Me.AdvTree1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.AdvTree1.Columns.Add(Me.ColumnHeader1)
        Me.AdvTree1.Columns.Add(Me.ColumnHeader2)
        Me.AdvTree1.Columns.Add(Me.ColumnHeader3)
        Me.AdvTree1.ContextMenuStrip = Me.ContextMenuStrip1
        Me.AdvTree1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.AdvTree1.Font = New System.Drawing.Font("", 8.0!)
        Me.AdvTree1.LicenseKey = "YOUR-DOTNETBAR-LICENSE-KEY"
        Me.AdvTree1.Location = New System.Drawing.Point(0, 0)
        Me.AdvTree1.Name = "AdvTree1"
        Me.AdvTree1.Nodes.AddRange(New DevComponents.AdvTree.Node() {Me.ziduanbiaonode, Me.zidingyinode, Me.nosetnode})
        Me.AdvTree1.NodesConnector = Me.NodeConnector1
        Me.AdvTree1.NodeStyle = Me.ElementStyle1
        Me.AdvTree1.PathSeparator = ";"
        Me.AdvTree1.Size = New System.Drawing.Size(338, 847)
        Me.AdvTree1.Styles.Add(Me.ElementStyle1)
        Me.AdvTree1.TabIndex = 0
        Me.AdvTree1.Text = "AdvTree1"
        Me.AdvTree1.TileGroupLineColor = System.Drawing.Color.Gainsboro
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Editable = False
        Me.ColumnHeader1.Name = "ColumnHeader1"
        Me.ColumnHeader1.SortDirection = DevComponents.AdvTree.eSortDirection.Ascending
        Me.ColumnHeader1.Text = ""
        Me.ColumnHeader1.Width.Absolute = 100
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Editable = False
        Me.ColumnHeader2.Name = "ColumnHeader2"
        Me.ColumnHeader2.Text = ""
        Me.ColumnHeader2.Width.Absolute = 150
        '
        'ColumnHeader3
        '
        Me.ColumnHeader3.Editable = False
        Me.ColumnHeader3.Name = "ColumnHeader3"
        Me.ColumnHeader3.Text = ""
        Me.ColumnHeader3.Width.Absolute = 60
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.刷新ToolStripMenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(113, 30)
        '
        '刷新ToolStripMenuItem
        '
        Me.刷新ToolStripMenuItem.Image = DefaultValues.DataSource.RefreshImage
        Me.刷新ToolStripMenuItem.Name = "刷新ToolStripMenuItem"
        Me.刷新ToolStripMenuItem.Size = New System.Drawing.Size(112, 26)
        Me.刷新ToolStripMenuItem.Text = "刷新"
        '
        'ziduanbiaonode
        '
        Me.ziduanbiaonode.Expanded = True
        Me.ziduanbiaonode.Image = DefaultValues.DataSource.FieldTableImage
        Me.ziduanbiaonode.Name = "ziduanbiaonode"
        Me.ziduanbiaonode.Text = ""
        '
        'zidingyinode
        '
        Me.zidingyinode.Expanded = True
        Me.zidingyinode.Image = DefaultValues.DataSource.自定义
        Me.zidingyinode.Name = "zidingyinode"
        Me.zidingyinode.Text = ""
        '
        'nosetnode
        '
        Me.nosetnode.Expanded = True
        Me.nosetnode.Image = DefaultValues.DataSource.NotSetImage
        Me.nosetnode.Name = "nosetnode"
        Me.nosetnode.Text = ""
        '
        'NodeConnector1
        '
        Me.NodeConnector1.LineColor = System.Drawing.SystemColors.ControlText
        '
        'ElementStyle1
        '
        Me.ElementStyle1.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ElementStyle1.Name = "ElementStyle1"
        Me.ElementStyle1.TextColor = System.Drawing.SystemColors.ControlText
        '
        'ADXWordTaskPane_TableTitleInfo
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(120.0!, 120.0!)
        Me.ClientSize = New System.Drawing.Size(338, 847)
        Me.Controls.Add(Me.AdvTree1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(0, 0)
        Me.Name = "ADXWordTaskPane_TableTitleInfo"
        Me.Text = ""
        CType(Me.AdvTree1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents AdvTree1 As DevComponents.AdvTree.AdvTree
    Friend WithEvents ziduanbiaonode As DevComponents.AdvTree.Node
    Friend WithEvents NodeConnector1 As DevComponents.AdvTree.NodeConnector
    Friend WithEvents ElementStyle1 As DevComponents.DotNetBar.ElementStyle
    Friend WithEvents ColumnHeader1 As DevComponents.AdvTree.ColumnHeader
    Friend WithEvents ColumnHeader2 As DevComponents.AdvTree.ColumnHeader
    Friend WithEvents ColumnHeader3 As DevComponents.AdvTree.ColumnHeader
    Friend WithEvents zidingyinode As DevComponents.AdvTree.Node
    Friend WithEvents nosetnode As DevComponents.AdvTree.Node
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents 刷新ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
End Class
