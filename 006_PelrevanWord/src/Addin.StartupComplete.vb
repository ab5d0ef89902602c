' Runs the add-in's startup sequence once Word finishes loading the add-in. It adjusts Word
' options, opens the shared SQLite client and bumps the stored version counter. It then runs an
' error check and a versioned database update on background threads. A separate routine copies
' flagged default settings into the local configuration database and clears the VerInit registry
' flag.
Imports Pelrevan.Tools
Imports SqlSugar

Partial Public Class Addin
    Inherits AddinExpress.MSO.ADXAddinModule

    Private Async Sub OnAddinStartup(sender As Object, e As EventArgs) Handles MyBase.AddinStartupComplete
        Try
            CToolUtils.ModifyWordOptions()
            Pelrevan.Update.MPublic.SoftName = "编制软件"
            UpdateConfig()
            Dim VerInit As Boolean = CBool(Pelrevan.Update.MWriteOrReadReg.ReadRegistry("VerInit"))
            ' ReplaceSettings reads AppGlobals.SqlClient, so the client must be assigned here
            ' before any settings work can run.
            WordAddin.AppGlobals.SqlClient = New Pelrevan.Tools.CSqlconfig.localSqlitSugarDb().DB
            If VerInit Then
                StartBackgroundInit()
            End If

            Dim Ver As Integer = CInt(Pelrevan.Update.MWriteOrReadReg.ReadRegistry("Ver"))
            Await Task.Run(New Action(AddressOf CheckAndReportErrors))
            ' The counter is advanced before the update runs, and the update receives the old
            ' value: a stored Ver of 3 becomes 4, then DataBaseUpdate_1(3) runs.
            Pelrevan.Update.MWriteOrReadReg.WriteRegistry("Ver", CStr(Ver + 1))
            Await Task.Run(Sub()
                               DataBaseUpdate_1(Ver)
                           End Sub)
        Catch ex As Exception
            ' On any startup failure, these three stored flags are set to False and the add-in's
            ' controls are disabled before the error text is shown.
            Global.ReportOptions.TaskPaneHelper.StoreTaskPaneVisibility("DataBaseUpdate", False)
            Global.ReportOptions.TaskPaneHelper.StoreTaskPaneVisibility("Ver", False)
            Global.ReportOptions.TaskPaneHelper.StoreTaskPaneVisibility("VerInit", False)
            SetEnabledState(False)
            MessageBox.Show(ex.ToString(), "出错了.", MessageBoxButtons.OK, MessageBoxIcon.Hand)
        End Try
    End Sub

    Private Sub ReplaceSettings()
        Dim SetlistDef As List(Of CSettings) = WordAddin.AppGlobals.SqlClient.GetConnection("DefaultConfigId").Queryable(Of CSettings)().Where(Function(x) x.UpdateNewSet.Equals(1)).ToList()
        Dim db As SqlSugarProvider = WordAddin.AppGlobals.SqlClient.GetConnection("LocalConfigId")
        For Each rx As CSettings In SetlistDef
            ' Removing local rows with the same Style and SetName first means the insert below
            ' replaces those rows instead of adding duplicates.
            db.Deleteable(Of CSettings)().Where(Function(x) x.Style.Equals(rx.Style) AndAlso x.SetName.Equals(rx.SetName)).ExecuteCommand()
        Next
        ' UpdateNewSet is excluded, so the marker column is not written into the local table.
        db.Insertable(SetlistDef).IgnoreColumns(New String() {"UpdateNewSet"}).ExecuteCommand()
        db.Close()
        db = Nothing
        ' Writing 0 makes the CBool check at startup read False, so StartBackgroundInit is skipped
        ' next time.
        Pelrevan.Update.MWriteOrReadReg.WriteRegistry("VerInit", CStr(0))
    End Sub
End Class
