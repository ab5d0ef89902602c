Partial Public Class FFormat_AutoListConvert
    ''' <summary>The Word application the add-in runs in.</summary>
    Private Shared Function getApp() As Object
        Return WordAddin.AppGlobals.WordApplication
    End Function
End Class
