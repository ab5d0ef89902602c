Imports Microsoft.Office.Interop.Word

' The click handlers the navigation form joins to its three navigators (FTableAndSingleValue_TableNav.vb,
' OnFormLoad): each moves the Word selection through GoToPosition to the first, previous, next or
' last section, table or field.
Partial Public Class FTableAndSingleValue_TableNav

    ''' <summary>
    ''' There is no Handles clause, so this handler and the eleven below run only after they are
    ''' attached with AddHandler. The three groups of four differ only in the WdGoToItem they pass:
    ''' sections, tables or fields.
    ''' </summary>
    Private Sub ButtonFirst_Click(sender As Object, e As EventArgs)
        GoToPosition(WdGoToItem.wdGoToSection, WdGoToDirection.wdGoToFirst)
    End Sub

    Private Sub ButtonBack_Click(sender As Object, e As EventArgs)
        ' Previous and Next are measured from where the current selection is. First and Last go to
        ' the same place wherever the selection starts.
        GoToPosition(WdGoToItem.wdGoToSection, WdGoToDirection.wdGoToPrevious)
    End Sub

    Private Sub ButtonNext_Click(sender As Object, e As EventArgs)
        GoToPosition(WdGoToItem.wdGoToSection, WdGoToDirection.wdGoToNext)
    End Sub

    Private Sub ButtonLast_Click(sender As Object, e As EventArgs)
        GoToPosition(WdGoToItem.wdGoToSection, WdGoToDirection.wdGoToLast)
    End Sub

    ''' <summary>
    ''' These four use the same directions as the section handlers, with wdGoToTable as the kind of
    ''' item to move to.
    ''' </summary>
    Private Sub TableButtonFirst_Click(sender As Object, e As EventArgs)
        GoToPosition(WdGoToItem.wdGoToTable, WdGoToDirection.wdGoToFirst)
    End Sub

    Private Sub TableButtonBack_Click(sender As Object, e As EventArgs)
        GoToPosition(WdGoToItem.wdGoToTable, WdGoToDirection.wdGoToPrevious)
    End Sub

    Private Sub TableButtonNext_Click(sender As Object, e As EventArgs)
        GoToPosition(WdGoToItem.wdGoToTable, WdGoToDirection.wdGoToNext)
    End Sub

    Private Sub TableButtonLast_Click(sender As Object, e As EventArgs)
        GoToPosition(WdGoToItem.wdGoToTable, WdGoToDirection.wdGoToLast)
    End Sub

    ''' <summary>
    ''' wdGoToField targets any field in the document, not just the DocVariable fields listed in the
    ''' tree.
    ''' </summary>
    Private Sub FieldFirst_Click(sender As Object, e As EventArgs)
        GoToPosition(WdGoToItem.wdGoToField, WdGoToDirection.wdGoToFirst)
    End Sub

    Private Sub FieldBack_Click(sender As Object, e As EventArgs)
        GoToPosition(WdGoToItem.wdGoToField, WdGoToDirection.wdGoToPrevious)
    End Sub

    Private Sub FieldNext_Click(sender As Object, e As EventArgs)
        GoToPosition(WdGoToItem.wdGoToField, WdGoToDirection.wdGoToNext)
    End Sub

    Private Sub FieldLast_Click(sender As Object, e As EventArgs)
        GoToPosition(WdGoToItem.wdGoToField, WdGoToDirection.wdGoToLast)
    End Sub

End Class
