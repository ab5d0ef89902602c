' Fills the form at load time from stored settings, with each key taken from LookupString. Whether
' LookupString(2002) is empty decides which tab is selected and which fields are filled. Any
' exception shows its message and exits the application.
Imports DevComponents.DotNetBar
Imports Newtonsoft.Json
Imports HttpHelper
Imports System.Management
Partial Public Class FRegMain
    Inherits DevComponents.DotNetBar.Office2007Form

    Private Sub OnFormLoad(sender As Object, e As EventArgs) Handles Me.Load
        Try
            _valuesByKey = MPublic.ReadSettings()

            With _valuesByKey
                ' Nothing or an empty string selects the first tab. Any other value selects the
                ' second.
                If LookupString(2002) Is Nothing OrElse LookupString(2002).Equals("") Then
                    TabControl1.SelectedIndex = 0
                    userName.Text = .Item(LookupString(62))
                    userpwd.Text = .Item(LookupString(2030))
                Else
                    TabControl1.SelectedIndex = 1
                    UserQQName.Text = .Item(LookupString(2046))
                    ProjectID.Text = .Item(LookupString(2074))
                    ProjectName.Text = .Item(LookupString(2100))
                    ' The value is split only if it contains the separator. Part 0 fills
                    ' CompanysName, part 1 fills SubBranchName, and any later parts are ignored.
                    If .Item(LookupString(2126)).Contains(LookupString(2150)) Then
                        CompanysName.Text = Split(.Item(LookupString(2126)), LookupString(2150))(0)
                        SubBranchName.Text = Split(.Item(LookupString(2126)), LookupString(2150))(1)
                    End If
                    userpwd.Text = .Item(LookupString(2030))
                    ' This uses the same key that fills userName in the first branch.
                    DepartmentName.Text = .Item(LookupString(62))
                    EmployeeName.Text = .Item(LookupString(2156))
                    PhoneNo.Text = .Item(LookupString(2170))
                End If
            End With


        Catch ex As Exception
            MessageBoxEx.Show(ex.Message, LookupString(356), MessageBoxButtons.OK, MessageBoxIcon.Error)
            Application.Exit()

        End Try
    End Sub
End Class
