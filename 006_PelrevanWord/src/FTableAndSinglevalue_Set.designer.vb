<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FTableAndSinglevalue_Set
    Inherits DevComponents.DotNetBar.Office2007Form

    Public Sub New()
        InitializeComponent()
    End Sub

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

    Friend WithEvents _mainLayout As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents _titleLabel As DevComponents.DotNetBar.LabelX
    Friend WithEvents _subtitleLabel As DevComponents.DotNetBar.LabelX
    Friend WithEvents _tableWidthInput As DevComponents.Editors.DoubleInput
    Friend WithEvents _thirdLabel As DevComponents.DotNetBar.LabelX
    Friend WithEvents _ninthLabel As DevComponents.DotNetBar.LabelX
    Friend WithEvents LabelX11 As DevComponents.DotNetBar.LabelX
    Friend WithEvents _seventhLabel As DevComponents.DotNetBar.LabelX
    Friend WithEvents _maxColumnsInput As DevComponents.Editors.IntegerInput
    Friend WithEvents _eighthLabel As DevComponents.DotNetBar.LabelX
    Friend WithEvents _layoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents _layoutPanel3 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents _fourteenthLabel As DevComponents.DotNetBar.LabelX
    Friend WithEvents _settingsTabs As Norneto.Windows.Forms.TabControl
    Friend WithEvents _actionButton As DevComponents.DotNetBar.ButtonX
    Friend WithEvents _styleManager As DevComponents.DotNetBar.StyleManager
    Friend WithEvents _tableWidthStyleBox As System.Windows.Forms.ComboBox
    Friend WithEvents _distributeWidthCheck As Norneto.Windows.Forms.CheckBox
    Friend WithEvents _undoCheck As Norneto.Windows.Forms.CheckBox
    Friend WithEvents _updateSingleValueCheck As Norneto.Windows.Forms.CheckBox
    Friend WithEvents _unlinkTableCheck As Norneto.Windows.Forms.CheckBox
    Friend WithEvents _unlinkSingleValueCheck As Norneto.Windows.Forms.CheckBox
    Friend WithEvents _unlinkAllCheck As Norneto.Windows.Forms.CheckBox
    Friend WithEvents ShowExcelSelector As Norneto.Windows.Forms.CheckBox
    Friend WithEvents _changePathCheck As Norneto.Windows.Forms.CheckBox
    Friend WithEvents _explanationCheck As Norneto.Windows.Forms.CheckBox
    Friend WithEvents _toolTip As System.Windows.Forms.ToolTip
    Friend WithEvents _fifteenthLabel As DevComponents.DotNetBar.LabelX
    Friend WithEvents _oneValueChangeCheck As Norneto.Windows.Forms.CheckBox
    Friend WithEvents _operationBox As System.Windows.Forms.ComboBox
    Friend WithEvents _decimalsInput As DevComponents.Editors.IntegerInput
    Friend WithEvents _sixteenthLabel As DevComponents.DotNetBar.LabelX
    Friend WithEvents _operatValueBox As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents _fastUpdateCheck As Norneto.Windows.Forms.CheckBox
    Friend WithEvents _saveJsonCheck As Norneto.Windows.Forms.CheckBox
    Friend WithEvents _fourthLabel As DevComponents.DotNetBar.LabelX
    Friend WithEvents _setCellFormatCheck As Norneto.Windows.Forms.CheckBox
End Class
