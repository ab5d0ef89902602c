Imports Microsoft.Office.Interop.Word

' The members of CWordTableUtils the add-in module calls (Addin.TableToolHandlers.vb CreateAndDelShortKey, Addin.TableTitleWorker.vb TableTitleWorker).
Partial Public Class CWordTableUtils

    ''' <summary>
    ''' The outline-level shortcut: Ctrl with a digit key sets the outline level of the selected
    ''' paragraphs to that digit (1-9), Ctrl+0 makes them body text.
    ''' </summary>
    Public Shared Sub SetParaghOutlineLevel(ByVal sender As Object, ByVal e As AddinExpress.MSO.ADXKeyDownEventArgs)
        If Not e.Ctrl OrElse e.Alt OrElse e.KeyValue < Keys.D0 OrElse e.KeyValue > Keys.D9 Then Return
        Dim level As Integer = e.KeyValue - Keys.D0
        WordAddin.AppGlobals.WordApplication.Selection.Range.ParagraphFormat.OutlineLevel =
            If(level = 0, WdOutlineLevel.wdOutlineLevelBodyText, CType(level, WdOutlineLevel))
        e.Handled = True
    End Sub

    ''' <summary>Whether the table's first row is set as its title (heading) row.</summary>
    Public Shared Function IsTableTitieExist(ByVal table As Table) As Boolean
        Return table.Rows(1).HeadingFormat <> 0
    End Function

End Class
