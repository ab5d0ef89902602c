Partial Class FAduitTools_PdfMergeAndSplit
    Inherits DevComponents.DotNetBar.Office2007Form

    Friend WithEvents AddPageCheckBox As Norneto.Windows.Forms.CheckBox
    Friend WithEvents AddWaterMarkCheckbox As Norneto.Windows.Forms.CheckBox
    Friend WithEvents LabelX3 As DevComponents.DotNetBar.LabelX
    Friend WithEvents GroupBox1 As Norneto.Windows.Forms.GroupBox
    Friend WithEvents zidingyiPageSplit As Norneto.Windows.Forms.RadioButton
    Friend WithEvents EachPageSplit As Norneto.Windows.Forms.RadioButton
    Friend WithEvents IntegerInput1 As DevComponents.Editors.IntegerInput
    Friend WithEvents IntegerInput2 As DevComponents.Editors.IntegerInput
    Friend WithEvents AddpageSpit As DevComponents.DotNetBar.ButtonX
    Friend WithEvents DelpageSpit As DevComponents.DotNetBar.ButtonX
    Friend WithEvents ListBoxAdv1 As DevComponents.DotNetBar.ListBoxAdv
    Friend WithEvents LabelX4 As DevComponents.DotNetBar.LabelX
    Friend WithEvents LabelX5 As DevComponents.DotNetBar.LabelX
    Friend WithEvents LabelX6 As DevComponents.DotNetBar.LabelX
    Friend WithEvents WidthIntegerInput As DevComponents.Editors.IntegerInput
    Friend WithEvents HeightIntegerInput As DevComponents.Editors.IntegerInput
    Friend WithEvents CompressImageSize As DevComponents.Editors.DoubleInput
    Friend WithEvents RotaImageAngle As DevComponents.Editors.IntegerInput
    Friend WithEvents OverOldFile As Norneto.Windows.Forms.CheckBox
    Friend WithEvents GroupBox2 As Norneto.Windows.Forms.GroupBox
    Friend WithEvents AutoRotate As Norneto.Windows.Forms.RadioButton
    Friend WithEvents RadioButton4 As Norneto.Windows.Forms.RadioButton
    Friend WithEvents LabelX7 As DevComponents.DotNetBar.LabelX
    Friend WithEvents LabelX8 As DevComponents.DotNetBar.LabelX
    Friend WithEvents LabelX9 As DevComponents.DotNetBar.LabelX
    Friend WithEvents LabelX10 As DevComponents.DotNetBar.LabelX
    Friend WithEvents LabelX11 As DevComponents.DotNetBar.LabelX
    Friend WithEvents BaiduApikey As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents BaiduSecretKey As DevComponents.DotNetBar.Controls.TextBoxX
End Class
