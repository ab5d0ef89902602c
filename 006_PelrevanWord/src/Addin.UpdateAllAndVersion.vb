' Refreshes every table in the document from the ribbon and shows which ones failed, and notifies
' about new versions at startup. The click handler awaits the bulk table update and passes its
' error list to a result task pane. The nested startup class checks registry flags and a call
' counter before asking for the latest version.
Imports AddinExpress.MSO
Imports AddinExpress.WD
Imports Pelrevan.Common
Imports Pelrevan.Tools
Imports Pelrevan.Update.CToolUtils
Imports Office = Microsoft.Office.Core

Partial Public Class Addin
    Inherits ADXAddinModule

    ''' <summary>
    ''' 系统升级
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="RibbonControl"></param>
    ''' <param name="pressed"></param>
    Private Async Sub ShowUpdateResultAsync(ByVal sender As Object,
                                       ByVal RibbonControl As IRibbonControl,
                                       ByVal pressed As Boolean) Handles UpdateAllTB.Click

        Try
            ' The table calculation handler is detached before the bulk update starts and is not
            ' reattached in this method.
            RemoveTableCalculateEvent()

            Dim _taskPane As ADXWordTaskPane = ReportOptions.TaskPaneHelper.FindTaskPane(CSTR_TITLE_SHOWSHOWUPDATERESULT, False)

            ' The returned list holds one entry per update error and goes to the result pane
            ' together with the pane found above.
            Dim _updateResult As List(Of CUpdateErrorResult) = Await WordTableUpdate.TableUpdater.UpdateAllTablesAsync(My.Settings.AddTableSet_UpdateSinglevalue, True)

            ShowShowUpdateResultFormMain(_updateResult, _taskPane)

        Catch ex As Exception
            ' An Async Sub cannot pass exceptions to its caller, so failures from the awaited
            ' update are reported here instead.
            MessageBox.Show(ex.ToString(),
                            CSTR_ERROR_MESSAGEBOX_TITLE,
                            MessageBoxButtons.OK,
                            MessageBoxIcon.Error)
        End Try
    End Sub

    Friend NotInheritable Class StartupContext

        ''' <summary>
        ''' This counter decides which calls run the full version check.
        ''' </summary>
        Public CheckCount As Integer

        ''' <summary>
        ''' 更新检查
        ''' </summary>
        Friend Sub CheckVersion()
            ' A true registry flag ends the check before any network or version lookup.
            Dim _isStopUpdate As Boolean = CBool(Pelrevan.Update.MWriteOrReadReg.ReadRegistry("Istopupdate"))
            If _isStopUpdate Then
                Return
            End If
            ' Only multiples of 100 pass: CheckCount 0, 100 or 200 runs the check, while 150 skips
            ' it.
            If CheckCount Mod 100 = 0 AndAlso Pelrevan.Common.CToolUtils.CheckNetwork.IsNetworkConnected Then
                Dim _ischecked As String = Pelrevan.Update.MWriteOrReadReg.ReadRegistry("Ischeckupdate")
                Dim _version As Dictionary(Of String, String) = Pelrevan.Update.CToolUtils.SoftVersion()
                Dim _versionnumber As String = _version.Item("Versionumber").ToString()
                ' The notification appears only when the latest version differs from the version
                ' stored in the registry.
                If Not _versionnumber.Equals(_ischecked) Then
                    CToolUtils.NotisFyShow(Nothing, String.Format("New_version_updated__0___click_the_upgrade_button_to_upgrade", _versionnumber), ToolTipIcon.Info, 200)
                End If
            End If
        End Sub

    End Class

End Class
