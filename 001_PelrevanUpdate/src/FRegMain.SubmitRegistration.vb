' Registers the program when the button is clicked: it validates the current tab, posts the user's
' details to a server, and stores the outcome in the registry and in My.Settings. If the server
' does not confirm success, a local record is built with an end date chosen by the selected style
' and is written only if the second JSON exchange succeeds. If the server confirms success, the
' returned account sets the authorization state, and the form closes once the account is written
' to the registry.
Imports System.Windows.Forms
Imports System.IO.Ports
Imports Newtonsoft.Json
Imports DevComponents.DotNetBar2.Controls
Imports DevComponents.DotNetBar
Imports DevComponents.DotNetBar.Controls
Imports System.Management
Imports RemoteUpdate

Partial Public Class FRegMain
    Inherits DevComponents.DotNetBar.Office2007Form

    ''' <summary>
    ''' Async Sub event handler; after each Await the code resumes on the UI thread, so the
    ''' MessageBox calls and control reads stay valid.
    ''' </summary>
    Private Async Sub RunRegistration(sender As Object, e As EventArgs) Handles ButtonX1.Click
        Try
            ' The selected tab index is narrowed to a Byte, so CheckPageControls validates only
            ' the page the user is on.
            If Not CheckPageControls(CByte(TabControl1.SelectedIndex)) Then
                MessageBox.Show(Me, MPublic.GetLanguage(5766), GetLanguage(356), Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Error)
                Return
            End If
            If Not CCheckNetwork.IsNetworkConnected Then
                MessageBox.Show(Me, MPublic.GetLanguage(5850), GetLanguage(356), Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Error)
                Return
            End If
            SoftName = CToolUtils.BackSoftName()
            Dim RegistryValues = BuildRegistrationInfo()
            Dim Lines = New List(Of String)
            For Each Current In RegistryValues
                ' Each pair becomes one line with a lower-cased key and a quoted value, e.g. key
                ' "Name", value abc gives name="abc"; the lines are joined with CRLF.
                Lines.Add(String.Format("{0}=""{1}""", Current.Key.ToLower, Current.Value))
            Next
            Dim Response = Await ApiClient.ItPMYQW3nv(String.Join(vbCrLf, Lines.ToArray))
            ' Now is read once, so every date written below shares the same base time.
            Dim Now = GetBeijingTime()
            If Response Is Nothing Then
                MessageBox.Show(MPublic.GetLanguage(6060), GetLanguage(356), Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Error)
                Return
            End If
            ' When the server reports failure, the flag is cleared and a local record is assembled
            ' instead of the server's account.
            If Not Response.success Then
                MPublic.authorizeStatus = False
                Dim TabText = CStr(TabControl1.SelectedTab.Text)
                Dim ProjectIdText As String
                Dim ProjectName2 As String
                Dim Style As String
                ' On the tab whose text equals GetLanguage(694), the project fields are left empty
                ' and the style comes from UserRegStyle.
                If TabText = GetLanguage(694) Then
                    Style = CStr(UserRegStyle.Text)
                    ProjectIdText = ""
                    ProjectName2 = ""
                Else
                    ProjectIdText = CStr(ProjectID.Text)
                    ProjectName2 = CStr(ProjectName.Text)
                    Style = CStr(EmployeeStyle.Text)
                End If
                With RegistryValues
                    .Add(PubClass.GetLanguage(2624), Now.ToString(GetLanguage(3232)))
                    .Add(PubClass.GetLanguage(178), CStr(False))
                    .Add(PubClass.GetLanguage(4404), TabText)
                    ' The end date is offset from Now by the style: six months, two days, one
                    ' hundred years or one year; a style matching no case adds no GetLanguage(122)
                    ' entry.
                    Select Case Style
                        Case GetLanguage(1850)
                            .Add(PubClass.GetLanguage(122), Now.AddMonths(6).ToString(GetLanguage(3232)))
                        Case GetLanguage(5894)
                            .Add(PubClass.GetLanguage(122), Now.AddDays(2).ToString(GetLanguage(3232)))
                        Case GetLanguage(1108), GetLanguage(1838)
                            .Add(PubClass.GetLanguage(122), Now.AddYears(100).ToString(GetLanguage(3232)))
                        Case GetLanguage(1120)
                            .Add(PubClass.GetLanguage(122), Now.AddYears(1).ToString(GetLanguage(3232)))
                    End Select
                    .Add(PubClass.GetLanguage(2046), ProjectIdText)
                    .Add(PubClass.GetLanguage(2074), ProjectName2)
                End With
                Dim Json = JsonConvert.SerializeObject(RegistryValues)
                ' CType throws if FetchUpdateInfo returns another type; the Catch block then
                ' handles it.
                Dim Parsed = CType(UpdateJsonClient.FetchUpdateInfo(Json), JsonToEntity.CBackjson)
                If Parsed IsNot Nothing AndAlso Parsed.success Then
                    ' The GetLanguage(2264) entry is removed so it is not written to the registry.
                    RegistryValues.Remove(PubClass.GetLanguage(2264))
                    If WriteDicToReg(RegistryValues) Then
                        MessageBox.Show(Me, PubClass.GetLanguage(5906), GetLanguage(356), Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Information)
                    End If
                Else
                    MessageBox.Show(Me, Err.ToString, GetLanguage(356), Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Error)
                End If
                Return
            End If
            Dim Account = Response.data.account
            MPublic.authorizeStatus = Account.authorizeStatus
            ' If the account is not authorized, the user sees the apply date and nothing is saved.
            If Not MPublic.authorizeStatus Then
                MessageBox.Show(Me, String.Format(GetLanguage(5942), FormatDateTime(Account.applyDate, DateFormat.ShortDate)), GetLanguage(356), Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Information)
                Return
            End If
            Dim ApplyDateText = Now.ToString(GetLanguage(3232))
            With My.Settings
                .ename = Account.ename
                .token = Response.data.token
                .lastUpdateDate = Account.applyDate
                .outDate = Account.outDate
                ' The authorization date is reduced to its short-date form, dropping the time of
                ' day.
                .authorizationDate = CDate(FormatDateTime(CDate(Account.authorizationDate), DateFormat.ShortDate))
                .authorizeStatus = CStr(True)
                .lastCheckDate = CDate(ApplyDateText)
                .RealMacID = Account.realMacID
                ' Checknums counts each successful authorization that reaches this point.
                .Checknums += 1
                .Save()
            End With
            ' The MAC value is kept in My.Settings above but blanked here, so the registry copy
            ' stores it empty.
            Account.realMacID = ""
            Dim AccountJson = Newtonsoft.Json.JsonConvert.SerializeObject(Account)
            ' The account is round-tripped through JSON to flatten it into property-name/string
            ' pairs for WriteDicToReg.
            Dim AccountValues = Newtonsoft.Json.JsonConvert.DeserializeObject(Of Dictionary(Of String, String))(AccountJson)
            If WriteDicToReg(AccountValues) Then
                MessageBox.Show(Me, String.Format(GetLanguage(6008), FormatDateTime(CDate(Account.authorizationDate), DateFormat.ShortDate)), GetLanguage(356), Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Information)
                MPublic.authorizeStatus = True
                ' The form closes only after the registry write succeeds; on failure it stays
                ' open.
                Me.Close()
            End If
        Catch [Error] As Exception
            ' Any exception leaves the program unauthorized and shows the full exception text.
            MPublic.authorizeStatus = False
            MessageBox.Show([Error].ToString, GetLanguage(356), Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Error)
        End Try
    End Sub
End Class
