' Loads the document variables that have values in the current selection and merges duplicates
' into counted rows for a report when the form opens. Merging runs on a worker thread. Results
' return to the UI thread through Invoke, and an empty result shows a message instead.
Imports DevComponents.DotNetBar
Imports Pelrevan.Common
Imports Microsoft.Office.Interop.Word
Imports AddinExpress.WD

Partial Public Class FTableAndSingleValue_DanzhiShowVariableList
    Inherits DevComponents.DotNetBar.Office2007Form

    Private Async Sub HandleLoadVariables(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            ' Cleared in Finally after the awaited work ends, on success or failure.
            Me.Text = "正在筛选和合并单值变量……"

            Dim rngResult = CBackOpenWordObjects.BackSelectionRng()
            Dim allVars = (Await CDocVariableUtils_COM.GetDocVariablesWithValue(rngResult.Item2)).Item1
            Await Task.Run(
                Sub()
                    If allVars.Count > 0 Then
                        Dim listCount As New List(Of CDocVariable)
                        For Each item In allVars
                            ' Rows match only on equal VarID and Value, so one variable with two
                            ' values gives two rows.
                            Dim found = listCount.Find(Function(x) x.VarID = item.VarID AndAlso x.Value = item.Value)
                            If found Is Nothing Then
                                Dim var As New CDocVariable()
                                var.FieldCodeText = item.FieldCodeText
                                var.Value = item.Value
                                var.Count = item.Count
                                listCount.Add(var)
                            Else
                                ' Each later duplicate adds one to the first match's count.
                                found.Count = found.Count + 1
                            End If
                        Next
                        ' Invoke is needed because the report and label belong to the UI thread.
                        Me.Invoke(New RefreshCallback(
                                  Sub()
                                      Me.Report1.DataBind(listCount)
                                      Me.LabelItem1.Text = String.Format("共 {0} 项变量", listCount.Count)
                                  End Sub))
                    Else
                        Me.Invoke(New RefreshCallback(AddressOf ShowResultText))
                    End If
                End Sub)
        Catch ex As Exception
            MessageBox.Show(ex.ToString(), "", MessageBoxButtons.OK, MessageBoxIcon.Hand)
        Finally
            Me.Text = ""
        End Try
    End Sub

End Class
