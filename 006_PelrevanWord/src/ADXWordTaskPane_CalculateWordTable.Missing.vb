' The members of the CalculateWordTable pane its code calls and no file declares, in the shape of
' the Object-typed helpers of the other panes.
Partial Public Class ADXWordTaskPane_CalculateWordTable

    Friend Shared Function GetWorkbookView(a As Object) As Object
        Return DirectCast(a, ADXWordTaskPane_CalculateWordTable).WorkbookView
    End Function

    Friend Shared Function GetWorkbookRangeSelection(a As Object) As Object
        Return DirectCast(a, SpreadsheetGear.Windows.Forms.WorkbookView).RangeSelection
    End Function

    ''' <summary>A flag name that is not among the settings (the pane passes an emptied literal) has nothing stored.</summary>
    Friend Shared Sub ApplyVisibilityOverride(a As Object, b As Boolean)
        If My.Settings.Properties(CStr(a)) IsNot Nothing Then ReportOptions.TaskPaneHelper.StoreTaskPaneVisibility(a, b)
    End Sub

    Friend Shared Function GetAddinModule() As Object
        Return Addin.CurrentInstance
    End Function

    Friend Shared Sub RemoveTableCalculateHandler(a As Object)
        DirectCast(a, Addin).DetachTableCalculateHandler()
    End Sub

    ' The menu images are resources of the add-in: none is shipped, so the items show no image.
    Friend Shared Function LoadFirstCommand() As System.Drawing.Image
        Return Nothing
    End Function

    Friend Shared Function LoadSecondCommand() As System.Drawing.Image
        Return Nothing
    End Function

    Friend Shared Function LoadThirdCommand() As System.Drawing.Image
        Return Nothing
    End Function

    Friend Shared Function LoadFourthCommand() As System.Drawing.Image
        Return Nothing
    End Function

    Friend Shared Function LoadFifthCommand() As System.Drawing.Image
        Return Nothing
    End Function

    Friend Shared Function LoadSixthCommand() As System.Drawing.Image
        Return Nothing
    End Function

    Friend Shared Function LoadInsertRowCommand() As System.Drawing.Image
        Return Nothing
    End Function

    Friend Shared Function LoadDeleteCommand() As System.Drawing.Image
        Return Nothing
    End Function

    Friend Shared Function LoadCommandTen() As System.Drawing.Image
        Return Nothing
    End Function

    Friend Shared Function LoadCommandEleven() As System.Drawing.Image
        Return Nothing
    End Function

    Friend Shared Function LoadCommandTwelve() As System.Drawing.Image
        Return Nothing
    End Function

End Class
