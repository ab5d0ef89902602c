<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class ADXWordTaskPane_TableArgumentSet
    Inherits AddinExpress.WD.ADXWordTaskPane

    'Required by the Windows Form Designer
    Private _components As System.ComponentModel.IContainer

    Friend WithEvents ToolBar As DevComponents.DotNetBar.Bar
    Friend WithEvents RefreshTableSet As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ExcelJdsButton As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents WordTitleButton As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents StyleManager1 As DevComponents.DotNetBar.StyleManager
    Friend WithEvents ListBoxAdv1 As DevComponents.DotNetBar.ListBoxAdv
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents LabelX1 As DevComponents.DotNetBar.LabelX
    Friend WithEvents LabelX2 As DevComponents.DotNetBar.LabelX
    Friend WithEvents LabelX3 As DevComponents.DotNetBar.LabelX
    Friend WithEvents LabelX4 As DevComponents.DotNetBar.LabelX
    Friend WithEvents LabelX5 As DevComponents.DotNetBar.LabelX
    Friend WithEvents ReptTableTitle As Norneto.Windows.Forms.CheckBox
    Friend WithEvents UpdateHeaderSet As Norneto.Windows.Forms.CheckBox
    Friend WithEvents SortColSet As Norneto.Windows.Forms.CheckBox
    Friend WithEvents SortColIndex As DevComponents.Editors.IntegerInput
    Friend WithEvents SortStyle2 As System.Windows.Forms.ComboBox
    Friend WithEvents AfterDir As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents AfterBook As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents AfterSheet As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents AfterJds As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents BlankColIndex As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents ToolTip4 As System.Windows.Forms.ToolTip
    Friend WithEvents ExcelExistPathtip As DevComponents.DotNetBar.LabelX
    Friend WithEvents Tip As DevComponents.DotNetBar.LabelX
    Friend WithEvents ExpandablePanel1 As DevComponents.DotNetBar.ExpandablePanel
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents AddRow As DevComponents.DotNetBar.ButtonX
    Friend WithEvents ToZidingyiStyle As Norneto.Windows.Forms.CheckBox
    Friend WithEvents Report1 As Reporting.Report
    Friend WithEvents LabelX6 As DevComponents.DotNetBar.LabelX

    Private _blankColIndexText As String
    Private _afterJdsText As String
    Private _afterSheetText As String
    Private _afterBookText As String

    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso _components IsNot Nothing Then
            _components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
End Class
