' Settings dialog for table and single-value options. On load it restores the two layout panels
' through CToolUtils.InitionalFrm. The confirm button copies each control's state into
' My.Settings, persists it, saves both panels through CToolUtils.SaveFrmSet and disposes the form.
Imports Pelrevan.Tools

Partial Public Class FTableAndSinglevalue_Set
    Inherits DevComponents.DotNetBar.Office2007Form

    Private Sub SaveFormSettings(sender As Object, e As EventArgs) Handles ButtonX1.Click
        With My.Settings

            .FTableAndSinglevalue_Set_OneValueChange = Me.OneValueChange.Checked
            .FTableAndSinglevalue_Set_OperationFormat = Me.Operation.Text
            .FTableAndSinglevalue_Set_OperationValue = Me.OperatValue.Text
            .FTableAndSinglevalue_Set_Decimals = Me.Decimals.Value
            .FTableAndSinglevalue_Set_ShowExcelSelector = Me.ShowExcelSelector.Checked
            ' If no item is selected, SelectedIndex is -1 and CByte raises an OverflowException.
            .FTableAndSinglevalue_Set_TableWidthStyle = CByte(Me.TableWidthStyle.SelectedIndex)
            .FTableAndSinglevalue_Set_TableWidthcm = CSng(Me.TableWidthcm.Value)
            .FTableAndSinglevalue_Set_Undo = Me.UndoOption.Checked
            .FTableAndSinglevalue_Set_UnlinkTable = Me.UnlinkTable.Checked
            .FTableAndSinglevalue_Set_UnlinkSingleValue = Me.UnlinkSingleValue.Checked
            .FTableAndSinglevalue_Set_ChangePathTableandSinglevalue = Me.ChangePathTableandSinglevalue.Checked
            .FTableAndSinglevalue_Set_UpdateSingleValue = Me.UpdateSingleValue.Checked
            .FTableAndSinglevalue_Set_ExplanGroup = Me.ExplanGroup.Checked
            ' The UpdateTable setting is read from the FastUpdate checkbox.
            .FTableAndSinglevalue_Set_UpdateTable = Me.FastUpdate.Checked
            .FTableAndSinglevalue_Set_SaveTableSetToJson = Me.SaveTableSetToJson.Checked
            .FTableAndSinglevalue_Set_SetCellFormat = Me.SetCellFormat.Checked

            ' Without Save, the assigned values last only for the current session.
            .Save()
        End With

        Pelrevan.Tools.CToolUtils.SaveFrmSet("", Me.TableLayoutPanel1, Nothing)
        Pelrevan.Tools.CToolUtils.SaveFrmSet("", Me.TableLayoutPanel2, Nothing)

        ' Disposing comes last, so both panels are saved while their controls still exist.
        Me.Dispose()
    End Sub

    Private Sub RestoreFormLayouts(sender As Object, e As EventArgs) Handles MyBase.Load
        Pelrevan.Tools.CToolUtils.InitionalFrm("", Me.TableLayoutPanel1)
        Pelrevan.Tools.CToolUtils.InitionalFrm("", Me.TableLayoutPanel2)
    End Sub

    Private Sub UpdateWidthEnabled(sender As Object, e As EventArgs) Handles TableWidthStyle.SelectedIndexChanged
        ' The centimetre box is editable only for the third width style, at index 2.
        Me.TableWidthcm.Enabled = (Me.TableWidthStyle.SelectedIndex = 2)
    End Sub

End Class
