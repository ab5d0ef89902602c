Imports System.IO
Imports System.Text.RegularExpressions
Imports System.Windows.Forms
Imports MsWord = Microsoft.Office.Interop.Word

' Members of CToolUtils that its pieces call and no file declares, written from those calls.
Partial Public Class CToolUtils

#Region "Names whose text is lost: each is the token of its name"
    ''' <summary>
    ''' Holds the CToolUtils helpers that other code in the class calls. Most of them are thin
    ''' accessors: each casts an Object argument to a Word interop type, to CWordTableBorder,
    ''' CBorder or CTableShading, or to My.MySettings, and then reads, sets or calls a single
    ''' member. The pane-flag setters all go through SetPaneShown, and they share the one
    ''' My.Settings instance, so their changes persist only once SaveSettings runs. The Excel
    ''' helpers find a running instance with GetObject and release its COM references. The rest
    ''' locate a table's body rows, open a workbook at a named range, delete a temporary copy, clean
    ''' file names, copy files into a temp folder, and start a keyword web search.
    ''' </summary>
    Friend Const NoticeNameStrSys As String = "#NoticeNameStrSys"
    Friend Const WaterMakName As String = "#WaterMakName"

    ''' <summary>
    ''' Reads string resource 10010 on every access and converts it with CStr.
    ''' SetAddTableAndSingleValueDefaultPath passes it to its file dialog.
    ''' </summary>
    Friend Shared ReadOnly Property msg10010 As String
        Get
            Return CStr(GetResourceString(10010))
        End Get
    End Property

    ''' <summary>
    ''' Reads resource 4084 on every access. DeletBlankPar shows it in its notification once the
    ''' replacement finishes.
    ''' </summary>
    Friend Shared ReadOnly Property msg4084 As String
        Get
            Return CStr(GetResourceString(4084))
        End Get
    End Property

    ''' <summary>Message box captions.</summary>
    Friend NotInheritable Class CMsg
        Friend Const cAppTitre As String = "#cAppTitre"
    End Class

    ''' <summary>Keys of the table border set in the settings database (Style cSet).</summary>
    Friend NotInheritable Class CSet
        Friend Const cSet As String = "#cSet"
        Friend Const Properties As String = "#Properties"
        Friend Const sTitleColorEnabled As String = "#sTitleColorEnabled"
        Friend Const sTitleBorderColor As String = "#sTitleBorderColor"
        Friend Const sTitleTop As String = "#sTitleTop"
        Friend Const sTitleBottom As String = "#sTitleBottom"
        Friend Const sLeft As String = "#sLeft"
        Friend Const sRight As String = "#sRight"
        Friend Const sMidVer As String = "#sMidVer"
        Friend Const sMidHor As String = "#sMidHor"
        Friend Const sFooterTop As String = "#sFooterTop"
        Friend Const sFooterBottom As String = "#sFooterBottom"
        Friend Const sTitleColor As String = "#sTitleColor"
        Friend Const sTitleBackColor As String = "#sTitleBackColor"
        Friend Const sRowColor As String = "#sRowColor"
        Friend Const sRowBackColor As String = "#sRowBackColor"
        Friend Const sFooterColor As String = "#sFooterColor"
        Friend Const sFooterBackColor As String = "#sFooterBackColor"
    End Class
#End Region

