' Lets the user set two view options and keeps them: the click handler saves the form's layout
' state, applies bookmark visibility to Word's active window, stores both checkboxes in user
' settings and updates MakeTemplateGroup, while loading restores the saved state.
Imports Pelrevan.Common
Imports Pelrevan.Tools
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Word
Public Class FShowView_Set

    Private Sub ButtonX1_Click(sender As Object, e As EventArgs) Handles ButtonX1.Click
        Pelrevan.Tools.CToolUtils.SaveFrmSet(Me.Name, Me.TableLayoutPanel1, Nothing)
        WordAddin.AppGlobals.WordApp.ActiveWindow.View.ShowBookmarks = Me.ShowBookMark.Checked
        Dim s = My.Settings
        s.View_ShowBookMark = Me.ShowBookMark.Checked
        s.View_HideMakeTemplateGroup = Me.HideMakeTemplateGroup.Checked
        s.Save()
        ' The setting is "hide", so it is inverted to get Visible; a checked box hides the group.
        Addin.CurrentInstance.MakeTemplateGroup.Visible = Not s.View_HideMakeTemplateGroup
        s = Nothing
        Me.Close()
    End Sub

    Private Sub FShowViewSet_Load(sender As Object, e As EventArgs) Handles Me.Load
        Pelrevan.Tools.CToolUtils.InitionalFrm(Me.Name, Me.TableLayoutPanel1)
    End Sub
End Class
