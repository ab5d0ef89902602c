Partial Public Class FFormat_ParFormatCustomSet
    Inherits DevComponents.DotNetBar.Office2007Form

    Friend WithEvents SelectAllLevel As Norneto.Windows.Forms.CheckBox
    Friend WithEvents ChineseFont As System.Windows.Forms.ComboBox
    Friend WithEvents EnglishFont As System.Windows.Forms.ComboBox
    Friend WithEvents FontSize As System.Windows.Forms.ComboBox
    Friend WithEvents FontBold As Norneto.Windows.Forms.CheckBox
    Friend WithEvents TextAligment As System.Windows.Forms.ComboBox
    Friend WithEvents indentChar As System.Windows.Forms.ComboBox
    Friend WithEvents FirstIndentChar As System.Windows.Forms.ComboBox
    Friend WithEvents LineSpacingRule As System.Windows.Forms.ComboBox
    Friend WithEvents OpenNormalFolder As System.Windows.Forms.ToolStripButton
    Friend WithEvents OpenDotm As System.Windows.Forms.ToolStripButton
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents LabelX19 As DevComponents.DotNetBar.LabelX
    Friend WithEvents LabelX17 As DevComponents.DotNetBar.LabelX
    Friend WithEvents LabelX20 As DevComponents.DotNetBar.LabelX
    Friend WithEvents ListNumReport As Reporting.Report
    Friend WithEvents LabelX16 As DevComponents.DotNetBar.LabelX
    Friend WithEvents AddOneList As DevComponents.DotNetBar.ButtonX
    Friend WithEvents SaveReport As DevComponents.DotNetBar.ButtonX
    Friend WithEvents ListNumberStyle As System.Windows.Forms.ComboBox
    Friend WithEvents SingleList As System.Windows.Forms.ComboBox
    Friend WithEvents DelOneList As DevComponents.DotNetBar.ButtonX
    Friend WithEvents ClearReport As DevComponents.DotNetBar.ButtonX
    Friend WithEvents AddStyleList As DevComponents.DotNetBar.ButtonX
    Friend WithEvents TableLayoutPanel3 As System.Windows.Forms.TableLayoutPanel
End Class
