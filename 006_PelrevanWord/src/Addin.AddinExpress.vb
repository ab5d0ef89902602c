' Declares the Ribbon controls of an Add-in Express add-in module for Office 2007 and later as
' Friend WithEvents fields (split buttons, buttons and dialog box launchers), so methods of this
' partial class can handle their events through Handles clauses and other code in the same
' assembly can reach the controls.
Partial Public Class Addin
    Inherits AddinExpress.MSO.ADXAddinModule

#Region " Add-in Express Ribbon items (Microsoft Office 2007 and higher) "
    Friend WithEvents AddThousandSeparatorSplitButton As AddinExpress.MSO.ADXRibbonSplitButton
    Friend WithEvents DelThousandSeparatorButton As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents TableAndSingleValueDialogLauncher As AddinExpress.MSO.ADXRibbonDialogBoxLauncher
    Friend WithEvents SelectParSplitButton As AddinExpress.MSO.ADXRibbonSplitButton
    Friend WithEvents PelrevanPublicDateButton As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents FormatSetDialogLauncher As AddinExpress.MSO.ADXRibbonDialogBoxLauncher
    Friend WithEvents ZhangjieDialogLauncher As AddinExpress.MSO.ADXRibbonDialogBoxLauncher
    Friend WithEvents PublicDialogBoxLauncher As AddinExpress.MSO.ADXRibbonDialogBoxLauncher
    Friend WithEvents PastExcelSetButton As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents CopyAndPasteFromWordButton As AddinExpress.MSO.ADXRibbonButton
#End Region

End Class
