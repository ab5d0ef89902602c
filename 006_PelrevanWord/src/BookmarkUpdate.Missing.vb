' The member BookmarkUpdate's constructor calls first.
Partial Public Class BookmarkUpdate
    ''' <summary>Empty texts before and after, not failed, so Change reads False until a text is set.</summary>
    Private Sub BookMarkDefault()
        Before = ""
        After = ""
        Fail = False
    End Sub
End Class
