Partial Class FTableAndSinglevalue_Set
    Inherits DevComponents.DotNetBar.Office2007Form

    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents LabelX1 As DevComponents.DotNetBar.LabelX
    Friend WithEvents LabelX2 As DevComponents.DotNetBar.LabelX
    Friend WithEvents TableWidthcm As DevComponents.Editors.DoubleInput
    Friend WithEvents LabelX3 As DevComponents.DotNetBar.LabelX
    Friend WithEvents LabelX9 As DevComponents.DotNetBar.LabelX
    Friend WithEvents LabelX7 As DevComponents.DotNetBar.LabelX
    Friend WithEvents TableDistributeMaxColumns As DevComponents.Editors.IntegerInput
    Friend WithEvents LabelX8 As DevComponents.DotNetBar.LabelX
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel3 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents LabelX14 As DevComponents.DotNetBar.LabelX
    Friend WithEvents TabControl2 As Norneto.Windows.Forms.TabControl
    Friend WithEvents TabPage3 As Norneto.Windows.Forms.TabPage
    Friend WithEvents TabPage4 As Norneto.Windows.Forms.TabPage
    Friend WithEvents ButtonX1 As DevComponents.DotNetBar.ButtonX
    Friend WithEvents ComboItem1 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem2 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem3 As DevComponents.Editors.ComboItem
    Friend WithEvents StyleManager1 As DevComponents.DotNetBar.StyleManager
    Friend WithEvents TableWidthStyle As System.Windows.Forms.ComboBox
    Friend WithEvents TableDistributeWidthBoolean As Norneto.Windows.Forms.CheckBox
    Friend WithEvents UndoOption As Norneto.Windows.Forms.CheckBox
    Friend WithEvents UpdateSingleValue As Norneto.Windows.Forms.CheckBox
    Friend WithEvents UnlinkTable As Norneto.Windows.Forms.CheckBox
    Friend WithEvents UnlinkSingleValue As Norneto.Windows.Forms.CheckBox
    Friend WithEvents UnlinkAll As Norneto.Windows.Forms.CheckBox
    Friend WithEvents ChangePathTableandSinglevalue As Norneto.Windows.Forms.CheckBox
    Friend WithEvents ExplanGroup As Norneto.Windows.Forms.CheckBox
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents LabelX15 As DevComponents.DotNetBar.LabelX
    Friend WithEvents OneValueChange As Norneto.Windows.Forms.CheckBox
    Friend WithEvents Operation As System.Windows.Forms.ComboBox
    Friend WithEvents Decimals As DevComponents.Editors.IntegerInput
    Friend WithEvents LabelX16 As DevComponents.DotNetBar.LabelX
    Friend WithEvents OperatValue As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents FastUpdate As Norneto.Windows.Forms.CheckBox
    Friend WithEvents SaveTableSetToJson As Norneto.Windows.Forms.CheckBox
    Friend WithEvents LabelX4 As DevComponents.DotNetBar.LabelX
    Friend WithEvents SetCellFormat As Norneto.Windows.Forms.CheckBox
End Class
