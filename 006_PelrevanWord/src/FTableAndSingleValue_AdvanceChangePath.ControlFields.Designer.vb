Partial Class FTableAndSingleValue_AdvanceChangePath
    Inherits DevComponents.DotNetBar.Office2007Form

    Friend WithEvents StyleManager As DevComponents.DotNetBar.StyleManager
    Friend WithEvents TableLayoutPanel3 As TableLayoutPanel
    Friend WithEvents SelectOneFile As DevComponents.DotNetBar.ButtonX
    Friend WithEvents StartDo As DevComponents.DotNetBar.ButtonX
    Friend WithEvents TableLayoutPanel2 As TableLayoutPanel
    Friend WithEvents BookText As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents DirText As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents Report1 As Reporting.Report
    Friend WithEvents ChangeMore As Norneto.Windows.Forms.RadioButton
    Friend WithEvents ChangeSheet As Norneto.Windows.Forms.RadioButton
    Friend WithEvents ChangeDir As Norneto.Windows.Forms.RadioButton
    Friend WithEvents LabelX1 As DevComponents.DotNetBar.LabelX
    Friend WithEvents LabelX2 As DevComponents.DotNetBar.LabelX
    Friend WithEvents LabelX3 As DevComponents.DotNetBar.LabelX
    Friend WithEvents LabelX4 As DevComponents.DotNetBar.LabelX
    Friend WithEvents TableLayoutPanel5 As TableLayoutPanel
    Friend WithEvents TableLayoutPanel4 As TableLayoutPanel
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents SetTable As Norneto.Windows.Forms.RadioButton
    Friend WithEvents SetVar As Norneto.Windows.Forms.RadioButton
    Friend WithEvents LabelX5 As DevComponents.DotNetBar.LabelX
    Friend WithEvents LabelX6 As DevComponents.DotNetBar.LabelX
    Friend WithEvents RefreshMore As DevComponents.DotNetBar.ButtonX
    Friend WithEvents SheetNameText As ComboBox
    Friend WithEvents ChangeSheetCheck As Norneto.Windows.Forms.CheckBox
    Friend WithEvents ChangeDirCheck As Norneto.Windows.Forms.CheckBox
    Friend WithEvents ChangeBookCheck As Norneto.Windows.Forms.CheckBox
    Friend WithEvents ToolTip1 As ToolTip
    Friend WithEvents NewPath As ComboBox
End Class
