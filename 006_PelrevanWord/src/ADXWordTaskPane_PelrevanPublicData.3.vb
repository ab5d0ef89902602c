Partial Public Class ADXWordTaskPane_PelrevanPublicData
    Inherits AddinExpress.WD.ADXWordTaskPane

End Class
