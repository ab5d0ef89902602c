' Checks and gathers registration input from a two-tab form. CheckPageControls decides whether a
' page is complete. BuildRegistrationInfo reads the selected tab into key/value pairs and adds a
' machine identifier and the program name. A tab-change handler fills the company list from a
' setting. Keys and comparison texts all come from the resource catalog by index.
Partial Class FRegMain
    Inherits DevComponents.DotNetBar.Office2007Form

    Private Function CheckPageControls(ByVal pageIndex As Byte) As Boolean
        ' Page 0 needs only the two personal fields; any other index checks the input controls in
        ' TableLayoutPanel3 and then the phone and email.
        If pageIndex = 0 Then
            If Len(UserQQName.Text) = 0 OrElse Len(UserRegStyle.Text) = 0 Then
                Return False
            Else
                Return True
            End If
        End If

        For Each ctl As Object In TableLayoutPanel3.Controls
            ' The first type test lowercases the name and the second does not. Because `Or` does
            ' not short-circuit, both tests always run.
            Dim isInput As Boolean = ctl.GetType().ToString().ToLower().Contains(MessageCatalog.ResourceStrings.GetString(2184)) Or ctl.GetType().ToString().Contains(MessageCatalog.ResourceStrings.GetString(2204))
            If isInput Then
                ' A late-bound property read, two levels deep, that returns zero marks the control
                ' as empty and fails the page.
                If CallByName(CallByName(ctl, MessageCatalog.ResourceStrings.GetString(2228), CallType.Get), MessageCatalog.ResourceStrings.GetString(2240), CallType.Get) = 0 Then
                    Return False
                End If
            End If
        Next

        If Not MPublic.CheckPhone(PhoneNo.Text) OrElse Not MPublic.CheckEmail(EmailAddress.Text) Then
            Return False
        End If
        Return True
    End Function

    Private Function BuildRegistrationInfo() As Dictionary(Of String, String)
        ' The CPU and BIOS ids are joined with no separator.
        Dim machineId As String = MComputerInfo.GetCpuID() & MComputerInfo.GetBiosId()
        Dim info As New Dictionary(Of String, String)
        Dim tabText As String = TabControl1.SelectedTab.Text
        ' Dictionary.Add throws on a duplicate key. The first branch adds two keys with empty
        ' values and has no key 2170.
        With info
            If tabText = MessageCatalog.ResourceStrings.GetString(694) Then
                .Add(MessageCatalog.ResourceStrings.GetString(2030), UserRegStyle.Text)
                .Add(MessageCatalog.ResourceStrings.GetString(62), UserQQName.Text)
                .Add(MessageCatalog.ResourceStrings.GetString(2156), MessageCatalog.ResourceStrings.GetString(2256))
                .Add(MessageCatalog.ResourceStrings.GetString(2126), "")
                .Add(MessageCatalog.ResourceStrings.GetString(2100), "")
            Else
                ' The company and sub-branch names are joined by a separator from the catalog.
                .Add(MessageCatalog.ResourceStrings.GetString(2126), CompanysName.Text & MessageCatalog.ResourceStrings.GetString(2150) & SubBranchName.Text)
                .Add(MessageCatalog.ResourceStrings.GetString(2100), DepartmentName.Text)
                .Add(MessageCatalog.ResourceStrings.GetString(2030), EmployeeStyle.Text)
                .Add(MessageCatalog.ResourceStrings.GetString(62), EmployeeName.Text)
                .Add(MessageCatalog.ResourceStrings.GetString(2156), PhoneNo.Text)
                .Add(MessageCatalog.ResourceStrings.GetString(2170), EmailAddress.Text)
            End If
            .Add(MessageCatalog.ResourceStrings.GetString(2264), machineId)
            .Add(MessageCatalog.ResourceStrings.GetString(2286), MPublic.SoftName)
        End With
        Return info
    End Function

    Private Sub PopulateComboItems(ByVal sender As Object, ByVal e As EventArgs) Handles TabControl1.SelectedIndexChanged
        ' The list is cleared before refilling, so switching to this tab again never duplicates
        ' items.
        If TabControl1.SelectedTab.Text = MessageCatalog.ResourceStrings.GetString(1180) Then
            With CompanysName
                .Items.Clear()
                .Items.AddRange(Split(My.Settings.CompanyList, MessageCatalog.ResourceStrings.GetString(2306)).ToArray())
            End With
        End If
    End Sub

    Private Sub LaunchProgramMinimized(ByVal sender As Object, ByVal e As EventArgs) Handles ButtonX3.Click
        ' With Wait set to False, Shell returns at once and the timeout has no effect.
        Shell(MessageCatalog.ResourceStrings.GetString(2312), AppWinStyle.MinimizedFocus, False, -1)
    End Sub
End Class
