<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class FFormat_TableBorderSet
    Inherits DevComponents.DotNetBar.Office2007Form

    'Form 重写 Dispose，以清理组件列表。
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso _components IsNot Nothing Then
                _components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows 窗体设计器所必需的
    Private _components As System.ComponentModel.IContainer

    Friend WithEvents StyleManager1 As DevComponents.DotNetBar.StyleManager
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents TabControl1 As Norneto.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As Norneto.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As Norneto.Windows.Forms.TabPage
    Friend WithEvents TableLayoutPanel2 As TableLayoutPanel
    Friend WithEvents DataGridView1 As DataGridView
    Friend WithEvents PictureBox1 As PictureBox
    Friend WithEvents CheckColor As Norneto.Windows.Forms.CheckBox
    Friend WithEvents CheckAll As Norneto.Windows.Forms.CheckBox
    Friend WithEvents SetBorderButton As DevComponents.DotNetBar.ButtonX
    Friend WithEvents ColorDialog1 As ColorDialog
    Friend WithEvents ColorLable As DevComponents.DotNetBar.LabelX
    Friend WithEvents Report1 As Reporting.Report
    Friend WithEvents NotifyIcon1 As NotifyIcon
    Friend WithEvents TipLabel As DevComponents.DotNetBar.LabelX
    Friend WithEvents ToolTip1 As ToolTip
    Friend WithEvents Column1 As DataGridViewTextBoxColumn
    Friend WithEvents Column2 As DataGridViewComboBoxColumn
    Friend WithEvents Column3 As DataGridViewComboBoxColumn
    Friend WithEvents Column4 As DataGridViewCheckBoxColumn
    Friend WithEvents FastSetBorder As DevComponents.DotNetBar.ButtonX

    Private ItemNames As String() = {"", "", "", "", "", "", "", ""}

    Public Sub New()
        InitializeComponent()
    End Sub
End Class
