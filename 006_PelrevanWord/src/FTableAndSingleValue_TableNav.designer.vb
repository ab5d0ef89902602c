<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FTableAndSingleValue_TableNav
    Inherits DevComponents.DotNetBar.Office2007Form

    'Form 重写 Dispose，以清理组件列表。
    <System.Diagnostics.DebuggerNonUserCode()> _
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
    Friend WithEvents ToolTip1 As ToolTip
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents ButtonX1 As DevComponents.DotNetBar.ButtonX
    Friend WithEvents LabelX1 As DevComponents.DotNetBar.LabelX
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents UC_Navigation1 As UC_Navigation
    Friend WithEvents UC_Navigation2 As UC_Navigation

    Friend WithEvents NumericUpDown1 As Norneto.Windows.Forms.NumericUpDown
    Friend WithEvents AutoScrollButton As DevComponents.DotNetBar.ButtonX
    Friend WithEvents SearchTextBox As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents FieldNavigation As UC_Navigation
    Friend WithEvents ResultTextBox As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents TreeView1 As TreeView
    Friend WithEvents SearchTable As Norneto.Windows.Forms.RadioButton
    Friend WithEvents SearchDanzhi As Norneto.Windows.Forms.RadioButton

    Private _mouseMoveHandler As CMouseMove
    Private _timer As System.Windows.Forms.Timer
    Private _isLoaded As Boolean = False


    Public Sub New()
        InitializeComponent()
    End Sub
End Class
