Partial Public Class FFormat_AutoListConvert
    ''' <summary>The Word application the add-in runs in.</summary>
    Private Shared Function getApp() As Object
        Return Pq8E0XGGov49QmYO0j.AppGlobals.WordApplication
    End Function
End Class
