Imports AddinExpress.MSO

Partial Public Class Addin
    Inherits ADXAddinModule

#Region " * Designer Support"
    ''' <summary>
    ''' Holds the add-in module's ribbon buttons, galleries and split button as assembly-visible
    ''' fields; WithEvents lets methods of this partial class bind their events through Handles
    ''' clauses.
    ''' </summary>
    Friend WithEvents ShowParFormatButton As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents UndoTitleButton As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents SelectTitleButton As ADXRibbonButton
    Friend WithEvents SelectFirstColButton As ADXRibbonButton
    Friend WithEvents SelectMidColButton As ADXRibbonButton
    Friend WithEvents SelectLastRowButton As ADXRibbonButton
    Friend WithEvents SelectLastColButton As ADXRibbonButton
    Friend WithEvents AutoListToTextButton As ADXRibbonButton
    Friend WithEvents ParagraphFormatsGallery As ADXRibbonGallery
    Friend WithEvents ParagraphFormatsApplyButton As ADXRibbonButton
    Friend WithEvents AutoListGallery As ADXRibbonGallery
    ''' <summary>
    ''' Unlike the plain buttons above, a split button pairs a main click action with a drop-down of
    ''' further items.
    ''' </summary>
    Friend WithEvents ThousandSeparatorSplitButton As ADXRibbonSplitButton
#End Region

End Class
