Imports AddinExpress.MSO

' The handlers of the ribbon controls, shortcuts and Word events that no file of the first commit
' holds, written from the code that does each job, in the style of the handlers of Addin.vb.
Partial Public Class Addin


    ' Handles the click event, triggered by the user
    Private Sub OnTableModifySetting(ByVal sender As System.[Object], ByVal ribbon As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles TableSetting.Click, TableSetMenu_Table.Click
        Dim dlg As FTableAndSingleValue_TableModifySetting = New FTableAndSingleValue_TableModifySetting
        ShowFormOwned(dlg, New CGetWinHandle(CToolUtils.GetActiveWindow))
    End Sub

    ' Handles the click event, triggered by the user
    Private Sub OnModifyOtherSet(ByVal sender As System.[Object], ByVal ribbon As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles ModifyOtherSet.Click
        Dim dlg As FTableAndSingleValue_SetMoreOtherSetting = New FTableAndSingleValue_SetMoreOtherSetting
        ShowFormOwned(dlg, New CGetWinHandle(CToolUtils.GetActiveWindow))
    End Sub

    ' Handles the click event, triggered by the user
    Private Sub OnShowDocVariable(ByVal sender As System.[Object], ByVal ribbon As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles Showdocvariable.Click
        Dim dlg As FTableAndSingleValue_DanzhiShowVariableList = New FTableAndSingleValue_DanzhiShowVariableList
        ShowFormOwned(dlg, New CGetWinHandle(CToolUtils.GetActiveWindow))
    End Sub

    ' Handles the click event, triggered by the user
    Private Sub OnOtherSet(ByVal sender As System.[Object], ByVal ribbon As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles OtherDialog.Click
        Dim dlg As FOther_Set = New FOther_Set
        ShowFormOwned(dlg, New CGetWinHandle(CToolUtils.GetActiveWindow))
    End Sub

    ' Handles the click event, triggered by the user
    Private Sub OnPublicDataSet(ByVal sender As System.[Object], ByVal ribbon As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles PublicAdxRibbonDialogBoxLauncher.Click
        Dim dlg As FPublicData_Set = New FPublicData_Set
        ShowFormOwned(dlg, New CGetWinHandle(CToolUtils.GetActiveWindow))
    End Sub

    ' Handles the click event, triggered by the user
    Private Sub OnShowViewSet(ByVal sender As System.[Object], ByVal ribbon As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles ShowViewDialogBoxLauncher.Click
        Dim dlg As FShowView_Set = New FShowView_Set
        ShowFormOwned(dlg, New CGetWinHandle(CToolUtils.GetActiveWindow))
    End Sub

    ' Handles the click event, triggered by the user: the update check of 001
    Private Sub OnCheckUpdate(ByVal sender As System.[Object], ByVal ribbon As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles CheckUpdate.Click
        Dim dlg As Pelrevan.Update.UpdateMainForm = New Pelrevan.Update.UpdateMainForm
        ShowFormOwned(dlg, New CGetWinHandle(CToolUtils.GetActiveWindow))
    End Sub

    ' Handles the click event, triggered by the user: the registration of 001
    Private Sub OnRegisterSoft(ByVal sender As System.[Object], ByVal ribbon As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles RegisterSoft.Click
        Dim dlg As Pelrevan.Update.FRegMain = New Pelrevan.Update.FRegMain
        ShowFormOwned(dlg, New CGetWinHandle(CToolUtils.GetActiveWindow))
    End Sub

    ' Handles the click event, triggered by the user: the user information of 001
    Private Sub OnUserInfo(ByVal sender As System.[Object], ByVal ribbon As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles UserInfoDialog.Click
        Dim dlg As Pelrevan.Update.FUserinfo = New Pelrevan.Update.FUserinfo
        ShowFormOwned(dlg, New CGetWinHandle(CToolUtils.GetActiveWindow))
    End Sub

    ' Handles the click event, triggered by the user
    Private Sub OnDocsNavChanged(ByVal sender As System.[Object], ByVal ribbon As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles DocsNav.Click
        ' As OnTableNavChanged: AppGlobals.CurrentDocument holds the file navigation form, which
        ' clears it (and releases the check box) when it closes.
        If pressed And WordAddin.AppGlobals.CurrentDocument Is Nothing Then
            WordAddin.AppGlobals.CurrentDocument = New FOther_FileNav()
            ShowControl(WordAddin.AppGlobals.CurrentDocument)
        ElseIf Not pressed And Not WordAddin.AppGlobals.CurrentDocument Is Nothing Then
            CType(WordAddin.AppGlobals.CurrentDocument, Form).Close()
        End If
    End Sub

    ' Handles the click event, triggered by the user
    Private Sub OnShowFormatMarks(ByVal sender As System.[Object], ByVal ribbon As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles ShowFormatBiaoji.Click
        WordApp.ActiveWindow.View.ShowAll = Not WordApp.ActiveWindow.View.ShowAll
    End Sub

    ' Handles the click event, triggered by the user
    Private Sub OnScreenRefresh(ByVal sender As System.[Object], ByVal ribbon As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles ScreenRefresh.Click
        WordApp.ScreenRefresh()
    End Sub

    ' Handles the click event, triggered by the user
    Private Sub OnPageBackground(ByVal sender As System.[Object], ByVal ribbon As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles PageBackground.Click
        My.Settings.HuyanPageBackground = pressed
        ApplyHighlightColor()
    End Sub

    ' Handles the click event, triggered by the user: the LISTNUM field at the selection restarts at 1
    Private Sub OnListFieldStartFrom1(ByVal sender As System.[Object], ByVal ribbon As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles ListFieldStartFrom1.Click
        FindSelectedField()
    End Sub

    ' Handles the Ctrl+F3 shortcut: updates as the UpdateCurrentTB button does
    Private Sub OnShortcutUpdateTable(ByVal sender As Object) Handles shortcutCtrlF3UpdateTable.Action
        OnUpdateSingleValueClick(sender, Nothing, False)
    End Sub

    ' Handles the DocumentChange event: a closed document leaves the file navigation
    Private Sub OnDocumentChange(ByVal sender As Object, ByVal e As EventArgs) Handles AdxWordAppEvents1.DocumentChange
        If WordAddin.AppGlobals.NavFiles IsNot Nothing Then
            RemoveStaleDocumentEntries()
        End If
    End Sub

End Class
