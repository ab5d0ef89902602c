Imports Microsoft.Office.Core
Imports AddinExpress.MSO
Imports AddinExpress.WD


Partial Public Class Addin
    Inherits AddinExpress.MSO.ADXAddinModule
    
    Friend WithEvents PelrevanPublicDataTaskPane As AddinExpress.WD.ADXWordTaskPanesCollectionItem
    
    Friend WithEvents MakeTemplateDialogBoxLauncher As AddinExpress.MSO.ADXRibbonDialogBoxLauncher
    
    Friend WithEvents ExtraRibbonButton As AddinExpress.MSO.ADXRibbonButton
    
    Friend WithEvents JiaoyanResultTaskPane As AddinExpress.WD.ADXWordTaskPanesCollectionItem
    
    Friend WithEvents ZhangjieYinyongTaskPane As AddinExpress.WD.ADXWordTaskPanesCollectionItem
    
End Class
