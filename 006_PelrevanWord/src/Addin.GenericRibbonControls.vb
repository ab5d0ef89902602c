' Declares Add-in Express ribbon controls as fields of the add-in module so that other parts of
' this partial class can reach them. The controls are dialog launchers, a split button, a gallery,
' buttons, a menu, a separator, check boxes and a group.
Imports Microsoft.Office.Core
Imports Pelrevan.Common.Win32
Imports Pelrevan.Common.Msword
Imports Pelrevan.Common.Msword.WordApplication
Imports Pelrevan.Common.Msword.OfficeDocument
Imports Pelrevan.Common.KeyValue
Imports Pelrevan.Common.Utils
Imports Word = Microsoft.Office.Interop.Word

Partial Public Class Addin
    Inherits AddinExpress.MSO.ADXAddinModule

    ''' <summary>
    ''' WithEvents lets any method in the class bind to this control's events through a Handles
    ''' clause, and assigning a new instance to the field moves those bindings to it.
    ''' </summary>
    Friend WithEvents PrimaryDialogLauncher As AddinExpress.MSO.ADXRibbonDialogBoxLauncher
    Friend WithEvents SplitButton As AddinExpress.MSO.ADXRibbonSplitButton
    Friend WithEvents Gallery As AddinExpress.MSO.ADXRibbonGallery
    Friend WithEvents FirstButton As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents SecondButton As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents ThirdButton As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents ContextMenu As AddinExpress.MSO.ADXRibbonMenu
    Friend WithEvents Separator As AddinExpress.MSO.ADXRibbonSeparator
    Friend WithEvents CheckBox As AddinExpress.MSO.ADXRibbonCheckBox
    Friend WithEvents SecondCheckBox As AddinExpress.MSO.ADXRibbonCheckBox
    Friend WithEvents ThirdCheckBox As AddinExpress.MSO.ADXRibbonCheckBox
    ''' <summary>
    ''' This is a launcher field separate from PrimaryDialogLauncher, so each launcher keeps its own
    ''' Handles bindings.
    ''' </summary>
    Friend WithEvents DialogLauncher As AddinExpress.MSO.ADXRibbonDialogBoxLauncher
    Friend WithEvents SecondGroup As AddinExpress.MSO.ADXRibbonGroup
    Friend WithEvents LastButton As AddinExpress.MSO.ADXRibbonButton

End Class
