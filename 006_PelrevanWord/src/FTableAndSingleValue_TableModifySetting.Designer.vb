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
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel

    Friend WithEvents TableLayoutPanel4 As System.Windows.Forms.TableLayoutPanel

    Friend WithEvents BeforeDirBox As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents Label2 As DevComponents.DotNetBar.LabelX
    Friend WithEvents Label4 As DevComponents.DotNetBar.LabelX
    Friend WithEvents Label5 As DevComponents.DotNetBar.LabelX
    Friend WithEvents Label6 As DevComponents.DotNetBar.LabelX
    Friend WithEvents BeforeBookBox As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents BeforeSheetBox As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents BeforeJdsBox As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents Label7 As DevComponents.DotNetBar.LabelX
    Friend WithEvents Label8 As DevComponents.DotNetBar.LabelX
    Friend WithEvents Label9 As DevComponents.DotNetBar.LabelX
    Friend WithEvents Label1 As DevComponents.DotNetBar.LabelX
    Friend WithEvents Label3 As DevComponents.DotNetBar.LabelX
    Friend WithEvents ListBox1 As DevComponents.DotNetBar.ListBoxAdv
    Friend WithEvents ExcelExistPathLabel As DevComponents.DotNetBar.LabelX
    Friend WithEvents TipLabel As DevComponents.DotNetBar.LabelX
    Friend WithEvents RefreshTableButton As DevComponents.DotNetBar.ButtonX
    Friend WithEvents ExcelJdsButton As DevComponents.DotNetBar.ButtonX
    Friend WithEvents WordTitleButton As DevComponents.DotNetBar.ButtonX
    Friend WithEvents SortColIndex As DevComponents.Editors.IntegerInput
    Friend WithEvents BlankColIndexBox As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents AfterDirBox As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents AfterBookBox As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents AfterJdsBox As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents AfterSheetBox As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents AddRowButton As DevComponents.DotNetBar.ButtonX
    Friend WithEvents ToCustomStyleCheck As Norneto.Windows.Forms.CheckBox
    Friend WithEvents TableLayoutPanel3 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents SortColCheck As Norneto.Windows.Forms.CheckBox
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents SortStyle As System.Windows.Forms.ComboBox
    Friend WithEvents UpdateHeaderCheck As Norneto.Windows.Forms.CheckBox
    Friend WithEvents ReptTableTitleCheck As Norneto.Windows.Forms.CheckBox
    Friend WithEvents Report1 As Reporting.Report
    Friend WithEvents NotifyIcon1 As System.Windows.Forms.NotifyIcon
End Class
