' Declares the ribbon buttons, gallery, dialog launcher and two context menus of an Add-in Express
' module; since each field is WithEvents, any Addin method that names one in a Handles clause
' receives its events.
Imports AddinExpress.MSO
Imports Microsoft.Office.Core
Imports Microsoft.Office.Interop

Partial Class Addin
    Inherits AddinExpress.MSO.ADXAddinModule

    ''' <summary>
    ''' Friend access lets any code in this assembly reach these controls, not only the Addin class.
    ''' </summary>
    Friend WithEvents concatQqButton As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents weixinPicGallery As AddinExpress.MSO.ADXRibbonGallery
    Friend WithEvents buttonTwo As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents buttonThree As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents checkUpdateButton As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents registerSoftButton As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents userInfoDialogLauncher As AddinExpress.MSO.ADXRibbonDialogBoxLauncher
    Friend WithEvents deleteShapesButton As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents replaceCommaButton As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents ribbonItem11 As AddinExpress.MSO.ADXRibbonItem
    ''' <summary>
    ''' Private, unlike the buttons, so only code inside Addin can reach this context menu.
    ''' </summary>
    Private WithEvents fieldContextMenu As AddinExpress.MSO.ADXRibbonContextMenu
    Friend WithEvents lockExcelAreaFieldButton As AddinExpress.MSO.ADXRibbonButton
    Private WithEvents tableContextMenu As AddinExpress.MSO.ADXRibbonContextMenu
    Friend WithEvents tableSetMenuTableButton As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents lockExcelAreaTableButton As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents searchCompanyTableButton As AddinExpress.MSO.ADXRibbonButton
End Class
