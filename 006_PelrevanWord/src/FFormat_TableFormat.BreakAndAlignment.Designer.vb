Partial Class FFormat_TableFormat
    Inherits DevComponents.DotNetBar.Office2007Form

    Friend WithEvents AllowBreakAcrossPages As Norneto.Windows.Forms.CheckBox
    Friend WithEvents SetAllowBreakAcrossPages As Norneto.Windows.Forms.CheckBox
    Friend WithEvents SetTitleBold As Norneto.Windows.Forms.CheckBox
    Friend WithEvents TotalTextCell As ComboBox
    Friend WithEvents LastColumn As ComboBox
End Class
