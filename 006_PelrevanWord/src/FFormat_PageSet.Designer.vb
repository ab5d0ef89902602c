Partial Class FFormat_PageSet
    Inherits DevComponents.DotNetBar.Office2007Form

    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents LabelX1 As DevComponents.DotNetBar.LabelX
    Friend WithEvents StyleManager1 As DevComponents.DotNetBar.StyleManager
    Friend WithEvents NumStyle As ComboBox
    Friend WithEvents LabelX2 As DevComponents.DotNetBar.LabelX
    Friend WithEvents PageStyle As ComboBox
    Friend WithEvents LabelX3 As DevComponents.DotNetBar.LabelX
    Friend WithEvents HeaderOrFooter As ComboBox
    Friend WithEvents PageLocation As ComboBox
    Friend WithEvents LabelX4 As DevComponents.DotNetBar.LabelX
    Friend WithEvents StartSection As DevComponents.Editors.IntegerInput
    Friend WithEvents EndSection As DevComponents.Editors.IntegerInput
    Friend WithEvents Tip As DevComponents.DotNetBar.LabelX
    Friend WithEvents ButtonX1 As DevComponents.DotNetBar.ButtonX
    Friend WithEvents LabelX5 As DevComponents.DotNetBar.LabelX
    Friend WithEvents StartPageNum As DevComponents.Editors.IntegerInput
    Friend WithEvents SplitChar As ComboBox
    Friend WithEvents ChineseFontName As ComboBox
    Friend WithEvents LabelX6 As DevComponents.DotNetBar.LabelX
    Friend WithEvents FontBold As Norneto.Windows.Forms.CheckBox
    Friend WithEvents LabelX7 As DevComponents.DotNetBar.LabelX
    Friend WithEvents TextBefore As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents TextAfter As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents FontSize As ComboBox
    Friend WithEvents EnglishFontName As ComboBox
    Friend WithEvents TableLayoutPanel2 As TableLayoutPanel
    Friend WithEvents LabelX11 As DevComponents.DotNetBar.LabelX
    Friend WithEvents AddSpace As Norneto.Windows.Forms.CheckBox
    Friend WithEvents TabControl1 As Norneto.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As Norneto.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As Norneto.Windows.Forms.TabPage
    Friend WithEvents TableLayoutPanel3 As TableLayoutPanel
    Friend WithEvents TableLayoutPanel4 As TableLayoutPanel
    Friend WithEvents Report1 As Reporting.Report
    Friend WithEvents Report2 As Reporting.Report
    Friend WithEvents TabPage3 As Norneto.Windows.Forms.TabPage
    Friend WithEvents TableLayoutPanel5 As TableLayoutPanel
    Friend WithEvents LabelX12 As DevComponents.DotNetBar.LabelX
    Friend WithEvents LabelX13 As DevComponents.DotNetBar.LabelX
    Friend WithEvents FooterBorder As ComboBox
    Friend WithEvents HeaderBorder As ComboBox
    Friend WithEvents LabelX8 As DevComponents.DotNetBar.LabelX
End Class
