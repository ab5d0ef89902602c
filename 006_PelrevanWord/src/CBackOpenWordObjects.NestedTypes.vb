' Nested types that hold Word table data during scanning. TableScanContext.CollectTitles gets
' tables from BackTables for the active document and selection. It walks them with a status-bar
' progress message and stores the chosen tables in TitleResult, together with the found flag from
' BackTables. KeepExistingTitles must be set before the call, because it decides whether tables
' whose title fails TableTitleReg are still listed. BreakPageTable and CBreakPageCell only carry
' values.
Imports Pelrevan.Common

Partial Public Class CBackOpenWordObjects
    Class BreakPageTable
        Property WordTable As Microsoft.Office.Interop.Word.Table
        Property BreakPages As Integer
        Property Page As Integer?
        Property StartRow As Integer
        Property EndRow As Integer
    End Class
    Class CBreakPageCell
        Property PreCell As Microsoft.Office.Interop.Word.Cell
        Property PreCellRowEnd As Integer
        Property NextCell As Microsoft.Office.Interop.Word.Cell
        Property NextCellRowEnd As Integer
    End Class

    Friend NotInheritable Class TableScanContext
        ''' <summary>
        ''' TitleResult becomes (Nothing, False) when BackTables returns no tables. If an exception
        ''' is raised, TitleResult keeps its previous value.
        ''' </summary>
        Public TitleResult As (List(Of CWordTableTitleInfo), Boolean)
        Public KeepExistingTitles As Boolean

        Friend Sub CollectTitles()
            Dim title As String
            Dim tableIndex As Integer
            Try
                Dim tables As Microsoft.Office.Interop.Word.Tables
                Dim titles As New List(Of CWordTableTitleInfo)
                Dim result As (Boolean, Microsoft.Office.Interop.Word.Tables) = CBackOpenWordObjects.BackTables(WordAddin.AppGlobals.WordApp.ActiveDocument, WordAddin.AppGlobals.WordApp.Selection)
                Dim found As Boolean = result.Item1
                tables = result.Item2
                If tables Is Nothing Then
                    TitleResult = (Nothing, False)
                    Return
                End If
                Dim tableCount As Integer = tables.Count
                For Each tbl As Microsoft.Office.Interop.Word.Table In tables
                    title = tbl.Title
                    ' The counter starts at 1 and is advanced for every table before filtering, so
                    ' skipped tables still use up a number.
                    tableIndex += 1
                    WordAddin.AppGlobals.WordApp.StatusBar = String.Format("", tableIndex, tableCount)
                    ' Tables with one cell or fewer are never added, whatever their title.
                    If tbl.Range.Cells.Count > 1 Then
                        If Len(title) > 0 AndAlso CWordTableTitleInfo.TableTitleReg.IsMatch(title) Then
                            titles.Add(New CWordTableTitleInfo With {.TitleInfo = title, .TableIndex = String.Format("", tableIndex), .Table = tbl})
                        ElseIf KeepExistingTitles Then
                            ' These entries set Dir to Nothing and leave TitleInfo unset.
                            titles.Add(New CWordTableTitleInfo With {.Dir = Nothing, .TableIndex = String.Format("", tableIndex), .Table = tbl})
                        End If
                    End If
                Next
                WordAddin.AppGlobals.WordApp.StatusBar = ""
                TitleResult = (titles, found)
            Catch ex As Exception
                MessageBox.Show(ex.ToString(), "", MessageBoxButtons.OK, MessageBoxIcon.Hand)
            End Try
        End Sub
    End Class
End Class
