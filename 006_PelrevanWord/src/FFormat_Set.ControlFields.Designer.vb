Partial Class FFormat_Set
    Inherits DevComponents.DotNetBar.Office2007Form

    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents LabelX1 As DevComponents.DotNetBar.LabelX
    Friend WithEvents LabelX2 As DevComponents.DotNetBar.LabelX
    Friend WithEvents ButtonX1 As DevComponents.DotNetBar.ButtonX
    Friend WithEvents LabelX4 As DevComponents.DotNetBar.LabelX
    Friend WithEvents TableSelectPageOrientationStyle As DevComponents.DotNetBar.LabelX
    Friend WithEvents LabelX5 As DevComponents.DotNetBar.LabelX
    Friend WithEvents LabelX6 As DevComponents.DotNetBar.LabelX
    Friend WithEvents StyleManager1 As DevComponents.DotNetBar.StyleManager
    Friend WithEvents SelectZongxiangPage As Norneto.Windows.Forms.CheckBox
    Friend WithEvents SelectHengxiangPage As Norneto.Windows.Forms.CheckBox
    Friend WithEvents SelectContainsFirstAndLast As Norneto.Windows.Forms.CheckBox
    Friend WithEvents ParaAdd00 As Norneto.Windows.Forms.CheckBox
    Friend WithEvents TableAdd00 As Norneto.Windows.Forms.CheckBox
    Friend WithEvents ParaRound2 As Norneto.Windows.Forms.CheckBox
    Friend WithEvents TableRound2 As Norneto.Windows.Forms.CheckBox
    Friend WithEvents LabelX3 As DevComponents.DotNetBar.LabelX
    Friend WithEvents AddThousandNoEndwith As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents LabelX7 As DevComponents.DotNetBar.LabelX
    Friend WithEvents SelectParStyle As System.Windows.Forms.ComboBox
    Friend WithEvents LabelX8 As DevComponents.DotNetBar.LabelX
    Friend WithEvents LabelX9 As DevComponents.DotNetBar.LabelX
    Friend WithEvents SplitBasicRow As Norneto.Windows.Forms.CheckBox
    Friend WithEvents LabelX10 As DevComponents.DotNetBar.LabelX
    Friend WithEvents MergeCellIsBlank As Norneto.Windows.Forms.CheckBox
    Friend WithEvents SetFormatPaiChuxiang As DevComponents.DotNetBar.ButtonX
    Friend WithEvents TabPage2 As Norneto.Windows.Forms.TabPage
    Friend WithEvents TabPage1 As Norneto.Windows.Forms.TabPage
    Friend WithEvents TabControl1 As Norneto.Windows.Forms.TabControl
    Friend WithEvents TableLayoutPanel3 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents GallerySelect As System.Windows.Forms.ComboBox
    Friend WithEvents Report1 As Reporting.Report
    Friend WithEvents ReName As DevComponents.DotNetBar.ButtonX
    Friend WithEvents DelFile As DevComponents.DotNetBar.ButtonX
    Friend WithEvents LabelX11 As DevComponents.DotNetBar.LabelX
    Friend WithEvents LabelX12 As DevComponents.DotNetBar.LabelX
End Class
