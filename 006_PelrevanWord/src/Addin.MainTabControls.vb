' Declares the add-in module's ribbon controls (tabs, a group, split buttons, buttons and
' separators) as WithEvents fields, so that Handles clauses in the Addin class can attach event
' handlers to them. Each field is Nothing until a value is assigned to it, and this code neither
' creates the controls nor places them on the ribbon.
Imports Microsoft.Office.Core
Imports AddinExpress.MSO
Imports System.Windows.Forms
Imports Newtonsoft.Json
Imports DynamicExpresso
Imports Microsoft.Office.Interop

Partial Public Class Addin

    Inherits AddinExpress.MSO.ADXAddinModule

    ''' <summary>
    ''' Friend fields can be reached from any code in the same assembly, so renaming one can break
    ''' code outside this class.
    ''' </summary>
    Friend WithEvents notesTab As AddinExpress.MSO.ADXRibbonTab
    Friend WithEvents mainGroup As AddinExpress.MSO.ADXRibbonGroup
    Friend WithEvents normalChangeSplitButton As AddinExpress.MSO.ADXRibbonSplitButton
    Friend WithEvents menuSeparator1 As AddinExpress.MSO.ADXRibbonMenuSeparator
    Friend WithEvents tableNormalChangeExcelPathButton As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents singleValueNormalChangeExcelPathButton As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents menuSeparator2 As AddinExpress.MSO.ADXRibbonMenuSeparator
    Friend WithEvents advanceChangeExcelPathButton As AddinExpress.MSO.ADXRibbonButton
    ''' <summary>
    ''' This field is Private, unlike the others, so only code inside the Addin class can reach this
    ''' tab.
    ''' </summary>
    Private WithEvents auditToolsTab As AddinExpress.MSO.ADXRibbonTab
    Friend WithEvents separator1 As AddinExpress.MSO.ADXRibbonSeparator
    Friend WithEvents updateCurrentTbSplitButton As AddinExpress.MSO.ADXRibbonSplitButton
    Friend WithEvents updateAllTbButton As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents helpSplitButton As AddinExpress.MSO.ADXRibbonSplitButton
    Friend WithEvents addTableDefaultPathButton As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents tableNavButton As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents tableSettingSplitButton As AddinExpress.MSO.ADXRibbonSplitButton

End Class
