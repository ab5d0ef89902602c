Imports AddinExpress.MSO
Imports AddinExpress.WD

Partial Public Class Addin
    Inherits AddinExpress.MSO.ADXAddinModule

    ''' <summary>
    ''' Through WithEvents, methods with a Handles clause on this field receive the shortcut's
    ''' events; assigning another object moves those handlers to it, and Nothing detaches them.
    ''' </summary>
    Private WithEvents shortcutCtrlF3UpdateTable As ADXKeyboardShortcut
    ''' <summary>
    ''' Friend lets other classes in the assembly reach these controls, unlike the Private shortcuts
    ''' and context menu.
    ''' </summary>
    Friend WithEvents recoveryTableSetButton As ADXRibbonButton
    Friend WithEvents saveTableSetButton As ADXRibbonButton
    Friend WithEvents fromStart1Item As ADXRibbonItem
    ''' <summary>
    ''' This is Private, so only code in this class can reach the context menu.
    ''' </summary>
    Private WithEvents listFieldContextMenu As ADXRibbonContextMenu
    Friend WithEvents defaultButton As ADXRibbonButton
    ''' <summary>
    ''' This is Friend like the ribbon controls, so other code in the assembly can reach the task
    ''' pane item too.
    ''' </summary>
    Friend WithEvents tableArgumentSetTaskPane As ADXWordTaskPanesCollectionItem
    Friend WithEvents ribbonGroup As ADXRibbonGroup
    Friend WithEvents showViewGridlinesWordButton As ADXRibbonButton
    Friend WithEvents showFormatBiaojiButton As ADXRibbonButton
    Friend WithEvents pageBackgroundButton As ADXRibbonButton
    Friend WithEvents clearListTabPositionButton As ADXRibbonButton
    Friend WithEvents clearBlankChrAndFangkuangButton As ADXRibbonButton
    ''' <summary>
    ''' A dialog box launcher is the small corner button of a ribbon group.
    ''' </summary>
    Friend WithEvents showViewDialogLauncher As ADXRibbonDialogBoxLauncher

End Class
