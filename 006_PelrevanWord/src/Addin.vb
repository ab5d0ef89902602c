Option Strict Off
#Region "Imports statements"

Imports Microsoft.Win32
Imports System.Runtime.InteropServices
Imports System
Imports System.ComponentModel
Imports AddinExpress.MSO
Imports AddinExpress.WD
Imports System.Resources
Imports System.Windows.Forms

#End Region
Imports Pelrevan.Common
Imports WordAutomation

Partial Public Class Addin

#Region " Add-in Express automatic code "


    Inherits AddinExpress.MSO.ADXAddinModule

    ''' <summary>
    ''' The container is created on first request, and later calls return that same instance.
    ''' </summary>
    Public Overrides Function GetContainer() As IContainer
        If _components Is Nothing Then
            _components = New Container()
        End If
        Return _components
    End Function


    ''' <summary>
    ''' .NET calls this during COM registration of the assembly, for example through regasm.
    ''' </summary>
    <ComRegisterFunction()> _
    Public Shared Sub AddinRegister(ByVal t As Type)
        RegisterAddin(t)
    End Sub

    ''' <summary>
    ''' .NET calls this during COM unregistration, the counterpart of AddinRegister.
    ''' </summary>
    <ComUnregisterFunction()> _
    Public Shared Sub AddinUnregister(ByVal t As Type)
        UnregisterAddin(t)
    End Sub

    '''<summary>
    ''' Required method for Add-in Express automatic code
    ''' Do not change the method contents inside the source code editor. The Add-in Express Add-in Designer is required
    '''</summary>
    Public Overrides Sub UninstallControls()
        UninstallAddinControls(Me)
    End Sub
#End Region

#Region "   Add-in Express Add-in Module inner code "

#Region "   Shortcut to the current Add-in Express Add-in Module type "

    'Returns the reference to the instance of the Add-in Express Add-in Module
    Public Shared Shadows ReadOnly Property CurrentInstance() As Addin
        Get
            ' The shared instance is cast to Addin. CType throws if the current module is of
            ' another type.
            Return CType(AddinExpress.MSO.ADXAddinModule.CurrentInstance, Addin)
        End Get
    End Property

#End Region

    'Returns the reference to the host application
    Public ReadOnly Property WordApp() As Microsoft.Office.Interop.Word._Application
        Get
            ' The host object is cast to the Word application interface on every access, not
            ' cached.
            Return CType(GetHostApplication(Me), Microsoft.Office.Interop.Word._Application)
        End Get
    End Property

#End Region

#Region "   Add-in Express automatic code   "

    ' Handles the click event, triggered by the user
    Private Sub OnTableSingleValueSet(ByVal sender As System.[Object], ByVal ribbon As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles TalbeAndSinglevalueDialog.Click
        Dim dlg As FTableAndSinglevalue_Set = New FTableAndSinglevalue_Set
        ' A new dialog instance is created on every click and owned by the window that is
        ' active at that moment.
        ShowFormOwned(dlg, New CGetWinHandle(CToolUtils.GetActiveWindow))
    End Sub

    ' Handles the click event, triggered by the user
    Private Sub OnFormatSet(ByVal sender As System.[Object], ByVal ribbon As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles FormatSetDialog.Click
        Dim dlg As FFormat_Set = New FFormat_Set
        ShowFormOwned(dlg, New CGetWinHandle(CToolUtils.GetActiveWindow))
    End Sub

    ' Handles the click event, triggered by the user
    Private Sub OnZhangjiehaoSet(ByVal sender As System.[Object], ByVal ribbon As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles zhangjieDialog.Click
        Dim dlg As Fzhangjiehao_Set = New Fzhangjiehao_Set
        ShowFormOwned(dlg, New CGetWinHandle(CToolUtils.GetActiveWindow))
    End Sub

    ' Handles the click event, triggered by the user
    Private Sub OnTableSingleValueAdvanceChangePath(ByVal sender As System.[Object], ByVal ribbon As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles AdvanceChangeExcelPath.Click
        Dim dlg As FTableAndSingleValue_AdvanceChangePath = New FTableAndSingleValue_AdvanceChangePath
        ShowFormOwned(dlg, New CGetWinHandle(CToolUtils.GetActiveWindow))
    End Sub

    ' Handles the click event, triggered by the user
    Private Sub OnFormatAutoListConvert(ByVal sender As System.[Object], ByVal ribbon As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles ListToAutolist.Click
        Dim dlg As FFormat_AutoListConvert = New FFormat_AutoListConvert
        ShowFormOwned(dlg, New CGetWinHandle(CToolUtils.GetActiveWindow))
    End Sub

    ' Handles the click event, triggered by the user
    Private Sub OnToggleTaskPane(ByVal sender As System.[Object], ByVal ribbon As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean)
        ' The flag is set before the pane is read, so the lookup below sees it already set.
        SetPropertyFlag(GetLocalizedText(11756), True)

        Dim taskPane As AddinExpress.WD.ADXWordTaskPane = CType(GetPropertyValue(GetLocalizedText(12064), True), AddinExpress.WD.ADXWordTaskPane)
        ' Passing Nothing as the first argument is part of this call's contract here.
        ReportOptions.TaskPaneHelper.ShowUpdateErrors(Nothing, taskPane)
    End Sub

    ' Handles the ribbon load event
    Private Sub OnRibbonLoad(ByVal sender As System.[Object], ByVal ribbon As AddinExpress.MSO.IRibbonUI) Handles MyBase.OnRibbonLoaded

    End Sub

    ' Handles the BeforeTaskPaneInstanceCreate event
    Private Sub OnBeforeTaskPaneInstanceCreate(ByVal sender As System.Object, ByVal e As AddinExpress.WD.ADXBeforeTaskPaneInstanceCreateEventArgs) Handles AdxWordTaskPanesManager1.ADXBeforeTaskPaneInstanceCreate

    End Sub

    ' Handles the click event, triggered by the user
    Private Sub OnCopyParameterToExcel(ByVal sender As System.[Object], ByVal ribbon As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean)
        Dim dlg As FMakeTemplate_CopyParamaterToExcel = New FMakeTemplate_CopyParamaterToExcel
        ShowFormOwned(dlg, New CGetWinHandle(CToolUtils.GetActiveWindow))
    End Sub

    ' Handles the click event, triggered by the user
    Private Sub OnMakeTemplateFunction(ByVal sender As System.[Object], ByVal ribbon As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles MakeTemplate_OneKey.Click
        Dim dlg As FMakeTemplate_Elrazo = New FMakeTemplate_Elrazo
        ShowFormOwned(dlg, New CGetWinHandle(CToolUtils.GetActiveWindow))
    End Sub

    ' Handles the click event, triggered by the user
    Private Sub OnOpenTaskPane(ByVal sender As System.[Object], ByVal ribbon As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean)
        SetPropertyFlag(GetLocalizedText(10824), True)
        ' The return value is discarded; only the effect of the call is used.
        GetPropertyValue(GetLocalizedText(12082), True)
    End Sub

    ' Handles the click event, triggered by the user
    Private Sub OnParFormatApply(ByVal sender As System.[Object], ByVal ribbon As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles ParagraghFromatsApply.Click
        Dim dlg As FFormat_ParFormatApply = New FFormat_ParFormatApply
        ShowFormOwned(dlg, New CGetWinHandle(CToolUtils.GetActiveWindow))
    End Sub

    ' Handles the click event, triggered by the user
    Private Sub OnParFormatCustomSet(ByVal sender As System.[Object], ByVal ribbon As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles ParagraghFromatSet.Click
        Dim dlg As FFormat_ParFormatCustomSet = New FFormat_ParFormatCustomSet
        ' This dialog is shown with ShowControl rather than being owned by the active window
        ' handle like the other dialogs.
        ShowControl(dlg)
    End Sub

    ' Handles the click event, triggered by the user
    Private Sub OnUpdateQuoteListResult(ByVal sender As System.[Object], ByVal ribbon As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean)
        Dim dlg As FZhangjiehao_UpdateQuoteListResult = New FZhangjiehao_UpdateQuoteListResult
        ShowFormOwned(dlg, New CGetWinHandle(CToolUtils.GetActiveWindow))
    End Sub

    ' Handles the click event, triggered by the user
    Private Sub OnMakeTemplateSet(ByVal sender As System.[Object], ByVal ribbon As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles MakeTemplateDialogBoxL.Click
        Dim dlg As FMakeTemplate_Set = New FMakeTemplate_Set
        ShowFormOwned(dlg, New CGetWinHandle(CToolUtils.GetActiveWindow))
    End Sub

    ' Handles the click event, triggered by the user
    Private Sub OnTaskPaneVisibilityChanged(ByVal sender As System.[Object], ByVal ribbon As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles WebsCollection.Click
        ' The pane's visibility follows the pressed state of the toggle.
        Dim taskPane As AddinExpress.WD.ADXWordTaskPane = CType(GetCurrentTaskPane(GetAddinInstanceData(GetCurrentAddin())), AddinExpress.WD.ADXWordTaskPane)
        SetFormVisible(taskPane, pressed)
        ' The pane is activated only when it becomes visible, never when it is hidden.
        If pressed Then
            ActivateForm(taskPane)
        End If
        taskPane = Nothing
    End Sub

    ' Handles the click event, triggered by the user
    Private Sub OnBackTablesProcess(ByVal sender As System.[Object], ByVal ribbon As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles TableTitleRept.Click
        ' Item2 of the returned tuple holds the tables to process. Nothing means there is no
        ' table to work on, and the user gets an information message instead.
        Dim tables As Microsoft.Office.Interop.Word.Tables = CBackOpenWordObjects.BackTables(CType(GetActiveDocument(WordApp), Microsoft.Office.Interop.Word.Document), CType(GetWordSelection(WordApp), Microsoft.Office.Interop.Word.Selection)).Item2
        If Not tables Is Nothing Then
            Dim count As Integer = GetTableCount(tables)
            ' OrElse short-circuits, so a single table is processed without a prompt. The
            ' Yes/No question appears only when more than one table was found, and it shows
            ' the table count.
            If count = 1 OrElse ShowMessageBox(FormatString(GetLocalizedText(12090), GetTableCount(tables)), GetLocalizedText(12134), MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                ' The two bookmark calls bracket the heading change. DeleteOldSelectBookmark
                ' runs only if SetTablesHeadingRepeat returns normally, since there is no
                ' Try/Finally here.
                AddOldSelectBookmark()
                WordTableInterop.WordTableUtils.SetTablesHeadingRepeat(tables, True)
                DeleteOldSelectBookmark()
                ' A single table finishes silently. Only a multi-table run reports completion.
                If count > 1 Then
                    ShowMessageBox(GetLocalizedText(12144), GetLocalizedText(12134), MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            End If
        Else
            ShowMessageBox(GetLocalizedText(12172), GetLocalizedText(12134), MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub

    ' Handles the click event, triggered by the user
    Private Sub OnTablesHeadingOff(ByVal sender As System.[Object], ByVal ribbon As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles UndoTBtitlelRept.Click
        ' The lookup is the same as in OnBackTablesProcess, so Nothing again leads to the
        ' information message.
        Dim tables As Microsoft.Office.Interop.Word.Tables = CBackOpenWordObjects.BackTables(CType(GetActiveDocument(WordApp), Microsoft.Office.Interop.Word.Document), CType(GetWordSelection(WordApp), Microsoft.Office.Interop.Word.Selection)).Item2
        If Not tables Is Nothing Then
            ' Turning headings off always asks for confirmation, even for one table, unlike
            ' the path that turns them on.
            If ShowMessageBox(FormatString(GetLocalizedText(12218), GetTableCount(tables)), GetLocalizedText(12134), MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                AddOldSelectBookmark()
                WordTableInterop.WordTableUtils.SetTablesHeadingRepeat(tables, False)
                DeleteOldSelectBookmark()
                ShowMessageBox(GetLocalizedText(12262), GetLocalizedText(12134), MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        Else
            ShowMessageBox(GetLocalizedText(12290), GetLocalizedText(12134), MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub

    ' Handles the click event, triggered by the user
    Private Sub OnSelectWordTableRange(ByVal sender As System.[Object], ByVal ribbon As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles SelectTableRange.Click
        ' The selection follows the page-orientation style read from the settings on each
        ' click.
        CBackOpenWordObjects.SelectWordTableRng(GetTableSelectPageOrientationStyle(GetSettings()), False)
    End Sub

    ' Handles the click event, triggered by the user
    Private Sub OnSelectTableContentFirst(ByVal sender As System.[Object], ByVal ribbon As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles SelectTbTitle.Click
        ' Index 0 maps to the first button. The five buttons use indices 0 to 4 in order.
        CBackOpenWordObjects.SelectTableContent(0, False)
    End Sub

    ' Handles the click event, triggered by the user
    Private Sub OnSelectTableContentSecond(ByVal sender As System.[Object], ByVal ribbon As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles SelectTbFirstCol.Click
        ' The second and fourth buttons honour the first-and-last setting. The first, third
        ' and fifth always pass False.
        CBackOpenWordObjects.SelectTableContent(1, GetSelectContainsFirstAndLast(GetSettings()))
    End Sub

    ' Handles the click event, triggered by the user
    Private Sub OnSelectTableContentThird(ByVal sender As System.[Object], ByVal ribbon As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles SelectTbMidCol.Click
        CBackOpenWordObjects.SelectTableContent(2, False)
    End Sub

    ' Handles the click event, triggered by the user
    Private Sub OnSelectTableContentFourth(ByVal sender As System.[Object], ByVal ribbon As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles SelectTbLastRow.Click
        CBackOpenWordObjects.SelectTableContent(3, GetSelectContainsFirstAndLast(GetSettings()))
    End Sub

    ' Handles the click event, triggered by the user
    Private Sub OnSelectTableContentFifth(ByVal sender As System.[Object], ByVal ribbon As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles SelectTbLastCol.Click
        CBackOpenWordObjects.SelectTableContent(4, False)
    End Sub

    ' Handles the click event, triggered by the user
    Private Sub OnRunWdAction(ByVal sender As System.[Object], ByVal ribbon As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles autoListToText.Click
        ' The auto-list conversion runs at once, without the dialog that
        ' OnFormatAutoListConvert opens.
        ConvertAutoListToText()
    End Sub

    ' Handles the click event, triggered by the user
    Private Sub OnSetFlagOn(ByVal sender As System.[Object], ByVal ribbon As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles AddThousandseparator.Click
        SetApplicationFlag(True)
    End Sub

    ' Handles the click event, triggered by the user
    Private Sub OnSetFlagOff(ByVal sender As System.[Object], ByVal ribbon As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles DelThousandseparator.Click
        SetApplicationFlag(False)
    End Sub

    ' Handles the click event, triggered by the user
    Private Sub OnTableCalculateSet(ByVal sender As System.[Object], ByVal ribbon As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles TableCalculate_DialogBoxLauncher1.Click
        Dim dlg As FTableCalculate_Set = New FTableCalculate_Set
        ShowFormOwned(dlg, New CGetWinHandle(CToolUtils.GetActiveWindow))
    End Sub

    ' Handles the click event, triggered by the user
    Private Sub OnInvokeWithArguments(ByVal sender As System.[Object], ByVal ribbon As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles AdxRibbonCheckBox1.Click, AdxRibbonCheckBox2.Click, AdxRibbonCheckBox3.Click, AdxRibbonCheckBox4.Click, AdxRibbonCheckBox5.Click, AdxRibbonCheckBox6.Click, AdxRibbonCheckBox7.Click, AdxRibbonCheckBox8.Click, AdxRibbonCheckBox9.Click, AdxRibbonCheckBox10.Click
        ' This is late bound and relies on Option Strict Off. CallByName reads a property
        ' named by localized text from the sender, and the result is converted to String
        ' before it is set.
        LateSetMember(GetSelectParMenus(Me), CStr(CallByName(sender, GetLocalizedText(12336), CallType.Get)), False)
    End Sub

    ' Handles the click event, triggered by the user
    Private Sub OnCheckBoxChanged(ByVal sender As System.[Object], ByVal ribbon As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles SelectPar.Click
        ' The caption is read from the late value of the menus, not from the sender, so the
        ' checkbox that was clicked does not decide which action runs.
        Dim checkBox As AddinExpress.MSO.ADXRibbonCheckBox = CType(GetLateValue(GetSelectParMenus(Me)), AddinExpress.MSO.ADXRibbonCheckBox)
        ' Only style values 0 and 1 are handled. Any other value makes the click do nothing.
        Dim style As Byte = GetSelectParStyle(GetSettings())
        If style = 0 Then
            ' In style 0, any caption other than the localized text must start with a digit.
            ' That first character becomes the outline level, so a caption such as "3 ..."
            ' gives level 3. An empty or non-digit first character makes CByte throw.
            If CStr(GetRibbonCheckBoxCaption(checkBox)) = GetLocalizedText(12354) Then
                SelectOutTableText()
            Else
                SelectParByOutlineLevel(CByte(Left(GetRibbonCheckBoxCaption(checkBox), 1)))
            End If
        ElseIf style = 1 Then
            ' In style 1, a caption that matches none of the three localized texts does
            ' nothing.
            Select Case CStr(GetRibbonCheckBoxCaption(checkBox))
                Case GetLocalizedText(12362)
                    SelectNextOrPreviousTable(False)
                Case GetLocalizedText(12374)
                    SelectNextOrPreviousTable(True)
                Case GetLocalizedText(12386)
                    SelectOutTableAllContents()
            End Select
        End If
    End Sub

    ' Handles the click event, triggered by the user
    Private Sub OnTableNavChanged(ByVal sender As System.[Object], ByVal ribbon As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles TableNav.Click
        ' The WordAddin.AppGlobals.PendingState field is the only record of the
        ' navigation form. A press creates and shows a form only when none exists. Any other
        ' call, including a press while a form already exists, disposes the current form and
        ' clears the field.
        If pressed And WordAddin.AppGlobals.PendingState Is Nothing Then
            WordAddin.AppGlobals.PendingState = New FTableAndSingleValue_TableNav()
            ShowControl(WordAddin.AppGlobals.PendingState)
        ElseIf Not WordAddin.AppGlobals.PendingState Is Nothing Then
            DisposeComponent(WordAddin.AppGlobals.PendingState)
            ' The field has to be cleared after disposal, because the next press only creates
            ' a new form when the field is Nothing.
            WordAddin.AppGlobals.PendingState = Nothing
        End If
    End Sub

    ' Handles the propertyChanging event, triggered by the user
    Private Sub OnRibbonPropertyChanging3(ByVal sender As System.Object, ByVal e As AddinExpress.MSO.ADXRibbonPropertyChangingEventArgs) Handles TableGallery.PropertyChanging
        ' Only property type 2 releases the selection COM object. All other property changes
        ' pass through untouched.
        If GetRibbonPropertyType(e) = CType(2, AddinExpress.MSO.ADXRibbonControlPropertyType) Then
            ReleaseComObject(GetAddinSelection(Me))
        End If
    End Sub

#End Region

End Class
