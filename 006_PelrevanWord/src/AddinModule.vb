Imports AddinExpress.MSO

Partial Public Class Addin
    Inherits AddinExpress.MSO.ADXAddinModule

    ''' <summary>
    ''' WithEvents lets any method with a Handles clause for this field receive the button's events,
    ''' and assigning a new object to the field moves those handlers over automatically.
    ''' </summary>
    Friend WithEvents AddTbNotesButton As ADXRibbonButton
    Friend WithEvents Separator2 As ADXRibbonSeparator
    ''' <summary>
    ''' Like every WithEvents field here, this split button is Nothing until an instance is
    ''' assigned, so handlers cannot fire before then.
    ''' </summary>
    Friend WithEvents UpdateDocVariableSplitButton As ADXRibbonSplitButton

    Friend WithEvents ShowDocVariableButton As ADXRibbonButton
    Friend WithEvents InsertDocVariableSplitButton As ADXRibbonSplitButton

    Friend WithEvents InsertDocVariableDefaultPathButton As ADXRibbonButton
    ''' <summary>
    ''' Friend limits access to these controls to code in the same assembly.
    ''' </summary>
    Friend WithEvents RibbonGroup1 As ADXRibbonGroup
    Friend WithEvents TableTitleReptSplitButton As ADXRibbonSplitButton

    Friend WithEvents SelectTableRangeSplitButton As ADXRibbonSplitButton

    Friend WithEvents ListToAutolistSplitButton As ADXRibbonSplitButton

    Friend WithEvents Separator3 As ADXRibbonSeparator
    Friend WithEvents ParagraphFormatSetSplitButton As ADXRibbonSplitButton

End Class
