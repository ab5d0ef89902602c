Partial Class ADXWordTaskPane_JiaoyanResult
    Inherits AddinExpress.WD.ADXWordTaskPane

End Class
