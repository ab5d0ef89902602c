Partial Class ADXWordTaskPane_ShareVBA
    Inherits AddinExpress.WD.ADXWordTaskPane

    Friend WithEvents OfficeContextMenu As DevComponents.DotNetBar.DotNetBarManager
    Friend WithEvents StyleManager3 As DevComponents.DotNetBar.StyleManager
End Class
