<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FTableAndSingleValue_TableModifySetting
    Inherits DevComponents.DotNetBar.Office2007Form

    Public Sub New()
        InitializeComponent()
    End Sub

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

    Friend WithEvents StyleManager1 As DevComponents.DotNetBar.StyleManager
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel

    Friend WithEvents TableLayoutPanel4 As System.Windows.Forms.TableLayoutPanel

    Friend WithEvents Beforedir As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents LabelX2 As DevComponents.DotNetBar.LabelX
    Friend WithEvents LabelX4 As DevComponents.DotNetBar.LabelX
    Friend WithEvents LabelX5 As DevComponents.DotNetBar.LabelX
    Friend WithEvents LabelX6 As DevComponents.DotNetBar.LabelX
    Friend WithEvents BeforeBook As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents BeforeSheet As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents BeforeJds As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents LabelX7 As DevComponents.DotNetBar.LabelX
    Friend WithEvents LabelX8 As DevComponents.DotNetBar.LabelX
    Friend WithEvents LabelX9 As DevComponents.DotNetBar.LabelX
    Friend WithEvents LabelX1 As DevComponents.DotNetBar.LabelX
    Friend WithEvents LabelX3 As DevComponents.DotNetBar.LabelX
    Friend WithEvents ListBoxAdv1 As DevComponents.DotNetBar.ListBoxAdv
    Friend WithEvents ExcelExistPathtip As DevComponents.DotNetBar.LabelX
    Friend WithEvents Tip As DevComponents.DotNetBar.LabelX
    Friend WithEvents RefreshTableSet As DevComponents.DotNetBar.ButtonX
    Friend WithEvents SetExcelJds As DevComponents.DotNetBar.ButtonX
    Friend WithEvents SetWordTitle As DevComponents.DotNetBar.ButtonX
    Friend WithEvents SortColIndex As DevComponents.Editors.IntegerInput
    Friend WithEvents BlankColIndex As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents AfterDir As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents AfterBook As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents AfterJds As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents AfterSheet As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents AddRow As DevComponents.DotNetBar.ButtonX
    Friend WithEvents ToZidingyiStyle As Norneto.Windows.Forms.CheckBox
    Friend WithEvents TableLayoutPanel3 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents SortColSet As Norneto.Windows.Forms.CheckBox
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents SortStyle As System.Windows.Forms.ComboBox
    Friend WithEvents UpdateHeaderSet As Norneto.Windows.Forms.CheckBox
    Friend WithEvents ReptTableTitle As Norneto.Windows.Forms.CheckBox
    Friend WithEvents Report1 As Reporting.Report
    Friend WithEvents NotifyIcon1 As System.Windows.Forms.NotifyIcon
End Class
