' Holds the add-in module's ribbon controls and Word task pane items as fields. Being WithEvents
' lets methods in any part of this partial class bind to their events through Handles clauses.
Imports System.Runtime.InteropServices
Imports AddinExpress.MSO
Partial Public Class Addin
    Inherits AddinExpress.MSO.ADXAddinModule

#Region " Add-in Express Automatic Code "

    ''' <summary>
    ''' Each field is Friend, so code in the same assembly can reach the control. Assigning a new
    ''' instance to a WithEvents field moves any Handles-bound handlers to it.
    ''' </summary>
    Friend WithEvents addStyleSeparatorButton As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents selectBreakTableAllSplitButton As AddinExpress.MSO.ADXRibbonSplitButton
    Friend WithEvents selectBreakTablePreRowButton As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents selectBreakTableNextRowButton As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents ribbonButtonGroup As AddinExpress.MSO.ADXRibbonButtonGroup
    Friend WithEvents prevBreakTableButton As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents nextBreakTableButton As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents searchBreakTableButton As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents lastBreakTableButton As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents updateResultInfoButton As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents ribbonButton1 As AddinExpress.MSO.ADXRibbonButton
    ''' <summary>
    ''' Task pane items use the Word-specific namespace, while the ribbon controls and taskPane1
    ''' come from the shared MSO namespace.
    ''' </summary>
    Friend WithEvents tablesTitleInfoTaskPane As AddinExpress.WD.ADXWordTaskPanesCollectionItem
    Friend WithEvents taskPane1 As AddinExpress.MSO.ADXTaskPane
    Friend WithEvents shareVbaTaskPane As AddinExpress.WD.ADXWordTaskPanesCollectionItem
    Friend WithEvents addBaifenhaoSplitButton As AddinExpress.MSO.ADXRibbonSplitButton

#End Region

End Class
