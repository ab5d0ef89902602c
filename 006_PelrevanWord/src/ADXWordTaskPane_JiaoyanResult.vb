Imports AddinExpress.WD
Imports AddinExpress.MSO
Imports Pelrevan.Common
Imports Reporting
Imports Pelrevan.Word.MODULES
Imports SqlSugar
Imports Pelrevan.Topway.Model

Partial Public Class ADXWordTaskPane_JiaoyanResult
    Inherits ADXWordTaskPane

End Class
