Partial Class FAduitTools_PdfMergeAndSplit
    Inherits DevComponents.DotNetBar.Office2007Form

    Friend WithEvents StyleManager As DevComponents.DotNetBar.StyleManager
    Friend WithEvents RibbonBar1 As DevComponents.DotNetBar.RibbonBar
    Friend WithEvents CovertToPdfbutton As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents PdfMerge As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents SplitPDF As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ExtractImageFromPDF As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ComboItem1 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem3 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem2 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem4 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem5 As DevComponents.Editors.ComboItem
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents RibbonBar2 As DevComponents.DotNetBar.RibbonBar
    Friend WithEvents ResizeImage As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ImageCompress As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ImageRotate As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents RibbonBar3 As DevComponents.DotNetBar.RibbonBar
    Friend WithEvents SelectFiles As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonItem10 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ItemMoveUp As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ItemMoveDown As DevComponents.DotNetBar.ButtonItem
End Class
