' Dialog that restores its saved layout on load and, when the button is clicked, stores that
' layout and the chosen conversion options in user settings before closing.
Imports System.Windows.Forms
Imports Pelrevan.Tools

Public Class FOther_CurrencyChange
    Private Sub ButtonX1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonX1.Click
        ' Uses the same form key as the load handler, so both names must stay identical for the
        ' layout to round-trip.
        Pelrevan.Tools.CToolUtils.SaveFrmSet("FOther_CurrencyChange", TableLayoutPanel1, Nothing)
        My.Settings.CurrencyChange_Left = StartComboBox.Text
        My.Settings.CurrencyChange_Right = EndComboBox.Text
        My.Settings.CurrencyChange_LastIsDanwei = LastIsDanwei.Checked
        My.Settings.CurrencyChange_Baoliu2shu = Baoliu2shu.Checked
        My.Settings.AddThousandNoEndwith = AddThousandNoEndwith.Text
        ' Without Save, the assigned settings would be lost when the application exits.
        My.Settings.Save()
        Me.Close()
    End Sub

    Private Async Sub FOther_CurrencyChange_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Await Pelrevan.Tools.CToolUtils.InitionalFrm("FOther_CurrencyChange", TableLayoutPanel1)
    End Sub
End Class
