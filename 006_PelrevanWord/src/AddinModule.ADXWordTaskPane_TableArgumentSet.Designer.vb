Partial Public Class ADXWordTaskPane_TableArgumentSet
    Inherits AddinExpress.WD.ADXWordTaskPane

    Friend WithEvents _styleManager As DevComponents.DotNetBar.StyleManager
    Friend WithEvents _toolTip As ToolTip
End Class
