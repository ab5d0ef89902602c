Imports System.Reflection
Imports Pelrevan.Update

''' <summary>
''' 001 Pelrevan.Update: the update, registration and user-info forms and the licence check, with
''' Mono's emulated registry and the stand-in servers of stubs/LocalServices on 127.0.0.1:48080.
''' One class, so the tests run one after another: the settings and MPublic.SoftName are shared.
''' </summary>
Public Class UpdateTests
    Private Shared ReadOnly Settings As Pelrevan.Update.My.MySettings = Pelrevan.Update.My.MySettings.Default

    Shared Sub New()
        Settings.UpdateApiUrl = "http://127.0.0.1:48080/api/update"
        Settings.TimeApiUrl = "http://127.0.0.1:48080/ajax/queryServerData.html"
    End Sub

    Public Sub New()
        ' The forms and the check read the registry under the product name BackSoftName finds.
        MPublic.SoftName = CToolUtils.BackSoftName()
    End Sub

    <UiFact>
    Public Sub UpdateForm_ShowsTheVersionAndSavesTheAutoCheckFlag()
        MWriteOrReadReg.WriteRegistry("AutoCheckUpdate", "False")
        MWriteOrReadReg.WriteRegistry("Version", "2.1.0")
        Using f As New UpdateMainForm()
            f.Show()
            Application.DoEvents()
            Assert.Equal("2.1.0", f.CurrentVersiontip.Text)
            Assert.InRange(f.CheckLastVersion.Bottom, 1, f.ClientSize.Height) ' the button row lies inside the form
            Assert.False(f.AutoCheckUpdate.Checked)
            f.AutoCheckUpdate.Checked = True
        End Using
        Assert.Equal("True", MWriteOrReadReg.ReadRegistry("AutoCheckUpdate"))
    End Sub

    <UiFact>
    Public Sub VersionCheck_FailsWhileTheVersionFileAddressIsHidden()
        ' CheckLastVersion compares the registry version with this file's; its address is a token.
        Assert.ThrowsAny(Of Exception)(Function() CToolUtils.SoftVersion())
    End Sub

    <UiFact>
    Public Sub Registration_RefusesAnEmptyFieldABadPhoneAndABadEmail()
        Using f As New FRegMain()
            Assert.False(CheckPage(f, 0)) ' the company name is empty
            f.PhoneNo.Text = "12345"
            f.EmailAddress.Text = "someone@example.com"
            Assert.False(CheckPage(f, 1))
            f.PhoneNo.Text = "13812345678"
            f.EmailAddress.Text = "someone.example.com"
            Assert.False(CheckPage(f, 1))
            f.EmailAddress.Text = "someone@example.com"
            Assert.True(CheckPage(f, 1))
        End Using
    End Sub

    <UiFact>
    Public Sub Registration_IsRefusedByTheServer()
        Dim reply = Pumped(ApiClient.ItPMYQW3nv("ename=""Zhang San""" & vbCrLf & "softname=""WORD"""))
        Assert.False(reply.success)
        Assert.Contains("refused", reply.Message)
    End Sub

    <UiFact>
    Public Sub CheckIfOutDate_FreshProfile_GivesNothing()
        Settings.Checknums = 0
        Assert.Null(Pumped(MCheckOutDate.CheckIfOutDate("")))
    End Sub

    <UiFact>
    Public Sub CheckIfOutDate_ExpiredProfile_GivesTheEmptiedMessage()
        For Each code In {"ChannelCode1", "ChannelCode5", "ChannelCode6", "ChannelCode7", "ChannelCode8"}
            MWriteOrReadReg.WriteRegistry(code, "x")
        Next
        For Each name In {"ChannelCode7", "Z0jtai0v8BAvfxSDZQSQYWA==", "XHcuai0w877uC7Ca+7DjX+Q="}
            Settings(name) = "x"
        Next
        Settings.Checknums = 3
        Settings.authorizeStatus = "True"
        Settings.authorizationDate = Today.AddDays(-400)
        Settings.lastCheckDate = Today.AddDays(-2)
        Settings.outDate = Today.AddDays(-1)
        ' The expiry message is an emptied literal: String.Format("", outDate).
        Assert.Equal("", Pumped(MCheckOutDate.CheckIfOutDate("")))
    End Sub

    <UiFact>
    Public Sub UserInfo_ShowsWhatTheRegistryHolds()
        MWriteOrReadReg.WriteRegistry("ename", "Zhang San")
        MWriteOrReadReg.WriteRegistry("fenLei", "Audit")
        MWriteOrReadReg.WriteRegistry("authorizationDate", "2026-01-05")
        MWriteOrReadReg.WriteRegistry("outDate", "2027-01-05")
        Using f As New FUserinfo()
            f.Show()
            Assert.Equal("Zhang San", f.ename.Text)
            Assert.Equal("Audit", f.fenLei.Text)
            Assert.Equal(FormatDateTime(#2026-01-05#, DateFormat.ShortDate), f.authorizationDate.Text)
            Assert.Equal("2027-01-05", f.outDate.Text)
        End Using
    End Sub

    <UiFact>
    Public Sub UserInfo_NoLicenceDatesYet_ShowsTheRest()
        MWriteOrReadReg.WriteRegistry("fenLei", "Audit")
        Using key = Microsoft.Win32.Registry.CurrentUser.CreateSubKey("Software\" & MPublic.SoftName)
            key.DeleteValue("authorizationDate", False)
            key.DeleteValue("outDate", False)
        End Using
        Using f As New FUserinfo()
            f.Show() ' authorizationDate's TextChanged reads the date back: no date, no change
            Assert.Equal("", f.authorizationDate.Text)
            Assert.Equal("Audit", f.fenLei.Text)
        End Using
    End Sub

    ''' <summary>FRegMain's own check of a page before it registers (the form calls it on ButtonX1).</summary>
    Private Shared Function CheckPage(f As FRegMain, page As Byte) As Boolean
        Return CBool(GetType(FRegMain).GetMethod("CheckPageControls", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f, {page}))
    End Function
End Class
