' Handles the save button. On the first navigation panel it saves settings, then awaits a
' range-pair lookup on the current workbook; on any other panel it saves notes under FangAn's
' text. The nested ExportContext reads up to eight rows of Report1 and adds two names per row to
' the worksheet named in that row. When it is not locked, it also rebuilds two range lists in row
' order, so the lists stay paired by index. Pane must be set before ExportRangeNames runs, because
' the copy constructor does not copy it.
Imports DevComponents.DotNetBar
Imports Microsoft.Office.Interop

Partial Public Class ADXWordTaskPane_AddNotesZhuShihao
    Inherits AddinExpress.WD.ADXWordTaskPane

    Private Async Sub OnAddNotesClicked2(sender As Object, e As EventArgs) Handles SaveSet.Click
        If NavigationPane1.SelectedPanel.Equals(NavigationPanePanel1) Then
            SaveSettingsToDatabase()
            Await GetRangePairAsync(CurrentWorkbook, True)
        ElseIf Len(FangAn.Text) > 0 Then
            ' Reached only when another panel is selected; if FangAn is empty, nothing is saved.
            SaveNotesToDb(FangAn.Text)
        End If
    End Sub

    Partial Friend NotInheritable Class ExportContext
        Public IsLocked As Boolean
        Public FirstRanges As List(Of Excel.Range)
        Public SecondRanges As List(Of Excel.Range)
        Public Workbook As Excel.Workbook
        Public Pane As ADXWordTaskPane_AddNotesZhuShihao

        ''' <summary>
        ''' The lists are assigned by reference, so the copy shares them with the source object.
        ''' </summary>
        Public Sub New(other As ExportContext)
            If other IsNot Nothing Then
                IsLocked = other.IsLocked
                FirstRanges = other.FirstRanges
                SecondRanges = other.SecondRanges
                Workbook = other.Workbook
            End If
        End Sub

        Friend Sub ExportRangeNames()
            Try
                With Pane.Report1
                    ' When locked, the existing lists are kept and nothing is added to them.
                    If Not IsLocked Then
                        FirstRanges = New List(Of Excel.Range)
                        SecondRanges = New List(Of Excel.Range)
                    End If
                    ' Rows with an empty column-1 value are skipped and add to neither list.
                    For row As Byte = 1 To 8
                        If Len(.Item(row, 1).Value) > 0 Then
                            Dim sheetName As String = Split(CStr(.Item(row, 1).Value), CStr(Global.ResourceLookup.ResourceStrings.BoxInt(49670)))(0).Replace(CStr(Global.ResourceLookup.ResourceStrings.BoxInt(132522)), "")
                            With CType(Workbook.Worksheets(sheetName), Excel.Worksheet)
                                Dim rangeName As String = String.Format(CStr(Global.ResourceLookup.ResourceStrings.BoxInt(49552)), Pane.Report1(row, 0).Value)
                                ' If the cell text has no separator, index 1 throws and the
                                ' handler below ends the whole loop.
                                Dim address As String = Split(CStr(Pane.Report1(row, 1).Value), CStr(Global.ResourceLookup.ResourceStrings.BoxInt(49670)))(1)
                                ' The third argument, False, adds the name as hidden.
                                Dim name As Excel.Name = .Names.Add(rangeName, String.Format(CStr(Global.ResourceLookup.ResourceStrings.BoxInt(78664)), sheetName, address), False)
                                If Not IsLocked Then
                                    FirstRanges.Add(name.RefersToRange)
                                End If
                                ' The second name uses the same column-0 key with another format
                                ' and takes its address from column 4.
                                rangeName = String.Format(CStr(Global.ResourceLookup.ResourceStrings.BoxInt(49594)), Pane.Report1(row, 0).Value)
                                address = Split(CStr(Pane.Report1(row, 4).Value), CStr(Global.ResourceLookup.ResourceStrings.BoxInt(49670)))(1)
                                name = .Names.Add(rangeName, String.Format(CStr(Global.ResourceLookup.ResourceStrings.BoxInt(78664)), sheetName, address), False)
                                If Not IsLocked Then
                                    SecondRanges.Add(name.RefersToRange)
                                End If
                            End With
                        End If
                    Next
                End With
            Catch ex As Exception
                ' Names added before a failure are kept, and the lists keep their partial
                ' contents.
                MessageBox.Show(ex.ToString(), CStr(Global.ResourceLookup.ResourceStrings.BoxInt(12134)), MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End Sub
    End Class

End Class
