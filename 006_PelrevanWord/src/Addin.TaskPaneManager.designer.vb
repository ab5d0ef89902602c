Partial Public Class Addin
    Inherits AddinExpress.MSO.ADXAddinModule

    Friend WithEvents ribbonItem2 As AddinExpress.MSO.ADXRibbonItem
    Friend WithEvents ribbonItem3 As AddinExpress.MSO.ADXRibbonItem
    Friend WithEvents ribbonItem4 As AddinExpress.MSO.ADXRibbonItem
    Friend WithEvents ribbonItem5 As AddinExpress.MSO.ADXRibbonItem
    Friend WithEvents ribbonItem6 As AddinExpress.MSO.ADXRibbonItem
    Friend WithEvents ribbonItem7 As AddinExpress.MSO.ADXRibbonItem
    Friend WithEvents ribbonItem8 As AddinExpress.MSO.ADXRibbonItem
    Friend WithEvents ribbonItem9 As AddinExpress.MSO.ADXRibbonItem
    Friend WithEvents separator5 As AddinExpress.MSO.ADXRibbonSeparator
    Private WithEvents wordTaskPanesManager1 As AddinExpress.WD.ADXWordTaskPanesManager
    Friend WithEvents favoritesTaskPane As AddinExpress.WD.ADXWordTaskPanesCollectionItem
    Friend WithEvents ribbonGroup10 As AddinExpress.MSO.ADXRibbonGroup
    Friend WithEvents pdfMergeAndSplitButton As AddinExpress.MSO.ADXRibbonButton
    Private WithEvents wordAppEvents1 As AddinExpress.MSO.ADXWordAppEvents
    Friend WithEvents calculateWordTableTaskPane As AddinExpress.WD.ADXWordTaskPanesCollectionItem
    Friend WithEvents tableCalculateDialogLauncher1 As AddinExpress.MSO.ADXRibbonDialogBoxLauncher
    Friend WithEvents checkBox1 As AddinExpress.MSO.ADXRibbonCheckBox
    Friend WithEvents checkBox2 As AddinExpress.MSO.ADXRibbonCheckBox
    Friend WithEvents checkBox10 As AddinExpress.MSO.ADXRibbonCheckBox

End Class
