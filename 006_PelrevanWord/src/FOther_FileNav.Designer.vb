<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FOther_FileNav
    Inherits DevComponents.DotNetBar.Office2007Form

    'Dialog overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: the Windows Form Designer requires the following procedure
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FOther_FileNav))
        Me.StyleManager1 = New DevComponents.DotNetBar.StyleManager(Me.components)
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.FileNavTree = New System.Windows.Forms.TreeView()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.SuspendLayout()
        '
        'StyleManager1
        '
        Me.StyleManager1.ManagerStyle = DevComponents.DotNetBar.eStyle.OfficeMobile2014
        Me.StyleManager1.MetroColorParameters = New DevComponents.DotNetBar.Metro.ColorTables.MetroColorGeneratorParameters(System.Drawing.Color.White, System.Drawing.Color.SteelBlue)
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.AddRange(Enumerable.Repeat(Of Image)(New Bitmap(16, 16), 3).ToArray()) ' The images are not shipped: blank placeholders, one per key below.
        Me.ImageList1.Images.SetKeyName(0, "")
        Me.ImageList1.Images.SetKeyName(1, "")
        Me.ImageList1.Images.SetKeyName(2, "")
        '
        'FileNavTree
        '
        Me.FileNavTree.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.FileNavTree.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FileNavTree.ImageIndex = 1
        Me.FileNavTree.ImageList = Me.ImageList1
        Me.FileNavTree.Indent = 14
        Me.FileNavTree.ItemHeight = 24
        Me.FileNavTree.Location = New System.Drawing.Point(0, 0)
        Me.FileNavTree.Name = "FileNavTree"
        Me.FileNavTree.SelectedImageIndex = 0
        Me.FileNavTree.ShowNodeToolTips = True
        Me.FileNavTree.Size = New System.Drawing.Size(267, 751)
        Me.FileNavTree.TabIndex = 0
        '
        'FOther_FileNav
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(120.0!, 120.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(267, 751)
        Me.Controls.Add(Me.FileNavTree)
        Me.DoubleBuffered = True
        Me.EnableGlass = False
        Me.Font = New System.Drawing.Font("新宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ForeColor = System.Drawing.Color.DodgerBlue
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.SizableToolWindow
        Me.MaximizeBox = False
        Me.Name = "FOther_FileNav"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.Text = "自管文档"
        Me.TopMost = True
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents StyleManager1 As DevComponents.DotNetBar.StyleManager
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents FileNavTree As System.Windows.Forms.TreeView
    Friend WithEvents ToolTip1 As ToolTip
End Class