#Region "Table borders and shading (SetTableBorderStyle)"
    ''' <summary>
    ''' Each of these getters uses DirectCast, so an argument of any other type throws
    ''' InvalidCastException rather than returning Nothing. The results stay typed as Object for
    ''' callers that work on Object.
    ''' </summary>
    Private Shared Function GetTitleTopBorder(s As Object) As Object
        Return DirectCast(s, CWordTableBorder).TitleTop
    End Function
    Private Shared Function GetTitleBottomBorder(s As Object) As Object
        Return DirectCast(s, CWordTableBorder).TitleBottom
    End Function
    Private Shared Function GetLeftBorder(s As Object) As Object
        Return DirectCast(s, CWordTableBorder).Left
    End Function
    Private Shared Function GetRightBorder(s As Object) As Object
        Return DirectCast(s, CWordTableBorder).Right
    End Function
    Private Shared Function GetMidHorizontalBorder(s As Object) As Object
        Return DirectCast(s, CWordTableBorder).MidHor
    End Function
    Private Shared Function GetMidVerticalBorder(s As Object) As Object
        Return DirectCast(s, CWordTableBorder).MidVer
    End Function
    Private Shared Function GetFooterTopBorder(s As Object) As Object
        Return DirectCast(s, CWordTableBorder).FooterTop
    End Function
    Private Shared Function GetFooterBottomBorder(s As Object) As Object
        Return DirectCast(s, CWordTableBorder).FooterBottom
    End Function
    Private Shared Function GetBorderLineStyle(b As Object) As Object
        Return DirectCast(b, CBorder).LineStyle
    End Function
    Private Shared Function GetBorderLineWidth(b As Object) As Object
        Return DirectCast(b, CBorder).LineWidth
    End Function
    Private Shared Function GetBorderLineColor(b As Object) As Object
        Return DirectCast(b, CBorder).LineColor
    End Function
    Private Shared Function GetTableBorders(t As Object) As Object
        Return DirectCast(t, MsWord.Table).Borders
    End Function
    Private Shared Function GetSelectionBorders(sel As Object) As Object
        Return DirectCast(sel, MsWord.Selection).Borders
    End Function
    ''' <summary>
    ''' Borders.Item with a WdBorderType returns the Border for that one side or inner line of the
    ''' table or selection.
    ''' </summary>
    Private Shared Function GetBorderByType(borders As Object, type As MsWord.WdBorderType) As Object
        Return DirectCast(borders, MsWord.Borders).Item(type)
    End Function
    Private Shared Sub SetBorderLineStyle(b As Object, value As MsWord.WdLineStyle)
        DirectCast(b, MsWord.Border).LineStyle = value
    End Sub
    Private Shared Sub SetBorderLineWidth(b As Object, value As MsWord.WdLineWidth)
        DirectCast(b, MsWord.Border).LineWidth = value
    End Sub
    ''' <summary>
    ''' The value arrives as Object and is converted with CType, so it must hold a number or WdColor
    ''' that converts to the enum.
    ''' </summary>
    Private Shared Sub SetBorderColor(b As Object, value As Object)
        DirectCast(b, MsWord.Border).Color = CType(value, MsWord.WdColor)
    End Sub
    Private Shared Function GetHeaderColor(s As Object) As MsWord.WdColor
        Return DirectCast(s, CTableShading).HeaderColor
    End Function
    Private Shared Function GetMidRowsColor(s As Object) As MsWord.WdColor
        Return DirectCast(s, CTableShading).MidRowsColor
    End Function
    Private Shared Function GetFooterColor(s As Object) As MsWord.WdColor
        Return DirectCast(s, CTableShading).FooterColor
    End Function
    ''' <summary>
    ''' Passes both arguments straight to ApplyShadingColor in the same order.
    ''' </summary>
    Private Shared Sub ApplyShadingColor2(ByVal MyColor As MsWord.WdColor, ByVal argSel As Object)
        ApplyShadingColor(MyColor, argSel)
    End Sub
    Private Shared Function GetSelectionShading(sel As Object) As Object
        Return DirectCast(sel, MsWord.Selection).Shading
    End Function
    Private Shared Sub SetBackgroundPatternColor(shading As Object, value As MsWord.WdColor)
        DirectCast(shading, MsWord.Shading).BackgroundPatternColor = value
    End Sub
    Private Shared Function GetTableRows(t As Object) As Object
        Return DirectCast(t, MsWord.Table).Rows
    End Function
    Private Shared Function GetRowsCount(rows As Object) As Integer
        Return DirectCast(rows, MsWord.Rows).Count
    End Function
    ''' <summary>The row of the table's last cell, so a closing row merged down counts once.</summary>
    Private Shared Function GetLastRowIndex(t As Object) As Integer
        ' Takes the cells of the whole table range, in document order, instead of the Rows
        ' collection, so the closing row is found by way of the last cell.
        Dim cells As MsWord.Cells = DirectCast(t, MsWord.Table).Range.Cells
        ' The Cells collection is 1-based, so index cells.Count is the last cell. For a table with
        ' four plain rows this returns 4.
        Return cells(cells.Count).RowIndex
    End Function
    ''' <summary>
    ''' Row and column are 1-based. A coordinate that a merge has absorbed raises a COM error.
    ''' </summary>
    Private Shared Function GetTableCell(t As Object, row As Integer, col As Integer) As Object
        Return DirectCast(t, MsWord.Table).Cell(row, col)
    End Function
    Private Shared Sub SelectCell(c As Object)
        DirectCast(c, MsWord.Cell).Select()
    End Sub
    Private Shared Sub SelectTableRow(sel As Object)
        DirectCast(sel, MsWord.Selection).SelectRow()
    End Sub
    Private Shared Function GetTableApplication(t As Object) As Object
        Return DirectCast(t, MsWord.Table).Application
    End Function
    Private Shared Function GetSelectionApplication(sel As Object) As Object
        Return DirectCast(sel, MsWord.Selection).Application
    End Function
    Private Shared Function GetSelectionRows(sel As Object) As Object
        Return DirectCast(sel, MsWord.Selection).Rows
    End Function
    Private Shared Function GetSelectionCells(sel As Object) As Object
        Return DirectCast(sel, MsWord.Selection).Cells
    End Function
    Private Shared Function GetCellByIndex(cells As Object, index As Integer) As Object
        Return DirectCast(cells, MsWord.Cells).Item(index)
    End Function
    Private Shared Function GetCellRange(c As Object) As Object
        Return DirectCast(c, MsWord.Cell).Range
    End Function
    Private Shared Function GetTableRange(t As Object) As Object
        Return DirectCast(t, MsWord.Table).Range
    End Function
    Private Shared Function GetRangeStart(r As Object) As Integer
        Return DirectCast(r, MsWord.Range).Start
    End Function
    Private Shared Function GetRangeEnd(r As Object) As Integer
        Return DirectCast(r, MsWord.Range).End
    End Function
    Private Shared Function GetRangeText(r As Object) As Object
        Return DirectCast(r, MsWord.Range).Text
    End Function
    ''' <summary>
    ''' Moves the selection to the character positions start through end, as given by GetRangeStart
    ''' and GetRangeEnd.
    ''' </summary>
    Private Shared Sub SetSelectionRange(sel As Object, start As Integer, [end] As Integer)
        DirectCast(sel, MsWord.Selection).SetRange(start, [end])
    End Sub
    ''' <summary>
    ''' CStr turns Nothing into an empty string. An empty find string makes String.Replace throw
    ''' ArgumentException.
    ''' </summary>
    Private Shared Function ReplaceText(text As Object, find As Object, replacement As Object) As Object
        Return CStr(text).Replace(CStr(find), CStr(replacement))
    End Function
    ''' <summary>
    ''' Len returns the character count for a String and 0 for Nothing.
    ''' </summary>
    Private Shared Function GetStringLength(text As Object) As Integer
        Return Len(text)
    End Function
    ''' <summary>
    ''' CStr turns Nothing text into an empty string, so the pattern is tested against "".
    ''' </summary>
    Private Shared Function RegexIsMatch(pattern As Regex, text As Object) As Boolean
        Return pattern.IsMatch(CStr(text))
    End Function
    Private Shared Function ExceptionToString(ex As Object) As Object
        Return DirectCast(ex, Exception).ToString
    End Function
