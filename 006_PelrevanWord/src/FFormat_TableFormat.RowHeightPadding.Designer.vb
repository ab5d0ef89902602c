Partial Class FFormat_TableFormat
    Inherits DevComponents.DotNetBar.Office2007Form

    Friend WithEvents RowsHeight As DevComponents.Editors.DoubleInput
    Friend WithEvents LeftPadding As DevComponents.Editors.DoubleInput
    Friend WithEvents RightPadding As DevComponents.Editors.DoubleInput
    Friend WithEvents TopPadding As DevComponents.Editors.DoubleInput
    Friend WithEvents bottomPadding As DevComponents.Editors.DoubleInput
    Friend WithEvents RuleValue As DevComponents.DotNetBar.LabelX
    Friend WithEvents DisableLineHeightGrid As Norneto.Windows.Forms.CheckBox
    Friend WithEvents AutoAdjustRightIndent As Norneto.Windows.Forms.CheckBox
    Friend WithEvents Tip As DevComponents.DotNetBar.LabelX
    Friend WithEvents CheckBox1 As Norneto.Windows.Forms.CheckBox
    Friend WithEvents Xml_SetCellFormat As DevComponents.DotNetBar.ButtonX
    Friend WithEvents PostionAliCheckBox As Norneto.Windows.Forms.CheckBox
    Friend WithEvents FirstColumn As System.Windows.Forms.ComboBox
    Friend WithEvents OtherColumn As System.Windows.Forms.ComboBox
End Class
