Partial Class FAduitTools_PdfMergeAndSplit
    Inherits DevComponents.DotNetBar.Office2007Form

    Friend WithEvents ItemRemove As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ReportClear As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ExpandableCaptionPanel1 As LiuZhenHong.Controls.WFNew.ExpandableCaptionPanel
    Friend WithEvents ExpandablePanelContainer1 As LiuZhenHong.Controls.WFNew.ExpandablePanelContainer
    Friend WithEvents ComboItem6 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem7 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem8 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem9 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem10 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem11 As DevComponents.Editors.ComboItem
    Friend WithEvents ButtonItem5 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents LabelItem1 As DevComponents.DotNetBar.LabelItem
    Friend WithEvents Baidu_OCRText As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents Baidu_Table As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents Baidu_VatInvoice As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents HaiGuanBaoGuandan As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents HaiGuanShuiDan As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ExpandablePanel1 As LiuZhenHong.Controls.WFNew.ExpandablePanel
    Friend WithEvents TableLayoutPanel2 As TableLayoutPanel
    Friend WithEvents WaterMarkText As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents FirstPageValue As DevComponents.Editors.IntegerInput
    Friend WithEvents PageStyle As DevComponents.DotNetBar.ListBoxAdv
    Friend WithEvents LabelX1 As DevComponents.DotNetBar.LabelX
    Friend WithEvents LabelX2 As DevComponents.DotNetBar.LabelX
End Class
