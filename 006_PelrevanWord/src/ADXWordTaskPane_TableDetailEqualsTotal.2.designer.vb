Partial Class ADXWordTaskPane_TableDetailEqualsTotal
    Inherits AddinExpress.WD.ADXWordTaskPane

End Class
