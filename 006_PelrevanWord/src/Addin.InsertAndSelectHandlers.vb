' Ribbon click handlers for the Word add-in module, acting on the active document and selection.
' Two gallery handlers take the clicked item by index: one asks for confirmation and passes the
' item's caption and screen tip on, and the other uses the item's tag to insert a ListNum field or
' to edit an existing one. SelectBreakPageTable fills WordAddin.AppGlobals.BreakPageTables and
' resets Counter, and NavigateBreakPage later moves Counter through that list, so navigation does
' nothing until a selection has stored a non-Nothing list. The remaining handlers start processes,
' open dialogs and forms, or detach a selection-change handler.
Imports Microsoft.Office
Imports Microsoft.Office.Interop
Imports AddinExpress.MSO
Imports AddinExpress.WD
Imports Pelrevan.Update
Imports Drarelin
Imports WordAutomation

Partial Public Class Addin
    Inherits AddinExpress.MSO.ADXAddinModule

    ''' <summary>
    ''' Looks up the gallery item at selectedIndex and shows a Yes/No box, owned by the active
    ''' window, with the item's caption formatted into the prompt. Only a Yes answer calls
    ''' SetLateValue with the caption and screen tip as a pair.
    ''' </summary>
    Private Sub ConfirmAndInsertButtonClick(sender As Object, control As IRibbonControl, pressed As String, selectedIndex As Integer) Handles TableGallery.Click
        Dim btn As ADXRibbonButton
        Dim btnAction As Boolean
        btn = CType(GetAsRibbonButton(GetRibbonControl(GetDropDownItems2(GetAddinSelection(Me)), selectedIndex)), ADXRibbonButton)
        '弹出询问窗口
        btnAction = ShowOwnedMessageBox(New CGetWinHandle(CToolUtils.GetActiveWindow()), FormatString(GetLocalizedText(12422), GetRibbonButtonCaption(btn)), GetLocalizedText(12466), MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes
        If btnAction Then
            SetLateValue(GetRibbonButtonCaption(btn), GetRibbonButtonScreenTip(btn))
        End If
    End Sub

    ''' <summary>
    ''' The item's tag picks the action. For example, a tag of 3 inserts a ListNum field whose text
    ''' is the localized template formatted with 3. A tag of 0 or less instead modifies a field
    ''' already in the selection.
    ''' </summary>
    Private Sub InsertFieldAtSelection(sender As Object, control As IRibbonControl, pressed As String, selectedIndex As Integer) Handles AddAutoListGallery.Click
        Dim gall As ADXRibbonItem
        Dim bSwitch As Boolean
        gall = CType(GetAsRibbonItem(GetRibbonControl(GetDropDownItems2(GetAddinMenus(Me)), selectedIndex)), ADXRibbonItem)
        bSwitch = GetRibbonControlTag(gall) > 0
        If bSwitch Then
            ' These are declared As Object to match the Object parameters of the interop
            ' Fields.Add method.
            Dim fldType As Object = Microsoft.Office.Interop.Word.WdFieldType.wdFieldListNum
            Dim fldText As Object = FormatString(GetLocalizedText(12478), GetRibbonControlTag(gall))
            Dim preserveFormatting As Object = True
            CType(GetDocumentFields(GetActiveDocument(WordApp)), Microsoft.Office.Interop.Word.Fields).Add(CType(GetSelectionRange(GetWordSelection(WordApp)), Microsoft.Office.Interop.Word.Range), fldType, fldText, preserveFormatting)
        Else
            FindSelectedField()
        End If
    End Sub

    ''' <summary>
    ''' Edits only the first field found. If it is a ListNum field whose lowercased code lacks a
    ''' localized suffix, the suffix is appended to the code text.
    ''' </summary>
    Private Sub FindSelectedField()
        Dim fldFirst As Microsoft.Office.Interop.Word.Field
        Dim rngCurrent As Microsoft.Office.Interop.Word.Range
        Dim wdApplication As Microsoft.Office.Interop.Word._Application
        Dim bIsInsertPoint As Boolean
        Dim bHasField As Boolean
        Dim fldPage As Microsoft.Office.Interop.Word.Field

        wdApplication = WordApp
        ' A bare insertion point would give a range with no fields, so the range is widened to the
        ' caret's first paragraph. This lets a field elsewhere in that paragraph be found.
        bIsInsertPoint = GetSelectionType(GetWordSelection(wdApplication)) = Microsoft.Office.Interop.Word.WdSelectionType.wdSelectionIP
        If bIsInsertPoint Then
            rngCurrent = CType(GetParagraphRange(GetParagraph(GetSelectionParagraphs(GetWordSelection(wdApplication)), 1)), Microsoft.Office.Interop.Word.Range)
        Else
            rngCurrent = CType(GetSelectionRange(GetWordSelection(wdApplication)), Microsoft.Office.Interop.Word.Range)
        End If
        bHasField = GetFieldCount(GetRangeFields(rngCurrent)) > 0
        If bHasField Then
            fldFirst = CType(GetField2(GetRangeFields(rngCurrent), 1), Microsoft.Office.Interop.Word.Field)
            fldPage = fldFirst
            ' The Contains test stops the suffix from being appended again when the action is
            ' repeated on the same field.
            If GetFieldType(fldPage) = Microsoft.Office.Interop.Word.WdFieldType.wdFieldListNum AndAlso Not ContainsText(ToLowerText(GetRangeText(GetFieldCode(fldPage))), GetLocalizedText(12504)) Then
                SetRangeText(GetFieldCode(fldPage), ConcatStrings(GetRangeText(GetFieldCode(fldPage)), GetLocalizedText(12504)))
            End If
            fldPage = Nothing
        End If
        wdApplication = Nothing
    End Sub

    Private Sub OpenHelpTopic(sender As Object, control As IRibbonControl)
        ' Starts whatever file lies at the localized relative name under ProcessedPath.
        StartProcess(CombinePaths(WordAddin.AppGlobals.ProcessedPath, GetLocalizedText(12516)))
    End Sub

    Private Sub RefreshDocumentState(sender As Object, control As IRibbonControl)
        Dim bFileFound As Boolean
        ' If the settings file does not exist, nothing happens and no message is shown.
        bFileFound = FileExists(GetMakeTableAreaFile(GetSettings()))
        If bFileFound Then
            StartProcess(GetMakeTableAreaFile(GetSettings()))
        End If
    End Sub

    Private Sub OnRibbonPropertyChanging2(sender As Object, e As ADXRibbonPropertyChangingEventArgs)
    End Sub

    ''' <summary>
    ''' Any exception from releasing the active document is shown in a stop-icon box owned by the
    ''' active window rather than being passed on.
    ''' </summary>
    Private Sub ExecuteWithErrorHandling(sender As Object, control As IRibbonControl, pressed As Boolean)
        Try
            ReleaseResource(GetActiveDocument(WordApp))
        Catch ex As Exception
            ShowOwnedMessageBox(New CGetWinHandle(CToolUtils.GetActiveWindow()), GetExceptionText(ex), GetLocalizedText(12134), MessageBoxButtons.OK, MessageBoxIcon.Hand)
        End Try
    End Sub

    Private Sub ApplyWordSettings(sender As Object, control As IRibbonControl, pressed As Boolean) Handles AddStyleSeparator.Click
        InvokeInsertStyleSeparator(GetWordSelection(WordApp))
    End Sub

    ''' <summary>
    ''' The three buttons are told apart by reading a property from the sender by its localized
    ''' name. If none of the three localized values matches, iSelValue keeps its Byte default of 0.
    ''' </summary>
    Private Sub SelectBreakPageTable(sender As Object, control As IRibbonControl, pressed As Boolean) Handles SelectBreakTableAll.Click, SelectBreakTablePreRow.Click, SelectBreakTableNextRow.Click
        Dim iSelValue As Byte
        SetStatusBarText(WordApp, GetLocalizedText(12530))
        Select Case CallByName(sender, GetLocalizedText(12336), CallType.Get)
            Case GetLocalizedText(12546)
                iSelValue = 0
            Case GetLocalizedText(12558)
                iSelValue = 1
            Case GetLocalizedText(12570)
                iSelValue = 2
        End Select
        ' Storing a new list resets Counter to 0 so that navigation starts at the first entry. The
        ' three buttons are enabled only when the call returned a list.
        WordAddin.AppGlobals.BreakPageTables = CBackOpenWordObjects.SelectTable_BreakPageMain(iSelValue)
        WordAddin.AppGlobals.Counter = 0
        SetRibbonButtonEnabled(GetAddinValueA(Me), WordAddin.AppGlobals.BreakPageTables IsNot Nothing)
        SetRibbonButtonEnabled(GetAddinValueB(Me), WordAddin.AppGlobals.BreakPageTables IsNot Nothing)
        SetRibbonButtonEnabled(GetAddinValueC(Me), WordAddin.AppGlobals.BreakPageTables IsNot Nothing)
        ' Clears the status text that was set while the tables were being collected.
        SetStatusBarText(WordApp, "")
    End Sub

    ''' <summary>
    ''' 0 steps back, 1 steps forward and 2 jumps to the last entry, while Counter is kept within 0
    ''' to count-1. For example, with 3 entries and Counter at 2, a value of 1 fails 2 &lt; 2 and
    ''' selects nothing. Other values and a Nothing list do nothing.
    ''' </summary>
    Private Sub NavigateBreakPage(pByte As Byte)
        Try
            If WordAddin.AppGlobals.BreakPageTables IsNot Nothing Then
                Select Case pByte
                    Case 0
                        If WordAddin.AppGlobals.Counter > 0 Then
                            WordAddin.AppGlobals.Counter = WordAddin.AppGlobals.Counter - 1
                            SelectTable(GetBreakPageTableWordTable(WordAddin.AppGlobals.BreakPageTables(WordAddin.AppGlobals.Counter)))
                        End If
                    Case 1 '下一页
                        If WordAddin.AppGlobals.Counter < GetBreakPageTableCount(WordAddin.AppGlobals.BreakPageTables) - 1 Then
                            WordAddin.AppGlobals.Counter = WordAddin.AppGlobals.Counter + 1
                            SelectTable(GetBreakPageTableWordTable(WordAddin.AppGlobals.BreakPageTables(WordAddin.AppGlobals.Counter)))
                        End If
                    Case 2
                        SelectTable(GetBreakPageTableWordTable(WordAddin.AppGlobals.BreakPageTables.Last()))
                        ' Counter is set after the jump, so a following "previous" step starts
                        ' from the last index.
                        WordAddin.AppGlobals.Counter = GetBreakPageTableCount(WordAddin.AppGlobals.BreakPageTables) - 1
                End Select
            End If
        Catch ex As Exception
            ' Unlike ExecuteWithErrorHandling, this error box is not given an owner window.
            ShowMessageBox(GetExceptionText(ex), GetLocalizedText(12134), MessageBoxButtons.OK, MessageBoxIcon.Hand)
        End Try
    End Sub

    Private Sub OpenBreakPageTool(sender As Object, control As IRibbonControl, pressed As Boolean) Handles Insertdocvariable.Click
        ' Uses the same localized argument as OpenTableDialog; OpenFieldDialog and OpenHelpPage
        ' share the other key.
        InvokeShowExcelSourceSelector(GetLocalizedText(12582))
    End Sub

    Private Sub OpenTableDialog(sender As Object, control As IRibbonControl, pressed As Boolean) Handles InsertdocvariableDefaultPath.Click
        InvokeSetAddTableDefaultPath(GetLocalizedText(12582))
    End Sub

    Private Sub OpenFieldDialog(sender As Object, control As IRibbonControl, pressed As Boolean) Handles AddTableDefaultPath.Click
        InvokeSetAddTableDefaultPath(GetLocalizedText(12616))
    End Sub

    '页面设置
    Private Sub ShowPageSetup(sender As Object, control As IRibbonControl, pressed As Boolean) Handles StartPageNum.Click
        Dim fFormatPageSet As New FFormat_PageSet
        ' Shows the page setup form owned by the active Word window.
        ShowFormOwned(fFormatPageSet, New CGetWinHandle(CToolUtils.GetActiveWindow()))
    End Sub

    ''' <summary>
    ''' Public so code outside these handlers can call it. It releases the split button and detaches
    ''' _hostActiveObjectHandler from the window selection-change event.
    ''' </summary>
    Public Sub RemoveTableCalculateEvent()
        SetRibbonSplitButtonPressed(GetAddinValueD(Me), False)
        RemoveWindowSelectionChangeHandler(GetAddinValueE(Me), _hostActiveObjectHandler)
    End Sub

    Private Sub OpenHelpPage(sender As Object, control As IRibbonControl, pressed As Boolean) Handles AddWordTable.Click
        InvokeShowExcelSourceSelector(GetLocalizedText(12616))
    End Sub
End Class
