Option Strict Off
Option Explicit On

Partial Class ADXWordTaskPane_PelrevanPublicData
    Inherits AddinExpress.WD.ADXWordTaskPane

    Friend WithEvents SearchInfo As DevComponents.DotNetBar.ButtonX
    Friend WithEvents StartSearchStock As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents SearchStyle As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents ComboItem1 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem2 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem3 As DevComponents.Editors.ComboItem
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents 巨潮资讯ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TimeFirst As Norneto.Windows.Forms.CheckBox
    Friend WithEvents ClearText As DevComponents.DotNetBar.ButtonX
    Friend WithEvents SearchAccountRadio As Norneto.Windows.Forms.RadioButton
    Public WithEvents AccountSearchReport As Reporting.Report
    Friend WithEvents Bar1 As DevComponents.DotNetBar.Bar
    Friend WithEvents AddRow As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents DelRow As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents SECFenLeiTree As DevComponents.AdvTree.AdvTree
    Friend WithEvents NodeConnector1 As DevComponents.AdvTree.NodeConnector
    Friend WithEvents ElementStyle1 As DevComponents.DotNetBar.ElementStyle
    Friend WithEvents ExpandableSplitter1 As DevComponents.DotNetBar.ExpandableSplitter
End Class
