Partial Class ADXWordTaskPane_ZhangjieYinyong
    Inherits AddinExpress.WD.ADXWordTaskPane

    Friend WithEvents Bar1 As DevComponents.DotNetBar.Bar
    Friend WithEvents RefreshCurrentZhangjie As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents InsertZhangjie As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents LabelItem1 As DevComponents.DotNetBar.LabelItem
    Friend WithEvents LoadAllTitle As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents CollapseTree As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents BackSel As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents NavigationPanePanel1 As DevComponents.DotNetBar.NavigationPanePanel
    Friend WithEvents Advtree1 As Norneto.Windows.Forms.TreeView
    Friend WithEvents CurrentZhangjieList As System.Windows.Forms.CheckedListBox
    Friend WithEvents LinkZhangjie As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents NavigationPanePanel2 As DevComponents.DotNetBar.NavigationPanePanel
    Friend WithEvents UpdateZhangjie As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents Bar2 As DevComponents.DotNetBar.Bar
    Friend WithEvents FindbookMark As DevComponents.DotNetBar.ButtonItem
End Class