#End Region

#Region "Word options and pane flags (ModifyWordOptions)"
    Private Shared Function GetWordOptions(app As Object) As Object
        Return DirectCast(app, MsWord.Application).Options
    End Function
    ''' <summary>
    ''' The property is set late-bound on Object. An object without UpdateFieldsAtPrint throws
    ''' MissingMemberException at run time.
    ''' </summary>
    Private Shared Sub SetUpdateFieldsAtPrint(o As Object, value As Boolean)
        o.UpdateFieldsAtPrint = value
    End Sub
    Private Shared Sub SetUpdateLinksAtPrint(o As Object, value As Boolean)
        o.UpdateLinksAtPrint = value
    End Sub
    ''' <summary>
    ''' Returns the shared My.Settings default instance. Changes made through SetPaneShown stay in
    ''' memory until SaveSettings is called with it.
    ''' </summary>
    Private Shared Function GetAppSettings() As Object
        Return My.Settings
    End Function
    Private Shared Sub SaveSettings(s As Object)
        DirectCast(s, My.MySettings).Save()
    End Sub
    ''' <summary>A pane whose flag is not among the settings has nothing stored to clear.</summary>
    Private Shared Sub SetPaneShown(s As Object, name As String, value As Boolean)
        Dim settings As My.MySettings = DirectCast(s, My.MySettings)
        ' The Properties lookup returns Nothing for an unknown name. Writing through the settings
        ' indexer with an unknown name would throw SettingsPropertyNotFoundException, so the check
        ' avoids that.
        If settings.Properties(name) IsNot Nothing Then settings(name) = value
    End Sub
    Private Shared Sub SetAddNotesPaneShown(s As Object, v As Boolean)
        ' Each wrapper fixes one settings name. A name that is not among the settings makes the
        ' call do nothing, without any error.
        SetPaneShown(s, "TaskPaneShown", v)
    End Sub
    Private Shared Sub SetCalculateTablePaneShown(s As Object, v As Boolean)
        SetPaneShown(s, "ShowCalculateWordTable", v)
    End Sub
    Private Shared Sub SetPublicDataPaneShown(s As Object, v As Boolean)
        SetPaneShown(s, "TaskPane_PelrevanPublicDataShown", v)
    End Sub
    Private Shared Sub SetEwDiffPaneShown(s As Object, v As Boolean)
        SetPaneShown(s, "TaskPane_EWdiffShown", v)
    End Sub
    Private Shared Sub SetFavoritesPaneShown(s As Object, v As Boolean)
        SetPaneShown(s, "TaskPane_FavoritesShown", v)
    End Sub
    Private Shared Sub SetFileNavPaneShown(s As Object, v As Boolean)
        SetPaneShown(s, "TaskPane_FileNavShown", v)
    End Sub
    Private Shared Sub SetJiaoyanResultShown(s As Object, v As Boolean)
        SetPaneShown(s, "TaskPaneResultShown", v)
    End Sub
    Private Shared Sub SetNoTableFormatShown(s As Object, v As Boolean)
        SetPaneShown(s, "TaskPane_NoSetTableFormatShown", v)
    End Sub
    Private Shared Sub SetShareVbaShown(s As Object, v As Boolean)
        SetPaneShown(s, "TaskPane_ShareVBAShown", v)
    End Sub
    Private Shared Sub SetTableArgumentSetShown(s As Object, v As Boolean)
        SetPaneShown(s, "TaskPane_TableArgumentSetShown", v)
    End Sub
    Private Shared Sub SetTableTitleInfoShown(s As Object, v As Boolean)
        SetPaneShown(s, "TaskPane_TableTitleInfoShown", v)
    End Sub
    Private Shared Sub SetUpdateResult(s As Object, v As Boolean)
        SetPaneShown(s, "TaskPane_UpdateResult", v)
    End Sub
    Private Shared Sub SetZhangjieYinyongShown(s As Object, v As Boolean)
        SetPaneShown(s, "TaskPane_ZhangjieYinyongShown", v)
    End Sub
    Private Shared Sub SetTableDetailTotalShown(s As Object, v As Boolean)
        SetPaneShown(s, "TaskPane_TableDetailEqualsTotalShown", v)
    End Sub
    Private Shared Sub SetDanZhiListShown(s As Object, v As Boolean)
        SetPaneShown(s, "TaskPane_DanZhiListShown", v)
    End Sub
#End Region

#Region "Excel and COM (GetActiveWorkBook)"
    ''' <summary>The running instance of the program id, or Nothing when none runs.</summary>
    Private Shared Function GetRunningComObject(progId As Object) As Object
        Try
            ' GetObject with no path attaches to a running instance of the program id. Any
            ' exception, including the one thrown when no instance runs or the id is unknown,
            ' becomes Nothing.
            Return GetObject(, CStr(progId))
        Catch ex As Exception
            Return Nothing
        End Try
    End Function
    Private Shared Function GetApplicationActiveWorkbook(app As Object) As Object
        ' Casts to the Excel Application. ActiveWorkbook may be Nothing when Excel has no workbook
        ' open.
        Return DirectCast(app, Microsoft.Office.Interop.Excel.Application).ActiveWorkbook
    End Function
    Private Shared Sub ReleaseComObject(o As Object)
        ' Nothing and non-COM objects are skipped, because Marshal.ReleaseComObject throws
        ' ArgumentException for them. Each call decrements the wrapper's reference count once.
        If o IsNot Nothing AndAlso Runtime.InteropServices.Marshal.IsComObject(o) Then Runtime.InteropServices.Marshal.ReleaseComObject(o)
    End Sub
    Private Shared Sub CleanupUnusedComObjects()
        ' The collection is followed by WaitForPendingFinalizers so that finalizers of unreachable
        ' COM wrappers run before this method returns.
        GC.Collect()
        GC.WaitForPendingFinalizers()
    End Sub
