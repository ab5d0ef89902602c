Partial Public Class ADXWordTaskPane_AddNotesZhuShihao
    Inherits AddinExpress.WD.ADXWordTaskPane
    Friend WithEvents Tips As ToolTip
    Friend WithEvents Styles As DevComponents.DotNetBar.StyleManager
End Class
