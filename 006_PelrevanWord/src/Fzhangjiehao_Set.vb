' A settings form that edits a list of join characters held in the settings database and previews
' reference options as the user changes them. Load fills the list, restores the saved control
' states and only then enables the live preview. The add and remove buttons each rewrite the whole
' list to the database as one concatenated value. Confirming stores the choices in application
' settings and closes the form.
Imports Pelrevan.Tools

Public Class Fzhangjiehao_Set

    ''' <summary>
    ''' Stays False while Load fills the controls, so change events raised during setup do not call
    ''' ApplyReferenceSettings.
    ''' </summary>
    Dim FistLoad As Boolean = False

    Private Sub Fzhangjiehao_Set_Load(sender As Object, e As EventArgs) Handles Me.Load
        JoinCharIndex.Items.Clear()
        ' The list comes from the first value of the dictionary returned for CSetDbStyleName.
        JoinCharIndex.Items.AddRange(Split(CStr(CType(CDoSql.SearchSetDbToDic(CSetDbStyleName), Dictionary(Of String, Object)).Values.FirstOrDefault), ""))
        Pelrevan.Tools.CToolUtils.InitionalFrm(CSetName, TableLayoutPanel1)
        ' Set last, after InitionalFrm has restored the controls.
        FistLoad = True
    End Sub

    Private Sub ButtonX3_Click(sender As Object, e As EventArgs) Handles ButtonX3.Click
        With JoinCharIndex
            If Not .Items.Contains(.Text) Then
                ' A new entry goes to the top, and then every item is joined and saved under Style
                ' CSetName.
                .Items.Insert(0, .Text)
                Dim settings As New List(Of CSettings)
                settings.Add(New CSettings With {
                    .Value = String.Join("", JoinCharIndex.Items.Cast(Of Object).Select(Function(x) x)),
                    .SetName = "",
                    .Style = CSetName})
                CDoSql.UpdateValueToSettingDB(settings)
            End If
        End With
    End Sub

    Private Sub ButtonX4_Click(sender As Object, e As EventArgs) Handles ButtonX4.Click
        With JoinCharIndex
            If .Items.Contains(.Text) Then
                .Items.Remove(.Text)
                Dim settings As New List(Of CSettings)
                settings.Add(New CSettings With {
                    .Value = String.Join("", JoinCharIndex.Items.Cast(Of Object).Select(Function(x) x)),
                    .SetName = "",
                    .Style = CSetName})
                CDoSql.UpdateValueToSettingDB(settings)
                ' Selects the first remaining entry, or leaves the selection alone when the list
                ' is now empty.
                If .Items.Count >= 1 Then
                    .SelectedIndex = 0
                End If
            End If
        End With
    End Sub

    Private Sub ButtonX2_Click(sender As Object, e As EventArgs) Handles ButtonX2.Click
        ' Stores the layout state first, then the option values, before Dispose closes the form.
        Call Pelrevan.Tools.CToolUtils.SaveFrmSet(CSetName, TableLayoutPanel1, Nothing)
        With My.Settings
            .Zhangjieyinyong_ShowStyle = CByte(ShowStyle.SelectedIndex)
            .Zhangjieyinyong_JoinCharIndex = JoinCharIndex.Text
            .Zhangjieyinyong_TitleAddyinhao = TitleAddyinhao.Checked
            .Zhangjieyinyong_YinyongStyle = YinyongStyle.Checked
            .Zhangjieyinyong_AddInEach = AddInEach.Checked
            .Zhangjieyinyong_AddInLast = AddInLast.Checked
            .Save()
        End With
        Me.Dispose()
    End Sub

    Private Sub ComboBox_TextChanged(sender As Object, e As EventArgs) Handles ShowStyle.SelectedIndexChanged, JoinCharIndex.TextChanged, TitleAddyinhao.CheckedChanged, AddInEach.CheckedChanged
        If FistLoad = True Then
            ' Passes the current control values on every change once loading has finished.
            Call ApplyReferenceSettings(CByte(ShowStyle.SelectedIndex), JoinCharIndex.Text, TitleAddyinhao.Checked, AddInEach.Checked)
        End If
    End Sub

End Class