#End Region

    ''' <summary>
    ''' The index of the first body row: rows before it are the title rows that the row of cell
    ''' (1,1) covers, so a title merged over two rows gives 3.
    ''' </summary>
    Public Shared Function BackTableTitleRowsCount(ByVal WordTable As MsWord.Table) As Integer
        ' Moves the user's Word selection onto cell (1,1), and it is not restored afterwards.
        WordTable.Cell(1, 1).Select()
        Dim sel As MsWord.Selection = WordTable.Application.Selection
        ' SelectRow widens the selection to every row that the first cell spans, so sel.Rows.Count
        ' is the number of title rows. With an unmerged single title row the result is 1 + 1 = 2.
        sel.SelectRow()
        Return sel.Rows.Count + 1
    End Function

    ''' <summary>Opens the workbook of a table's title and selects its area on its sheet.</summary>
    Public Shared Sub FindTableInExcelPostion(ByVal WorkbookPath As String, ByVal SheetName As String, ByVal TableName As String)
        Try
            ' Item1 of the tuple that GetExcelWorkBook returns is the workbook.
            Dim book As Microsoft.Office.Interop.Excel.Workbook = CExcelOpenUtils.GetExcelWorkBook(WorkbookPath, True, True).Item1
            ' A sheet name that is not in the workbook raises an exception, which lands in the
            ' Catch below.
            Dim sheet As Microsoft.Office.Interop.Excel.Worksheet = CType(book.Worksheets(SheetName), Microsoft.Office.Interop.Excel.Worksheet)
            ' Range.Select only works on the active sheet, so the sheet is activated first. The
            ' range name may be a defined name or an address.
            sheet.Activate()
            sheet.Range(TableName).Select()
        Catch ex As Exception
            ' Errors are only shown to the user, with an error icon and the NoticeNameStrSys
            ' caption, and are not rethrown.
            MessageBox.Show(ex.Message, NoticeNameStrSys, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>Closes the read helper of a temporary copy and deletes the copy.</summary>
    Public Shared Sub DeleteTempxmlWordFile(ByVal ReadHelper As Pelrevan.Common.CWordReadHelper, ByVal FilePath As String)
        ' The helper's docApp is disposed and its stream closed before the file is deleted, so the
        ' stream's handle does not block File.Delete. A file that is already gone is not treated
        ' as an error.
        ReadHelper.docApp.Dispose()
        ReadHelper.fs.Close()
        If File.Exists(FilePath) Then File.Delete(FilePath)
    End Sub

    ''' <summary>The file name that the window title of a document shows, without line breaks.</summary>
    Public Shared Function FixedNewLineAndString(ByVal FilePath As String) As String
        ' Line breaks are removed before GetFileName and spaces are trimmed after it. For example,
        ' "C:\docs\a.docx" followed by a CR and LF gives "a.docx".
        Return Path.GetFileName(FilePath.Replace(vbCr, "").Replace(vbLf, "")).Trim()
    End Function

    Private Shared Function GetFileNameOnly(ByVal FilePath As String) As String
        Return Path.GetFileName(FilePath)
    End Function

    ''' <summary>Highlight of a report row that needs attention.</summary>
    Private Shared Function GetHighlightColor() As Color
        ' SetRowColor paints every cell of a report row with this color.
        Return Color.Yellow
    End Function

    Private Shared Sub ShowFWithButtonR(ByVal frm As Form)
        ' Blocks until the form closes, and the dialog result is discarded.
        frm.ShowDialog()
    End Sub

    Private Shared Sub SetFindOption(ByVal find As MsWord.Find, ByVal value As Boolean)
        ' With Format True, Word's Find also matches the formatting set on the Find object, not
        ' only its text.
        find.Format = value
    End Sub

    ''' <summary>Word's own bindings of the keys are cleared (CreateAndDelShortKey calls CreateLRMShortKey, so calling it back would loop).</summary>
    Private Shared Sub ClearShortKeyBindings()
        ClearLRMShortKey()
    End Sub

    ''' <summary>Nothing is bound in Word: the add-in's keys are its keyboard shortcuts, which CreateAndDelShortKey enables.</summary>
    Private Shared Sub CreateShortKeyBindings()
    End Sub

    ''' <summary>
    ''' The copy service of CopyFile: it keeps a copy of the file under the given relative name in
    ''' the add-in's temporary folder, which stands in for the remote store.
    ''' </summary>
    Friend NotInheritable Class CFileCopyService
        ''' <summary>
        ''' RemoteName may contain subfolders, and CreateDirectory makes them. An existing copy is
        ''' overwritten. The method returns True or throws, and never returns False.
        ''' </summary>
        Friend Function UploadFile(ByVal LocalFile As String, ByVal RemoteName As String) As Boolean
            ' If RemoteName is a rooted path, Path.Combine discards the temp folder parts and the
            ' copy goes to that path.
            Dim target As String = Path.Combine(Path.GetTempPath(), "Pelrevan", RemoteName)
            Directory.CreateDirectory(Path.GetDirectoryName(target))
            File.Copy(LocalFile, target, True)
            Return True
        End Function
    End Class
    ''' <summary>
    ''' A single shared instance serves every CopyFile call.
    ''' </summary>
    Friend Shared ReadOnly FtpService As New CFileCopyService

    ''' <summary>The keyword search that StartPageLoad runs off the UI thread.</summary>
    Friend NotInheritable Class ForwardingHelpers
        ''' <summary>
        ''' The caller sets Text before beu runs, because beu reads nothing else from its caller.
        ''' </summary>
        Public Text As String
        Friend Sub beu()
            ' The setting is used as a prefix. The escaped keyword is appended to it directly, so
            ' the setting must end where the query value belongs.
            Dim web As String = My.Settings.CompanyInfoSearchWeb
            ' An empty address setting or an empty keyword skips the search silently.
            If String.IsNullOrEmpty(web) OrElse String.IsNullOrEmpty(Text) Then Return
            ' Hidden characters are replaced before escaping, so they never reach the address.
            ' Process.Start opens the result with the system's default handler for that address.
            Process.Start(web & Uri.EscapeDataString(CStringUtils.ReplaceHideChar(Text)))
        End Sub
    End Class
End Class
