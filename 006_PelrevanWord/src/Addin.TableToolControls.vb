' Declares, within the add-in module, ribbon buttons, a split button, a menu separator, Word task
' pane items, a context menu and a keyboard shortcut as WithEvents fields, so methods of this
' class can receive their events through Handles clauses.
Partial Public Class Addin
    Inherits AddinExpress.MSO.ADXAddinModule

    ''' <summary>
    ''' Friend fields can be reached by other types in the same assembly, unlike the Private context
    ''' menu and shortcut declared below.
    ''' </summary>
    Friend WithEvents deleteTableBlankRowsButton As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents copyCellsAndPasteToWordButton As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents noSetTableFormatTaskPane As AddinExpress.WD.ADXWordTaskPanesCollectionItem
    Friend WithEvents tableCalculateSplitButton As AddinExpress.MSO.ADXRibbonSplitButton
    Friend WithEvents showTableCalculateTaskButton As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents currencyChangeSetButton As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents addNotesZhuShihaoTaskPane As AddinExpress.WD.ADXWordTaskPanesCollectionItem
    Friend WithEvents tbBorderButton As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents tableFormatButton As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents compareWordAndExcelValueButton As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents ewDiffTaskPane As AddinExpress.WD.ADXWordTaskPanesCollectionItem
    ''' <summary>
    ''' Private, so only code inside Addin can reference this menu.
    ''' </summary>
    Private WithEvents textContextMenu As AddinExpress.MSO.ADXRibbonContextMenu
    Friend WithEvents applyButton As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents menuSeparator5 As AddinExpress.MSO.ADXRibbonMenuSeparator
    Private WithEvents shortcutCtrlF1SetTableBorder As AddinExpress.MSO.ADXKeyboardShortcut
End Class
