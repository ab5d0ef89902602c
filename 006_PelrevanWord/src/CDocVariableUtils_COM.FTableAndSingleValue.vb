Imports Pelrevan.Common
Imports MSWord = Microsoft.Office.Interop.Word

' The CDocVariableUtils_COM member the single-value forms and panes call and no file declares.
Partial Public Class CDocVariableUtils_COM

    ''' <summary>
    ''' Reads the valued DocVariable fields on a pool thread: the whole document when WholeDocument
    ''' is True or the selection stands for it (CBackOpenWordObjects.BackSelectionRng), else the
    ''' selected range. Item2 is True when the whole document was read.
    ''' </summary>
    Public Shared Async Function GetDocVariablesWithValue(ByVal WholeDocument As Boolean) As Task(Of (List(Of CDocVariable), Boolean))
        Dim Result As (List(Of CDocVariable), Boolean)
        Await Task.Run(Sub()
                           Dim rng As MSWord.Range = Nothing
                           If Not WholeDocument Then
                               Dim sel As (MSWord.Range, Boolean) = CBackOpenWordObjects.BackSelectionRng()
                               rng = sel.Item1
                               WholeDocument = sel.Item2
                           End If
                           Result = If(WholeDocument, (GetAllDocVariablesHaveValue(), True), (SelectionDocVariableTolist(rng), False))
                       End Sub)
        Return Result
    End Function

End Class
