Partial Public Class FMakeTemplate_FenBuMTemplate
    ' The step images of the lost resources: none.
    Private Shared Function GetTemplateResource() As Object
        ' Returns Nothing rather than an object, so any code using this result must handle a null
        ' value.
        Return Nothing
    End Function

    Private Shared Function GetCheckboxResource() As Object
        Return Nothing
    End Function

    ''' <summary>
    ''' Also returns Nothing, as do the other three functions in this class.
    ''' </summary>
    Private Shared Function GetSecondaryTemplateResource() As Object
        Return Nothing
    End Function

    Private Shared Function GetTertiaryTemplateResource() As Object
        Return Nothing
    End Function
End Class
