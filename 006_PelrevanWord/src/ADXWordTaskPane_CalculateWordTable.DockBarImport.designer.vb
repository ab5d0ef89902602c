Imports LiuZhenHong.Controls.WinForm.DockBar

Partial Public Class ADXWordTaskPane_CalculateWordTable
    Inherits AddinExpress.WD.ADXWordTaskPane

End Class
