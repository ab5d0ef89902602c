Imports AddinExpress.MSO
Imports Pelrevan.Common
Imports Pelrevan.Common.ADX
Imports Pelrevan.Common.Excel
Imports Pelrevan.Common.License
Imports Pelrevan.Common.ModuleUtil
Imports Pelrevan.Common.Utility
Imports Pelrevan.Common.Word
Imports Pelrevan.Tools
Imports DevComponents.DotNetBar
Imports Microsoft.Office.Core
Imports Microsoft.Office.Interop.Word
Imports Task = System.Threading.Tasks.Task

Partial Public Class Addin
    Inherits ADXAddinModule

    ''' <summary>
    ''' Holds the add-in module's ribbon and backstage controls as WithEvents fields, so each
    ''' control's events reach any method whose Handles clause names that field, and Friend access
    ''' lets other code in the assembly reach them.
    ''' </summary>
    Friend WithEvents CheckBox3 As AddinExpress.MSO.ADXRibbonCheckBox
    ''' <summary>
    ''' The numbered check boxes are told apart only by field name, so renaming one means updating
    ''' every Handles clause that names it.
    ''' </summary>
    Friend WithEvents CheckBox4 As AddinExpress.MSO.ADXRibbonCheckBox
    Friend WithEvents CheckBox5 As AddinExpress.MSO.ADXRibbonCheckBox
    Friend WithEvents CheckBox6 As AddinExpress.MSO.ADXRibbonCheckBox
    Friend WithEvents CheckBox7 As AddinExpress.MSO.ADXRibbonCheckBox
    Friend WithEvents CheckBox8 As AddinExpress.MSO.ADXRibbonCheckBox
    Friend WithEvents CheckBox9 As AddinExpress.MSO.ADXRibbonCheckBox
    Friend WithEvents MenuSeparator3 As AddinExpress.MSO.ADXRibbonMenuSeparator
    Friend WithEvents AllTablesInfoButton As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents MenuSeparator4 As AddinExpress.MSO.ADXRibbonMenuSeparator
    ''' <summary>
    ''' Private, unlike the other controls, so only code inside this class can reach the shortcut;
    ''' being WithEvents, its Handles-clause handlers follow whatever instance the field holds.
    ''' </summary>
    Private WithEvents ShortcutCtrlF2SetTableFormat As AddinExpress.MSO.ADXKeyboardShortcut
    ''' <summary>
    ''' Unlike the ribbon controls above, this check box belongs to the backstage view shown under
    ''' the File tab.
    ''' </summary>
    Friend WithEvents BackstageCheckBox As AddinExpress.MSO.ADXBackstageCheckBox
    ''' <summary>
    ''' A split button pairs a default action with a drop-down menu.
    ''' </summary>
    Friend WithEvents AddOneSeparatorSplitButton As AddinExpress.MSO.ADXRibbonSplitButton

End Class
