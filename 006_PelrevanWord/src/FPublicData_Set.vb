Public Class FPublicData_Set
    ''' <summary>
    ''' Copies each checkbox into its matching setting; this pairing must mirror the load handler,
    ''' because the option numbers don't follow the setting order.
    ''' </summary>
    Private Sub ButtonX1_Click(sender As Object, e As EventArgs) Handles ButtonX1.Click
        With My.Settings
            .publicDataSet_zj = OptionFiveCheck.Checked
            .publicDataSet_bndbg = OptionTwoCheck.Checked
            .publicDataSet_ndbg = OptionOneCheck.Checked
            .publicDataSet_sjdbg = OptionFourCheck.Checked
            .publicDataSet_yjdbg = OptionThreeCheck.Checked
            .publicDataSet_SearchAccountResultNums = SearchAccountResultNums.Checked
            ' Persists the values so they survive a restart; without it, changes last only for
            ' this run.
            .Save()
        End With

        ' Closes only after saving, so settings are already stored.
        Me.Close()
    End Sub

    ''' <summary>
    ''' 事件类--加载事件
    ''' </summary>
    Private Sub FPublicData_Set_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Restores each checkbox from the saved settings so the dialog opens showing current
        ' choices.
        With My.Settings
            OptionFiveCheck.Checked = .publicDataSet_zj
            OptionTwoCheck.Checked = .publicDataSet_bndbg
            OptionOneCheck.Checked = .publicDataSet_ndbg
            OptionFourCheck.Checked = .publicDataSet_sjdbg
            OptionThreeCheck.Checked = .publicDataSet_yjdbg
            SearchAccountResultNums.Checked = .publicDataSet_SearchAccountResultNums
        End With
    End Sub
End Class
