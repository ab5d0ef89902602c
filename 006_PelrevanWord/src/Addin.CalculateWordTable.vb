' The Addin member the CalculateWordTable pane calls when it hides.
Partial Public Class Addin

    ''' <summary>Detaches the table-sum handler from Word's selection changes, as ToggleTableSum does on release.</summary>
    Friend Sub DetachTableCalculateHandler()
        RemoveWindowSelectionChangeHandler(GetAddinValueE(Me), _hostActiveObjectHandler)
    End Sub

End Class
