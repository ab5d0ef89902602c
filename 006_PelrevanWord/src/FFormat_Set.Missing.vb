' The members of FFormat_Set that its code calls and no file declared, late-bound in the shape of
' WordAutomation/WordInteropHelpers.vb. The pane names and member names they receive are the
' emptied literals of the code.
Partial Public Class FFormat_Set
    Inherits DevComponents.DotNetBar.Office2007Form

    ''' <summary>Stores the visibility of the named task pane (a Boolean user setting).</summary>
    Private Shared Sub ApplyHelperFlag(name As Object, visible As Boolean)
        ReportOptions.TaskPaneHelper.StoreTaskPaneVisibility(name, visible)
    End Sub

    ''' <summary>Shows or hides the named task pane and returns it.</summary>
    Private Shared Function QueryHelperFlag(name As Object, visible As Boolean) As Object
        Return ReportOptions.TaskPaneHelper.FindTaskPane(name, visible)
    End Function

    ''' <summary>Calls the named method of the target with one argument.</summary>
    Private Shared Function InvokeHelper(target As Object, name As Object, arg As Object) As Object
        Return CallByName(target, CStr(name), CallType.Method, arg)
    End Function

    Private Shared Function GetAddinValue(addin As Object) As Object
        Return DirectCast(addin, Addin)
    End Function

    Private Shared Function GetAddinName(addin As Object) As Object
        Return DirectCast(addin, Addin)
    End Function

    Private Shared Function GetSharedObject() As Object
        Return WordAddin.AppGlobals.ActiveSession
    End Function

    Private Shared Function GetSharedState() As Object
        Return WordAddin.AppGlobals.CurrentDocument
    End Function
End Class
