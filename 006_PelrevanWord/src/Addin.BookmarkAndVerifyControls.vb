' Holds the ribbon controls and one Word task pane item of the add-in module as Friend WithEvents
' fields, so methods of this partial class can react to their events through Handles clauses.
' Assigning a new object to any of these fields moves those handlers to it.
Partial Public Class Addin
    Inherits AddinExpress.MSO.ADXAddinModule

#Region "Windows 组件设计器生成的代码 "

    Friend WithEvents _menuSeparator6 As AddinExpress.MSO.ADXRibbonMenuSeparator
    Friend WithEvents _menuSeparator8 As AddinExpress.MSO.ADXRibbonMenuSeparator
    Friend WithEvents _menuSeparator7 As AddinExpress.MSO.ADXRibbonMenuSeparator
    Friend WithEvents _refreshTableTableButton As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents _updateDanzhiFieldButton As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents _ribbonButton8 As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents _ribbonMenu12 As AddinExpress.MSO.ADXRibbonMenu
    Friend WithEvents _gotoBookMarkButton As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents _ribbonMenu14 As AddinExpress.MSO.ADXRibbonMenu
    Friend WithEvents _gotoBeforeBookMarkSelButton As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents _favoriteToTableGalleryButton As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents _doJiaoyanSplitButton As AddinExpress.MSO.ADXRibbonSplitButton
    Friend WithEvents _detailSumJiaoYanButton As AddinExpress.MSO.ADXRibbonButton
    ''' <summary>
    ''' Unlike the fields above, this is a Word task pane collection item, not a ribbon control.
    ''' </summary>
    Friend WithEvents _tableDetailEquesTotalTaskPane As AddinExpress.WD.ADXWordTaskPanesCollectionItem
    Friend WithEvents _modifyOtherSetButton As AddinExpress.MSO.ADXRibbonButton

#End Region

End Class
