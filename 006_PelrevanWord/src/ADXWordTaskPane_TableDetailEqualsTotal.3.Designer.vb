Imports AddinExpress.WD
Imports DevComponents.DotNetBar

Partial Public Class ADXWordTaskPane_TableDetailEqualsTotal
    Inherits AddinExpress.WD.ADXWordTaskPane

End Class
