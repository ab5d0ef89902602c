' Formats Word tables for the add-in and holds a few helpers that reset Word and add-in settings
' and reach a running Excel instance. The main routine sets the table's outer and inner borders
' first, then reads the header row count, then restyles the header, middle rows and last used row
' by moving Word's selection over each band. Later steps read whatever Word currently has
' selected, so the order of the selection changes matters. The smaller helpers apply one border or
' one shading colour to a table or selection passed as an object.
Imports System.Text.RegularExpressions
Imports System.Windows.Forms
Imports MsWord = Microsoft.Office.Interop.Word

Partial Public Class CToolUtils

    ''' <summary>
    ''' Applies a border set and shading scheme to a table in three stages: whole-table borders,
    ''' then header borders and shading, then middle-row shading, then the last used row. Any border
    ''' part that is Nothing is skipped and keeps its current look. Each applied part sets style and
    ''' width, and sets colour only when the colour is not -9999999. Any exception is shown in a
    ''' message box and ends the routine. Borders and shading applied before the failure stay on the
    ''' table.
    ''' </summary>
    Public Shared Sub SetTableBorderStyle(ByVal MyTable As MsWord.Table _
            , ByVal MyBorderSet As CWordTableBorder _
            , ByVal MyTableShading As CTableShading)
        ' Header row count, read from the selection after the first row is selected.
        Dim iHeadNum As Integer
        Dim iRowNumOfThisTable As Integer
        ' Index of the last used row. It can differ from the raw row count and drives the middle
        ' and footer ranges.
        Dim iLastUsedRow As Integer
        Dim strLastRowFirstCol As String
        Try
            '''''Border
            If GetTitleTopBorder(MyBorderSet) IsNot Nothing Then
                SetBorderLineStyle(GetBorderByType(GetTableBorders(MyTable), MsWord.WdBorderType.wdBorderTop), CType(GetBorderLineStyle(GetTitleTopBorder(MyBorderSet)), MsWord.WdLineStyle))
                SetBorderLineWidth(GetBorderByType(GetTableBorders(MyTable), MsWord.WdBorderType.wdBorderTop), CType(GetBorderLineWidth(GetTitleTopBorder(MyBorderSet)), MsWord.WdLineWidth))
                If CInt(GetBorderLineColor(GetTitleTopBorder(MyBorderSet))) <> -9999999 Then
                    SetBorderColor(GetBorderByType(GetTableBorders(MyTable), MsWord.WdBorderType.wdBorderTop), GetBorderLineColor(GetTitleTopBorder(MyBorderSet)))
                End If
            End If
            If GetFooterBottomBorder(MyBorderSet) IsNot Nothing Then
                SetBorderLineStyle(GetBorderByType(GetTableBorders(MyTable), MsWord.WdBorderType.wdBorderBottom), CType(GetBorderLineStyle(GetFooterBottomBorder(MyBorderSet)), MsWord.WdLineStyle))
                SetBorderLineWidth(GetBorderByType(GetTableBorders(MyTable), MsWord.WdBorderType.wdBorderBottom), CType(GetBorderLineWidth(GetFooterBottomBorder(MyBorderSet)), MsWord.WdLineWidth))
                If CInt(GetBorderLineColor(GetFooterBottomBorder(MyBorderSet))) <> -9999999 Then
                    SetBorderColor(GetBorderByType(GetTableBorders(MyTable), MsWord.WdBorderType.wdBorderBottom), GetBorderLineColor(GetFooterBottomBorder(MyBorderSet)))
                End If
            End If
            If GetLeftBorder(MyBorderSet) IsNot Nothing Then
                SetBorderLineStyle(GetBorderByType(GetTableBorders(MyTable), MsWord.WdBorderType.wdBorderLeft), CType(GetBorderLineStyle(GetLeftBorder(MyBorderSet)), MsWord.WdLineStyle))
                SetBorderLineWidth(GetBorderByType(GetTableBorders(MyTable), MsWord.WdBorderType.wdBorderLeft), CType(GetBorderLineWidth(GetLeftBorder(MyBorderSet)), MsWord.WdLineWidth))
                If CInt(GetBorderLineColor(GetLeftBorder(MyBorderSet))) <> -9999999 Then
                    SetBorderColor(GetBorderByType(GetTableBorders(MyTable), MsWord.WdBorderType.wdBorderLeft), GetBorderLineColor(GetLeftBorder(MyBorderSet)))
                End If
            End If
            If GetRightBorder(MyBorderSet) IsNot Nothing Then
                SetBorderLineStyle(GetBorderByType(GetTableBorders(MyTable), MsWord.WdBorderType.wdBorderRight), CType(GetBorderLineStyle(GetRightBorder(MyBorderSet)), MsWord.WdLineStyle))
                SetBorderLineWidth(GetBorderByType(GetTableBorders(MyTable), MsWord.WdBorderType.wdBorderRight), CType(GetBorderLineWidth(GetRightBorder(MyBorderSet)), MsWord.WdLineWidth))
                If CInt(GetBorderLineColor(GetRightBorder(MyBorderSet))) <> -9999999 Then
                    SetBorderColor(GetBorderByType(GetTableBorders(MyTable), MsWord.WdBorderType.wdBorderRight), GetBorderLineColor(GetRightBorder(MyBorderSet)))
                End If
            End If
            If GetMidHorizontalBorder(MyBorderSet) IsNot Nothing Then
                SetBorderLineStyle(GetBorderByType(GetTableBorders(MyTable), MsWord.WdBorderType.wdBorderHorizontal), CType(GetBorderLineStyle(GetMidHorizontalBorder(MyBorderSet)), MsWord.WdLineStyle))
                SetBorderLineWidth(GetBorderByType(GetTableBorders(MyTable), MsWord.WdBorderType.wdBorderHorizontal), CType(GetBorderLineWidth(GetMidHorizontalBorder(MyBorderSet)), MsWord.WdLineWidth))
                If CInt(GetBorderLineColor(GetMidHorizontalBorder(MyBorderSet))) <> -9999999 Then
                    SetBorderColor(GetBorderByType(GetTableBorders(MyTable), MsWord.WdBorderType.wdBorderHorizontal), GetBorderLineColor(GetMidHorizontalBorder(MyBorderSet)))
                End If
            End If
            If GetMidVerticalBorder(MyBorderSet) IsNot Nothing Then
                SetBorderLineStyle(GetBorderByType(GetTableBorders(MyTable), MsWord.WdBorderType.wdBorderVertical), CType(GetBorderLineStyle(GetMidVerticalBorder(MyBorderSet)), MsWord.WdLineStyle))
                SetBorderLineWidth(GetBorderByType(GetTableBorders(MyTable), MsWord.WdBorderType.wdBorderVertical), CType(GetBorderLineWidth(GetMidVerticalBorder(MyBorderSet)), MsWord.WdLineWidth))
                If CInt(GetBorderLineColor(GetMidVerticalBorder(MyBorderSet))) <> -9999999 Then
                    SetBorderColor(GetBorderByType(GetTableBorders(MyTable), MsWord.WdBorderType.wdBorderVertical), GetBorderLineColor(GetMidVerticalBorder(MyBorderSet)))
                End If
            End If
            ' The total row count is kept only for the later check that the table has rows beyond
            ' the header.
            iRowNumOfThisTable = GetRowsCount(GetTableRows(MyTable))
            iLastUsedRow = GetLastRowIndex(MyTable)
            ' Selecting cell (1,1) and then its row leaves the header as the current selection.
            ' The header bottom border and header shading below both act on this selection.
            SelectCell(GetTableCell(MyTable, 1, 1))
            SelectTableRow(GetSelection(GetTableApplication(MyTable)))
            iHeadNum = GetRowsCount(GetSelectionRows(GetSelection(GetTableApplication(MyTable))))

            ' Keeps a typed reference to the header selection so the title-bottom border goes on
            ' the bottom edge of the header band.
            Dim headSelection As MsWord.Selection = CType(GetSelection(GetTableApplication(MyTable)), MsWord.Selection)
            If GetTitleBottomBorder(MyBorderSet) IsNot Nothing Then
                SetBorderLineStyle(GetBorderByType(GetSelectionBorders(headSelection), MsWord.WdBorderType.wdBorderBottom), CType(GetBorderLineStyle(GetTitleBottomBorder(MyBorderSet)), MsWord.WdLineStyle))
                SetBorderLineWidth(GetBorderByType(GetSelectionBorders(headSelection), MsWord.WdBorderType.wdBorderBottom), CType(GetBorderLineWidth(GetTitleBottomBorder(MyBorderSet)), MsWord.WdLineWidth))
                If CInt(GetBorderLineColor(GetTitleBottomBorder(MyBorderSet))) <> -9999999 Then
                    SetBorderColor(GetBorderByType(GetSelectionBorders(headSelection), MsWord.WdBorderType.wdBorderBottom), GetBorderLineColor(GetTitleBottomBorder(MyBorderSet)))
                End If
            End If
            headSelection = Nothing

            ''底色
            If GetHeaderColor(MyTableShading) <> 0 Then
                ApplyShadingColor2(GetHeaderColor(MyTableShading), GetSelection(GetTableApplication(MyTable)))
            End If
            ' Shades the rows between the header and the last used row only if at least one
            ' exists. For example, iHeadNum=1 and iLastUsedRow=5 gives 5-1-1=3, so rows 2 to 4 are
            ' selected, from the start of row 2 to one character before row 5. With iLastUsedRow=2
            ' the result is 0 and this step is skipped.
            If GetMidRowsColor(MyTableShading) <> 0 AndAlso -iHeadNum + iLastUsedRow - 1 > 0 Then
                SetSelectionRange(GetSelection(GetTableApplication(MyTable)),
                                  GetRangeStart(GetCellRange(GetTableCell(MyTable, iHeadNum + 1, 1))),
                                  GetRangeStart(GetCellRange(GetTableCell(MyTable, iLastUsedRow, 1))) - 1)
                ApplyShadingColor2(GetMidRowsColor(MyTableShading), GetSelection(GetTableApplication(MyTable)))
            End If
            ' Selects the last used row, from the start of its first cell to one character before
            ' the end of the table range. The footer border and footer shading act on this
            ' selection.
            SetSelectionRange(GetSelection(GetTableApplication(MyTable)),
                              GetRangeStart(GetCellRange(GetTableCell(MyTable, iLastUsedRow, 1))),
                              GetRangeEnd(GetTableRange(MyTable)) - 1)

            Dim lastRowSelection As MsWord.Selection = CType(GetSelection(GetTableApplication(MyTable)), MsWord.Selection)
            ' The footer-top border is considered only when the table has more rows than the
            ' header. This keeps a one-band table from getting a footer border on its header.
            If GetFooterTopBorder(MyBorderSet) IsNot Nothing AndAlso iRowNumOfThisTable > iHeadNum Then
                ' Reads the first cell's text from the last-row selection, with two resource
                ' strings removed, for the regex test below. If this branch does not run, the
                ' variable keeps its default value.
                strLastRowFirstCol = CStr(ReplaceText(ReplaceText(GetRangeText(GetCellRange(GetCellByIndex(GetSelectionCells(lastRowSelection), 1))), GetResourceString(49882), ""), GetResourceString(79064), ""))
                ' The footer-top style applies when SetBottomBorderDif is off. When it is on, the
                ' style applies only if the cleaned text is non-empty and matches
                ' LastRowFirstColTextReg.
                If (SetBottomBorderDif AndAlso GetStringLength(strLastRowFirstCol) > 0 AndAlso RegexIsMatch(LastRowFirstColTextReg, strLastRowFirstCol)) Or Not SetBottomBorderDif Then
                    SetBorderLineStyle(GetBorderByType(GetSelectionBorders(lastRowSelection), MsWord.WdBorderType.wdBorderTop), CType(GetBorderLineStyle(GetFooterTopBorder(MyBorderSet)), MsWord.WdLineStyle))
                    SetBorderLineWidth(GetBorderByType(GetSelectionBorders(lastRowSelection), MsWord.WdBorderType.wdBorderTop), CType(GetBorderLineWidth(GetFooterTopBorder(MyBorderSet)), MsWord.WdLineWidth))
                    If CInt(GetBorderLineColor(GetFooterTopBorder(MyBorderSet))) <> -9999999 Then
                        SetBorderColor(GetBorderByType(GetSelectionBorders(lastRowSelection), MsWord.WdBorderType.wdBorderTop), GetBorderLineColor(GetFooterTopBorder(MyBorderSet)))
                    End If
                ElseIf GetMidHorizontalBorder(MyBorderSet) IsNot Nothing Then
                    SetBorderLineStyle(GetBorderByType(GetSelectionBorders(lastRowSelection), MsWord.WdBorderType.wdBorderTop), CType(GetBorderLineStyle(GetMidHorizontalBorder(MyBorderSet)), MsWord.WdLineStyle))
                    SetBorderLineWidth(GetBorderByType(GetSelectionBorders(lastRowSelection), MsWord.WdBorderType.wdBorderTop), CType(GetBorderLineWidth(GetMidHorizontalBorder(MyBorderSet)), MsWord.WdLineWidth))
                End If
            End If
            If GetFooterColor(MyTableShading) <> 0 Then
                ' Uses the same regex test as the border. A matching last row gets the footer
                ' colour; otherwise the row is shaded white whenever a footer colour is
                ' configured.
                If SetBottomBorderDif AndAlso GetStringLength(strLastRowFirstCol) > 0 AndAlso RegexIsMatch(LastRowFirstColTextReg, strLastRowFirstCol) Then
                    ApplyShadingColor2(GetFooterColor(MyTableShading), GetSelection(GetSelectionApplication(lastRowSelection)))
                Else
                    ApplyShadingColor2(MsWord.WdColor.wdColorWhite, GetSelection(GetSelectionApplication(lastRowSelection)))
                End If
            End If
            lastRowSelection = Nothing

        Catch ex As Exception
            ' Reports the full exception text and leaves the table partly formatted. The empty
            ' Finally adds no cleanup.
            ShowMessageBox(ExceptionToString(ex), GetResourceString(12134), MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        Finally

        End Try
    End Sub

    ''' <summary>
    ''' Applies the inside-horizontal border spec to a selection passed as an object, using the same
    ''' style, width and optional colour rules as SetTableBorderStyle. The object must be a Word
    ''' Selection or the cast throws.
    ''' </summary>
    Private Shared Sub ApplySelectionBorder(ByVal borderSet As Object, ByVal selectionObject As Object)
        Dim sel As MsWord.Selection = CType(selectionObject, MsWord.Selection)
        If GetMidHorizontalBorder(borderSet) IsNot Nothing Then
            SetBorderLineStyle(GetBorderByType(GetSelectionBorders(sel), MsWord.WdBorderType.wdBorderHorizontal), CType(GetBorderLineStyle(GetMidHorizontalBorder(borderSet)), MsWord.WdLineStyle))
            SetBorderLineWidth(GetBorderByType(GetSelectionBorders(sel), MsWord.WdBorderType.wdBorderHorizontal), CType(GetBorderLineWidth(GetMidHorizontalBorder(borderSet)), MsWord.WdLineWidth))
            If CInt(GetBorderLineColor(GetMidHorizontalBorder(borderSet))) <> -9999999 Then
                SetBorderColor(GetBorderByType(GetSelectionBorders(sel), MsWord.WdBorderType.wdBorderHorizontal), GetBorderLineColor(GetMidHorizontalBorder(borderSet)))
            End If
        End If
        sel = Nothing
    End Sub

    ''' <summary>
    ''' Applies the inside-vertical border spec to the table-level Borders of a table passed as an
    ''' object. The cast happens only after the spec is known to be non-null, so a missing spec
    ''' never touches the object.
    ''' </summary>
    Private Shared Sub ApplyTableBorder(ByVal borderSet As Object, ByVal tableObject As Object)
        If GetMidVerticalBorder(borderSet) IsNot Nothing Then
            Dim tbl As MsWord.Table = CType(tableObject, MsWord.Table)
            SetBorderLineStyle(GetBorderByType(GetTableBorders(tbl), MsWord.WdBorderType.wdBorderVertical), CType(GetBorderLineStyle(GetMidVerticalBorder(borderSet)), MsWord.WdLineStyle))
            SetBorderLineWidth(GetBorderByType(GetTableBorders(tbl), MsWord.WdBorderType.wdBorderVertical), CType(GetBorderLineWidth(GetMidVerticalBorder(borderSet)), MsWord.WdLineWidth))
            If CInt(GetBorderLineColor(GetMidVerticalBorder(borderSet))) <> -9999999 Then
                SetBorderColor(GetBorderByType(GetTableBorders(tbl), MsWord.WdBorderType.wdBorderVertical), GetBorderLineColor(GetMidVerticalBorder(borderSet)))
            End If
            tbl = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Sets the background pattern colour of the given selection's shading to MyColor.
    ''' </summary>
    Private Shared Sub ApplyShadingColor(ByVal MyColor As MsWord.WdColor, ByVal argSel As Object)
        SetBackgroundPatternColor(GetSelectionShading(argSel), MyColor)
    End Sub

    ''' <summary>
    ''' Turns off field and link updating at print time in the add-in's Word application options. It
    ''' then marks a series of add-in pane and result settings as not shown and saves the settings,
    ''' so they start hidden next time.
    ''' </summary>
    Public Shared Sub ModifyWordOptions()
        Dim MyApplication As MsWord.Options
        Dim MySettings As My.MySettings

        ' Options comes from the shared WordApplication in AppGlobals, so the change applies to
        ' that Word instance.
        MyApplication = CType(GetWordOptions(WordAddin.AppGlobals.WordApplication), MsWord.Options)
        SetUpdateFieldsAtPrint(MyApplication, False)
        SetUpdateLinksAtPrint(MyApplication, False)
        MyApplication = Nothing

        MySettings = CType(GetAppSettings(), My.MySettings)
        SetAddNotesPaneShown(MySettings, False)
        SetCalculateTablePaneShown(MySettings, False)
        SetPublicDataPaneShown(MySettings, False)
        SetEwDiffPaneShown(MySettings, False)
        SetFavoritesPaneShown(MySettings, False)
        SetFileNavPaneShown(MySettings, False)
        SetJiaoyanResultShown(MySettings, False)
        SetNoTableFormatShown(MySettings, False)
        SetShareVbaShown(MySettings, False)
        SetTableArgumentSetShown(MySettings, False)
        SetTableTitleInfoShown(MySettings, False)
        SetUpdateResult(MySettings, False)
        SetZhangjieYinyongShown(MySettings, False)
        SetTableDetailTotalShown(MySettings, False)
        SetDanZhiListShown(MySettings, False)
        SaveSettings(MySettings)
        MySettings = Nothing
    End Sub

    ''' <summary>
    ''' Gets the active workbook of a running COM object found by a resource-string identifier, cast
    ''' as an Excel Application. It returns Nothing when no such object is running or the cast
    ''' fails.
    ''' </summary>
    Public Shared Function GetActiveWorkBook() As Microsoft.Office.Interop.Excel.Workbook
        Dim thisApp As Microsoft.Office.Interop.Excel.Application
        Dim twb As Microsoft.Office.Interop.Excel.Workbook
        Dim workBookwww As Microsoft.Office.Interop.Excel.Workbook

        thisApp = TryCast(GetRunningComObject(GetResourceString(81908)), Microsoft.Office.Interop.Excel.Application)
        If thisApp Is Nothing Then
            twb = Nothing
            Return twb
        End If
        workBookwww = CType(GetApplicationActiveWorkbook(thisApp), Microsoft.Office.Interop.Excel.Workbook)
        ' Only the application reference is released here. The workbook reference goes to the
        ' caller, who holds it from then on.
        ReleaseComObject(thisApp)
        CleanupUnusedComObjects()
        thisApp = Nothing
        twb = workBookwww
        Return twb
    End Function

    ''' <summary>
    ''' Passes the current Word selection and fixed arguments, including a resource string, to
    ''' GetOutlineTitles. The Table parameter is not read.
    ''' </summary>
    Public Shared Function BackTableSelHeading(ByVal Table As MsWord.Table) As String
        WordFieldProcessing.WordFieldHelpers.GetOutlineTitles(GetSelection(WordAddin.AppGlobals.WordApplication), 1, 0, GetResourceString(55860), False, True, True)
    End Function
End Class
