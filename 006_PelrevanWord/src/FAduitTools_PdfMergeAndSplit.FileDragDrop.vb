' Gathers file paths from the Report1 grid and loads files dropped onto it. DragEnter accepts only
' file-drop data, showing the Link effect. DragDrop hands GetDroppedFiles' list to PopulateReport
' as an array.
Partial Public Class FAduitTools_PdfMergeAndSplit
    Inherits DevComponents.DotNetBar.Office2007Form

    Friend WithEvents LeftRotateItem As LiuZhenHong.Controls.WFNew.BaseButtonItem
    Friend WithEvents RightRotateItem As LiuZhenHong.Controls.WFNew.BaseButtonItem

    ''' <summary>
    ''' Returns marked paths in grid order, each path once; an empty list when the grid has no data
    ''' rows.
    ''' </summary>
    Private Function CollectFilePaths(Optional extensions As String() = Nothing) As List(Of String)
        Dim result As New List(Of String)
        Dim filePath As String
        With Report1
            If .RowCount > 1 Then
                For i As Integer = 1 To .Rows.Count - 1
                    filePath = .Item(i, 3).Value
                    ' Row 0 is skipped. A row counts when column 0 is non-empty and its integer
                    ' value is 1 or -1; column 3 holds the path.
                    If Len(.Item(i, 0).Value) > 0 AndAlso Math.Abs(CInt(.Item(i, 0).Value)) = 1 AndAlso Not result.Contains(filePath) Then
                        If extensions Is Nothing Then
                            result.Add(filePath)
                        Else
                            ' GetExtension keeps the dot, so filter entries must be lower case
                            ' with a leading dot, like ".pdf".
                            If extensions.Contains(System.IO.Path.GetExtension(filePath).ToLower) Then
                                result.Add(filePath)
                            End If
                        End If
                    End If
                Next
            End If
        End With
        Return result
    End Function

    Private Sub Report1_DragEnter(sender As Object, e As DragEventArgs) Handles Report1.DragEnter
        SetDragEffect(e)
    End Sub

    Private Sub SetDragEffect(e As DragEventArgs)
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            ' 设置拖放效果为Link，即允许拖放操作
            e.Effect = DragDropEffects.Link
        Else
            ' 设置拖放效果为None，即不允许拖放操作
            e.Effect = DragDropEffects.None
        End If
    End Sub

    Private Sub HandleDragDrop(sender As Object, e As DragEventArgs) Handles Report1.DragDrop
        Dim files As List(Of String) = GetDroppedFiles(e)
        ' Nothing leaves the grid unchanged.
        If files Is Nothing Then Return
        PopulateReport(files.ToArray)
    End Sub
End Class
