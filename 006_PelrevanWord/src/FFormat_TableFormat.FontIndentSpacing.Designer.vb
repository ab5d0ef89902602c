Partial Class FFormat_TableFormat
    Inherits DevComponents.DotNetBar.Office2007Form

    Friend WithEvents StyleManager1 As DevComponents.DotNetBar.StyleManager
    Friend WithEvents TabControl1 As Norneto.Windows.Forms.TabControl
    Friend WithEvents ChineseFontTextBox As ComboBox
    Friend WithEvents EnglishFontTextBox As ComboBox
    Friend WithEvents FontSize As DevComponents.Editors.DoubleInput
    Friend WithEvents TextBoxX1_nosave As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents LeftIndent As DevComponents.Editors.DoubleInput
    Friend WithEvents RightIndent As DevComponents.Editors.DoubleInput
    Friend WithEvents FirstLineIndent As DevComponents.Editors.DoubleInput
    Friend WithEvents SpaceBefore As DevComponents.Editors.DoubleInput
    Friend WithEvents SpaceAfter As DevComponents.Editors.DoubleInput
    Friend WithEvents LineSpacingExatrly As DevComponents.Editors.DoubleInput
    Friend WithEvents LineSpacingRule As ComboBox
    Friend WithEvents LeftIndentChar As ComboBox
    Friend WithEvents RightIndentChar As ComboBox
    Friend WithEvents SpaceBeforeChar As ComboBox
    Friend WithEvents SpaceAfterChar As ComboBox
    Friend WithEvents FirstLineIndentChar As ComboBox
    Friend WithEvents AvergeColumnsCheckBox As Norneto.Windows.Forms.CheckBox
End Class
