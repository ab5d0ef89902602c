Imports System.IO
Imports System.Text.RegularExpressions
Imports AddinExpress.MSO
Imports AddinExpress.WD
Imports MSWord = Microsoft.Office.Interop.Word

' The helpers the add-in module calls unqualified, in the style of WordAutomation/WordInteropHelpers.vb:
' each takes its arguments as Object and casts them, so an argument of another type throws.
Partial Public Class Addin

    ''' <summary>Name FindTaskPane knows the update-result pane by.</summary>
    Friend Const CSTR_TITLE_SHOWSHOWUPDATERESULT As String = "ADXTaskPane_UpdateResult"
    ''' <summary>Caption of the error boxes, as the other error boxes of the module show it.</summary>
    Friend Const CSTR_ERROR_MESSAGEBOX_TITLE As String = "出错"

    ''' <summary>The update-result pane (created on first use).</summary>
    Friend ReadOnly Property UctlTabBookmark As ADXWordTaskPane
        Get
            ' Each read goes through CurrentTaskPaneInstance again, so a caller gets the instance
            ' of that moment; OnUpdateSingleValueClick reads it once before its await and keeps
            ' that instance.
            Return TaskPane_UpdateResult.CurrentTaskPaneInstance
        End Get
    End Property

#Region "Controls of the module, as the handlers reach them"
    ''' <summary>
    ''' Shared and typed Object, unlike GetHelpButton3, GetPrintButton3 and GetOwnerButton further
    ''' down, which return these same three controls as ADXRibbonButton without a cast.
    ''' </summary>
    Private Shared Function GetAddinValueA(addin As Object) As Object
        Return DirectCast(addin, Addin).PrevBreakTable
    End Function
    Private Shared Function GetAddinValueB(addin As Object) As Object
        Return DirectCast(addin, Addin).NextBreakTable
    End Function
    Private Shared Function GetAddinValueC(addin As Object) As Object
        Return DirectCast(addin, Addin).LastBreakTable
    End Function
    ''' <summary>The table-sum split button, released when another job starts.</summary>
    Private Shared Function GetAddinValueD(addin As Object) As Object
        Return DirectCast(addin, Addin).TableCalculate
    End Function
    ''' <summary>The Word events that carry the window selection changes.</summary>
    Private Shared Function GetAddinValueE(addin As Object) As Object
        ' ToggleTableSum passes this object to both RemoveWindowSelectionChangeHandler and
        ' AddWindowSelectionChangeHandler, so the removal looks for the subscription on the same
        ' events object the add used.
        Return DirectCast(addin, Addin).AdxWordAppEvents1
    End Function
    ''' <summary>The toggle that shows whether the table titles are checked.</summary>
    Private Shared Function GetAddinValueF(addin As Object) As Object
        Return DirectCast(addin, Addin).AllTablesInfos
    End Function
    ''' <summary>The gallery of shared macros.</summary>
    Private Shared Function GetAddinValueG(addin As Object) As Object
        Return DirectCast(addin, Addin).VBAShareGallery
    End Function
    ''' <summary>
    ''' J, K and L are switched as a group by CreateAndDelShortKey through
    ''' SetKeyboardShortcutEnabled, which casts each one to ADXKeyboardShortcut, so all three must
    ''' stay keyboard shortcut controls.
    ''' </summary>
    Private Shared Function GetAddinValueJ(addin As Object) As Object
        Return DirectCast(addin, Addin).ShortcutCtrlF2SetTableFormat
    End Function
    Private Shared Function GetAddinValueK(addin As Object) As Object
        Return DirectCast(addin, Addin).shortcutCtrlF1SetTableBorder
    End Function
    Private Shared Function GetAddinValueL(addin As Object) As Object
        Return DirectCast(addin, Addin).shortcutCtrlF3UpdateTable
    End Function
    ''' <summary>Jumps to the last table that crosses a page; needs one table.</summary>
    Private Function GetOwnerButton() As ADXRibbonButton
        ' Instance member with a typed result, so callers set Enabled or Pressed directly instead
        ' of going through the Object-based setters.
        Return LastBreakTable
    End Function
    ''' <summary>Steps back; needs two tables.</summary>
    Private Function GetHelpButton3() As ADXRibbonButton
        Return PrevBreakTable
    End Function
    ''' <summary>Steps forward; needs two tables.</summary>
    Private Function GetPrintButton3() As ADXRibbonButton
        Return NextBreakTable
    End Function
    Private Shared Function GetSelectParMenus(addin As Object) As Object
        Return DirectCast(addin, Addin).SelectParMenus
    End Function
    ''' <summary>The gallery of LISTNUM fields; each item's Tag is the start number.</summary>
    Private Shared Function GetAddinMenus(addin As Object) As Object
        Return DirectCast(addin, Addin).AddAutoListGallery
    End Function
    ''' <summary>The gallery of favourite tables; each button's screen tip is the file it inserts.</summary>
    Private Shared Function GetAddinSelection(addin As Object) As Object
        Return DirectCast(addin, Addin).TableGallery
    End Function
    ''' <summary>The pane item the web-collection check box shows and hides.</summary>
    Private Shared Function GetAddinInstanceData(addin As Object) As Object
        Return DirectCast(addin, Addin).TaskPane_Favorites
    End Function
    ''' <summary>
    ''' The item must be an ADXWordTaskPanesCollectionItem, such as any of the properties in the
    ''' task-pane region below. This turns that collection item into the pane instance currently
    ''' shown.
    ''' </summary>
    Private Shared Function GetCurrentTaskPane(item As Object) As Object
        Return DirectCast(item, ADXWordTaskPanesCollectionItem).CurrentTaskPaneInstance
    End Function
    ''' <summary>
    ''' The cast is to the base ADXAddinModule, not Addin, so any add-in module instance is accepted
    ''' here.
    ''' </summary>
    Private Shared Function GetHostApplication(addin As Object) As Object
        Return DirectCast(addin, ADXAddinModule).HostApplication
    End Function
#End Region

#Region "Task panes by name (ReportOptions.TaskPaneHelper.FindTaskPane)"
    ''' <summary>
    ''' These properties return the pane collection items, not pane instances. GetCurrentTaskPane
    ''' turns an item into the instance that is current at that moment.
    ''' </summary>
    Friend ReadOnly Property GetTaskPaneItem As ADXWordTaskPanesCollectionItem
        Get
            Return TaskPane_TableArgumentSet
        End Get
    End Property
    Friend ReadOnly Property GetTaskPaneCollectionItem As ADXWordTaskPanesCollectionItem
        Get
            Return TaskPane_Favorites
        End Get
    End Property
    Friend ReadOnly Property GetTaskPane2 As ADXWordTaskPanesCollectionItem
        Get
            Return TaskPane_AddNotesZhuShihao
        End Get
    End Property
    Friend ReadOnly Property GetTaskPaneDanZhiList As ADXWordTaskPanesCollectionItem
        Get
            Return TaskPane_DanZhiList
        End Get
    End Property
    Friend ReadOnly Property GetTaskPaneItem2 As ADXWordTaskPanesCollectionItem
        Get
            Return TaskPane_CalculateWordTable
        End Get
    End Property
    Friend ReadOnly Property GetTaskPaneItem3 As ADXWordTaskPanesCollectionItem
        Get
            Return TaskPane_NoSetTableFormat
        End Get
    End Property
    Friend ReadOnly Property GetResearchTaskPane As ADXWordTaskPanesCollectionItem
        Get
            Return TaskPane_ShareVBA
        End Get
    End Property
    Friend ReadOnly Property GetTaskPaneItem4 As ADXWordTaskPanesCollectionItem
        Get
            Return TaskPane_EWdiff
        End Get
    End Property
    Friend ReadOnly Property GetSidebarItem As ADXWordTaskPanesCollectionItem
        Get
            Return TaskPane_TablesTitleInfo
        End Get
    End Property
    Friend ReadOnly Property GetSummaryTaskPane As ADXWordTaskPanesCollectionItem
        Get
            Return TaskPane_TableDetailEquesTotal
        End Get
    End Property

    ''' <summary>Stores a pane's shown flag; a name that is no setting (a hidden token) stores nothing.</summary>
    Private Shared Sub SetPropertyFlag(name As Object, value As Boolean)
        ' Properties(name) gives Nothing for a name with no matching setting, so only names that
        ' exist as settings reach StoreTaskPaneVisibility.
        If My.Settings.Properties(CStr(name)) Is Nothing Then Return
        ReportOptions.TaskPaneHelper.StoreTaskPaneVisibility(name, value)
    End Sub
    ''' <summary>
    ''' The handlers call SetPropertyFlag with one localized name first, then this with another, so
    ''' the shown flag is stored before the pane is looked up.
    ''' </summary>
    Private Shared Function GetPropertyValue(name As Object, visible As Boolean) As Object
        Return ReportOptions.TaskPaneHelper.FindTaskPane(name, visible)
    End Function
#End Region

#Region "Forms and message boxes"
    ''' <summary>Shows the form owned by the window of that handle; a window that is no form of this process (Word's) owns nothing here.</summary>
    Private Shared Sub ShowFormOwned(form As Object, owner As Object)
        ' The owner is cast to IWin32Window, so a CGetWinHandle or any other wrapper of a handle
        ' works. A value without that interface throws InvalidCastException.
        Dim ownerControl As Control = Control.FromHandle(DirectCast(owner, IWin32Window).Handle)
        If ownerControl Is Nothing Then
            DirectCast(form, Form).Show()
        Else
            ' Both branches show the form modelessly. With an owner, WinForms keeps the form above
            ' that owner and minimizes and closes it together with the owner.
            DirectCast(form, Form).Show(ownerControl)
        End If
    End Sub
    Private Shared Sub ShowControl(form As Object)
        ' The cast is to Control, not Form, so any WinForms control is accepted. The template
        ' forms of the handlers are shown this way, without an owner.
        DirectCast(form, Control).Show()
    End Sub
    Private Shared Function ShowFormDialog(form As Object) As DialogResult
        ' Modal, so the call blocks until the form closes. With no owner passed, WinForms uses the
        ' currently active window as the owner.
        Return DirectCast(form, Form).ShowDialog()
    End Function
    Private Shared Sub SetFormVisible(form As Object, value As Boolean)
        DirectCast(form, Form).Visible = value
    End Sub
    Private Shared Sub ActivateForm(form As Object)
        DirectCast(form, Form).Activate()
    End Sub
    Private Shared Sub DisposeComponent(obj As Object)
        ' DirectCast lets Nothing through, so a Nothing argument fails on the Dispose call with
        ' NullReferenceException, not on the cast.
        DirectCast(obj, IDisposable).Dispose()
    End Sub
    Private Shared Function ShowOwnedMessageBox(owner As Object, text As Object, caption As Object, buttons As MessageBoxButtons, icon As MessageBoxIcon) As DialogResult
        ' DirectCast does not convert. Text given as the Integer 5 throws InvalidCastException
        ' here, where CStr would have turned it into "5".
        Return MessageBox.Show(DirectCast(owner, IWin32Window), DirectCast(text, String), DirectCast(caption, String), buttons, icon)
    End Function
    Private Shared Function FormatText(str As Object, arg0 As Object, arg1 As Object) As Object
        ' Only {0} and {1} can be filled. For example "{0} of {1}" with 3 and 7 gives "3 of 7",
        ' while a {2} in the format throws FormatException.
        Return String.Format(DirectCast(str, String), arg0, arg1)
    End Function
    Private Shared Sub StartProcess(path As Object)
        ' Given a document path, Process.Start opens it with the program associated with its
        ' extension, the same way OpenHelp opens the help file.
        Process.Start(DirectCast(path, String))
    End Sub
    Private Shared Function ReadFileText(path As Object) As Object
        ' A byte-order mark at the start of the file overrides the given encoding. A file without
        ' one is decoded with the system's default code page.
        Return File.ReadAllText(DirectCast(path, String), System.Text.Encoding.Default)
    End Function
    Private Shared Function GetDirectoryNameOf(path As Object) As Object
        ' For "a\b.docx" this returns "a". A root path or a Nothing path gives Nothing, so callers
        ' must check the result before combining it.
        Return IO.Path.GetDirectoryName(DirectCast(path, String))
    End Function
    Private Shared Function GetFileNameOf(path As Object) As Object
        ' For "a\b.docx" this returns "b.docx". Only the last part of the path is kept, and the
        ' file itself is not checked for existence.
        Return IO.Path.GetFileName(DirectCast(path, String))
    End Function
    Private Shared Function GetComObject(path As Object, className As Object) As Object
        ' VB's GetObject binds to a COM object. With a file path, the file is loaded through the
        ' COM server registered for className.
        Return GetObject(DirectCast(path, String), DirectCast(className, String))
    End Function
    Private Shared Sub DeleteMacroModule(doc As Object, moduleName As Object)
        ' The arguments are forwarded uncast. Any type checking is done by
        ' ADXWordTaskPane_ShareVBA.
        ADXWordTaskPane_ShareVBA.DeleteMacroModule(doc, moduleName)
    End Sub
    Private Shared Function ToBool(value As Object) As Boolean
        ' CBool turns the number 0 and the text "0" or "False" into False, and any other number
        ' into True. Text that is not numeric and not True or False throws.
        Return CBool(value)
    End Function
    Private Shared Function OrValues(a As Object, b As Object) As Object
        ' Or, not OrElse, converts both operands, so b must be convertible even when a is already
        ' True. The Boolean result is returned boxed as Object.
        Return CBool(a) Or CBool(b)
    End Function
    Private Shared Function CompareObjectsEqual(a As Object, b As Object, textCompare As Boolean) As Boolean
        ' This uses the same late-bound rules as VB's = on Object operands, so 1 and 1.0 compare
        ' equal. With textCompare True, "ABC" equals "abc"; with False, it does not.
        Return Microsoft.VisualBasic.CompilerServices.Operators.ConditionalCompareObjectEqual(a, b, textCompare)
    End Function
    Private Shared Function GetStringLength(str As Object) As Integer
        ' Len returns 0 for a Nothing string instead of throwing, unlike String.Length.
        Return Len(DirectCast(str, String))
    End Function
    Private Shared Function IsRegexMatch(reg As Object, str As Object) As Boolean
        ' The reg argument must be a constructed Regex, not a pattern string. A Nothing str throws
        ' ArgumentNullException.
        Return DirectCast(reg, Regex).IsMatch(DirectCast(str, String))
    End Function
    Private Shared Function ToLowerText(str As Object) As Object
        ' The current culture's casing rules are used. A Nothing str throws
        ' NullReferenceException.
        Return DirectCast(str, String).ToLower()
    End Function
    Private Shared Function ContainsText(str As Object, part As Object) As Boolean
        ' The comparison is ordinal and case-sensitive, so "Table" does not contain "table". Run
        ' both strings through ToLowerText first for a case-insensitive test.
        Return DirectCast(str, String).Contains(DirectCast(part, String))
    End Function
    Private Shared Function ConcatStrings(a As Object, b As Object) As Object
        ' The & operator treats a Nothing operand as adding no characters, so Nothing & "x" gives
        ' "x" rather than throwing.
        Return DirectCast(a, String) & DirectCast(b, String)
    End Function
    Private Shared Function ToIntPtr(value As Integer) As IntPtr
        ' LoadNavTreeDocument turns its Integer file key into a handle value here. An Int32 fits
        ' IntPtr in both 32-bit and 64-bit processes.
        Return New IntPtr(value)
    End Function
    Private Shared Function ConvertHandleToInt(hwnd As IntPtr) As Integer
        ' This is the reverse of ToIntPtr: a value made from an Integer comes back unchanged. In a
        ' 64-bit process, a handle above the Int32 range throws OverflowException.
        Return hwnd.ToInt32()
    End Function
    ''' <summary>Remembers the Excel path a kind of link was last pointed at, by the path property's name.</summary>
    Private Shared Sub InvokeSetProperties(name As Object, value As Object)
        ' CStr converts the name, so any value convertible to text can serve as the setting key.
        ClassConstValue.WriteSetting(CStr(name), value)
    End Sub
#End Region

#Region "Ribbon controls"
    Private Shared Function GetDropDownItems2(dropDown As Object) As Object
        Return DirectCast(dropDown, ADXRibbonCustomDropDown).Items
    End Function
    Private Shared Function GetRibbonControl(items As Object, index As Integer) As Object
        Return DirectCast(items, ADXRibbonControlCollection)(index)
    End Function
    Private Shared Function GetAsRibbonButton(ctrl As Object) As Object
        ' The cast checks the type only and boxes the same object back to Object, so a wrong
        ' control type fails here rather than at a later use.
        Return DirectCast(ctrl, ADXRibbonButton)
    End Function
    Private Shared Function GetAsRibbonItem(ctrl As Object) As Object
        Return DirectCast(ctrl, ADXRibbonItem)
    End Function
    Private Shared Function GetRibbonButtonCaption(btn As Object) As Object
        Return DirectCast(btn, ADXRibbonButton).Caption
    End Function
    Private Shared Function GetRibbonButtonScreenTip(btn As Object) As Object
        Return DirectCast(btn, ADXRibbonButton).ScreenTip
    End Function
    Private Shared Function GetRibbonControlTag(ctrl As Object) As Object
        ' The cast is to the ADXRibbonCustomControl base, so the tag of any custom control can be
        ' read, including the LISTNUM gallery items whose Tag holds the start number.
        Return DirectCast(ctrl, ADXRibbonCustomControl).Tag
    End Function
    Private Shared Function GetRibbonCheckBoxCaption(cb As Object) As Object
        Return DirectCast(cb, ADXRibbonCheckBox).Caption
    End Function
    Private Shared Sub SetRibbonButtonEnabled(btn As Object, value As Boolean)
        DirectCast(btn, ADXRibbonButton).Enabled = value
    End Sub
    Private Shared Sub SetRibbonButtonPressed(btn As Object, value As Boolean)
        ' Each Pressed setter casts to its own control type. A split button passed here throws, so
        ' it has to go through SetRibbonSplitButtonPressed instead.
        DirectCast(btn, ADXRibbonButton).Pressed = value
    End Sub
    Private Shared Sub SetRibbonSplitButtonPressed(btn As Object, value As Boolean)
        DirectCast(btn, ADXRibbonSplitButton).Pressed = value
    End Sub
    Private Shared Sub SetKeyboardShortcutEnabled(shortcut As Object, value As Boolean)
        DirectCast(shortcut, ADXKeyboardShortcut).Enabled = value
    End Sub
    Private Shared Function GetRibbonPropertyType(e As Object) As ADXRibbonControlPropertyType
        ' OnRibbonPropertyChanging reads e.PropertyType directly. This and the next getter give
        ' the same values to callers that hold the arguments as Object.
        Return DirectCast(e, ADXRibbonPropertyChangingEventArgs).PropertyType
    End Function
    Private Shared Function GetRibbonPropertyChangingValue(e As Object) As Object
        Return DirectCast(e, ADXRibbonPropertyChangingEventArgs).Value
    End Function
    Private Shared Sub AddWindowSelectionChangeHandler(events As Object, handler As Object)
        ' ToggleTableSum creates a new delegate on each press. The event still gains only one
        ' subscription because it removes first, and delegate removal matches on method and
        ' target.
        AddHandler DirectCast(events, ADXWordAppEvents).WindowSelectionChange, DirectCast(handler, ADXHostActiveObject_EventHandler)
    End Sub
    Private Shared Sub RemoveWindowSelectionChangeHandler(events As Object, handler As Object)
        ' Removing a delegate that was never added does nothing, so releasing the table-sum button
        ' before it was ever pressed does not throw.
        RemoveHandler DirectCast(events, ADXWordAppEvents).WindowSelectionChange, DirectCast(handler, ADXHostActiveObject_EventHandler)
    End Sub
    ''' <summary>Presses only the check box of the menu whose caption is key (value False), radio style.</summary>
    Private Shared Sub LateSetMember(menu As Object, key As Object, value As Boolean)
        RibbonCheckBoxes.RibbonCheckBoxHelper.SetCheckBoxesByCaption(menu, key, value)
    End Sub
    Private Shared Function GetLateValue(menu As Object) As Object
        Return RibbonCheckBoxes.RibbonCheckBoxHelper.FindVisibleCheckBox(menu)
    End Function
    ''' <summary>Refills the macro gallery from the saved list.</summary>
    Private Shared Sub ForwardToExternalHelper(gallery As Object)
        HelperHost.GalleryModule.BuildButtonsAsync(gallery)
    End Sub
    ''' <summary>Refills the favourites gallery from the files of its folder.</summary>
    Private Shared Sub ReleaseComObject(gallery As Object)
        HelperHost.GalleryModule.PopulateGalleryAsync(gallery)
    End Sub
    ''' <summary>Inserts the favourite file (a gallery button's screen tip) at the selection.</summary>
    Private Sub SetLateValue(caption As Object, path As Object)
        Dim sel As Object = WordApp.Selection
        ' The selection is held as Object, so InsertFile is bound at run time. The path must be a
        ' String or the cast throws.
        sel.InsertFile(DirectCast(path, String))
    End Sub
#End Region

#Region "Word"
    Private Shared Function GetWordSelection(app As Object) As Object
        Return DirectCast(app, MSWord._Application).Selection
    End Function
    Private Shared Sub SetStatusBarText(app As Object, text As Object)
        DirectCast(app, MSWord._Application).StatusBar = DirectCast(text, String)
    End Sub
    Private Shared Sub SetAppUpdateAndDisplayAlerts(value As Boolean, app As Object)
        ' The handlers call this with False before COM edits, and with True in both the Catch and
        ' Finally blocks, so alerts and screen updating come back after a failure.
        CToolUtils.AppUpdateAndDisplayAlerts(value, app)
    End Sub
    Private Shared Function GetDocumentTables(doc As Object) As Object
        Return DirectCast(doc, MSWord._Document).Tables
    End Function
    Private Shared Function GetDocumentFields(doc As Object) As Object
        Return DirectCast(doc, MSWord._Document).Fields
    End Function
    Private Shared Function GetTableCount(tables As Object) As Integer
        Return DirectCast(tables, MSWord.Tables).Count
    End Function
    Private Shared Function GetTableByIndex(tables As Object, index As Integer) As Object
        ' Word collections count from 1, so index 1 is the first table. An index of 0, or one
        ' above Count, fails inside Word.
        Return DirectCast(tables, MSWord.Tables)(index)
    End Function
    Private Shared Function GetTableTitle(table As Object) As Object
        Return DirectCast(table, MSWord.Table).Title
    End Function
    Private Shared Function GetTableDescr(table As Object) As Object
        ' Descr is the table's alternative-text description. FormatTableCells stores the two
        ' format flags there, and SetTableDescr below writes them back or clears them.
        Return DirectCast(table, MSWord.Table).Descr
    End Function
    Private Shared Sub SetTableDescr(table As Object, value As Object)
        DirectCast(table, MSWord.Table).Descr = DirectCast(value, String)
    End Sub
    Private Shared Sub SelectTable(table As Object)
        DirectCast(table, MSWord.Table).Select()
    End Sub
    Private Shared Function GetSelectionTables(sel As Object) As Object
        Return DirectCast(sel, MSWord.Selection).Tables
    End Function
    Private Shared Function GetSelectionInformation(sel As Object, info As MSWord.WdInformation) As Object
        ' Word returns the information as a Variant. Callers wrap it in CBool when they ask for
        ' wdWithInTable.
        Return DirectCast(sel, MSWord.Selection).Information(info)
    End Function
    Private Shared Function GetSelectionType(sel As Object) As MSWord.WdSelectionType
        Return DirectCast(sel, MSWord.Selection).Type
    End Function
    Private Shared Function GetSelectionParagraphs(sel As Object) As Object
        Return DirectCast(sel, MSWord.Selection).Paragraphs
    End Function
    Private Shared Function GetParagraph(paragraphs As Object, index As Integer) As Object
        ' Paragraphs also count from 1, like the tables and fields collections.
        Return DirectCast(paragraphs, MSWord.Paragraphs)(index)
    End Function
    Private Shared Function GetParagraphRange(paragraph As Object) As Object
        Return DirectCast(paragraph, MSWord.Paragraph).Range
    End Function
    Private Shared Function GetRangeFields(rng As Object) As Object
        Return DirectCast(rng, MSWord.Range).Fields
    End Function
    Private Shared Function GetFieldCount(fields As Object) As Integer
        Return DirectCast(fields, MSWord.Fields).Count
    End Function
    Private Shared Function GetField2(fields As Object, index As Integer) As Object
        Return DirectCast(fields, MSWord.Fields)(index)
    End Function
    Private Shared Function GetFieldType(field As Object) As MSWord.WdFieldType
        Return DirectCast(field, MSWord.Field).Type
    End Function
    Private Shared Function GetFieldCode(field As Object) As Object
        Return DirectCast(field, MSWord.Field).Code
    End Function
    Private Shared Function GetRangeText(rng As Object) As Object
        Return DirectCast(rng, MSWord.Range).Text
    End Function
    Private Shared Sub SetRangeText(rng As Object, text As Object)
        ' Assigning Text replaces the whole content of the range.
        DirectCast(rng, MSWord.Range).Text = DirectCast(text, String)
    End Sub
    Private Shared Function GetRangeFind(rng As Object) As Object
        Return DirectCast(rng, MSWord.Range).Find
    End Function
    Private Shared Sub SetFindText(find As Object, text As Object)
        ' Only the search text is set here. No Execute is called, so nothing is searched until a
        ' caller runs the find.
        DirectCast(find, MSWord.Find).Text = DirectCast(text, String)
    End Sub
    Private Shared Function GetBreakPageTableWordTable(item As Object) As Object
        Return DirectCast(item, CBackOpenWordObjects.BreakPageTable).WordTable
    End Function
    Private Shared Function GetBreakPageTableCount(list As Object) As Integer
        Return DirectCast(list, List(Of CBackOpenWordObjects.BreakPageTable)).Count
    End Function
    Private Shared Sub SetDescrNoBorderAndShape(descr As Object, value As Byte)
        DirectCast(descr, Pelrevan.Common.CWordTableDescr).NoBorderAndShape = value
    End Sub
    Private Shared Sub SetDescrNoTableFormat(descr As Object, value As Byte)
        DirectCast(descr, Pelrevan.Common.CWordTableDescr).NoTableFormat = value
    End Sub
    Private Shared Function GetDescrNoBorderAndShape(descr As Object) As Byte
        Return DirectCast(descr, Pelrevan.Common.CWordTableDescr).NoBorderAndShape
    End Function
    Private Shared Function GetDescrNoTableFormat(descr As Object) As Byte
        ' FormatTableCells adds this value to NoBorderAndShape inside CByte. A sum of 0 makes it
        ' clear the description instead of writing the flags.
        Return DirectCast(descr, Pelrevan.Common.CWordTableDescr).NoTableFormat
    End Function
    Private Shared Function GetDescrText(descr As Object) As Object
        Return DirectCast(descr, Pelrevan.Common.CWordTableDescr).Desc
    End Function
    Private Shared Sub SetTableFormatProperty(tableFormat As Object, formatProperty As Object)
        DirectCast(tableFormat, CSetTableFormat).MyCTableFormatProperty = DirectCast(formatProperty, CTableFormatProperty)
    End Sub
    Private Shared Sub AssignWordTable(tableFormat As Object, table As Object)
        ' The order is SetTableFormatProperty once, then AssignWordTable and ApplyTableFormat2 for
        ' each table. SetFormat acts on whichever table was assigned last.
        DirectCast(tableFormat, CSetTableFormat).WordTable = DirectCast(table, MSWord.Table)
    End Sub
    Private Shared Sub ApplyTableFormat2(tableFormat As Object)
        DirectCast(tableFormat, CSetTableFormat).SetFormat()
    End Sub
    Private Shared Function IsTableFormatSet(style As Byte, table As Object) As Boolean
        ' ApplyTableFormat passes style 1 and skips each table for which this returns True.
        Return CWordTableUtils.IsSetTableFormat(style, DirectCast(table, MSWord.Table))
    End Function
    Private Shared Function ChangeTablePathInXml(folder As Object, book As Object, sheet As Object) As Integer
        Return CChangePath.Xml_ChangeTablePathMain(DirectCast(folder, String), DirectCast(book, String), DirectCast(sheet, String))
    End Function
    Private Shared Function ChangeTablePathInTables(tables As Object, folder As Object, book As Object, sheet As Object) As Integer
        ' Both path-change helpers return an Integer from CChangePath. The Xml variant works from
        ' the folder and book names, without a Tables collection.
        Return CChangePath.ChangeTablePathMain(DirectCast(tables, MSWord.Tables), DirectCast(folder, String), DirectCast(book, String), DirectCast(sheet, String))
    End Function
    ''' <summary>Clears the document's undo list, which frees the memory Word holds for it.</summary>
    Private Shared Sub ReleaseResource(doc As Object)
        ' The document is held as Object, so UndoClear is bound at run time. Edits made before
        ' this call can no longer be undone.
        doc.UndoClear()
    End Sub
    Private Shared Sub InvokeInsertStyleSeparator(sel As Object)
        sel.InsertStyleSeparator()
    End Sub
    Private Sub ConvertAutoListToText()
        Dim rng As Object = WordApp.Selection.Range
        ' The automatic list numbers in the selected range become plain text, so they no longer
        ' renumber when the list changes.
        rng.ListFormat.ConvertNumbersToText()
    End Sub
    Private Shared Sub SumTableCells(sender As Object, sel As Object)
        ' ToggleTableSum calls this with a Nothing sender to sum the current selection at once.
        ' The same method is the handler for later selection changes.
        CTableCalculate_SpreadSheet.TableCellsSum(sender, sel)
    End Sub
    Private Shared Sub ProcessPendingEvents()
        ' Pending window messages are handled inside this call, so other events of the add-in can
        ' run before the caller goes on.
        Application.DoEvents()
    End Sub
    Private Sub SelectOutTableText()
        CBackOpenWordObjects.SelectPar_OutTableZhengWen()
    End Sub
    Private Sub SelectParByOutlineLevel(level As Byte)
        CBackOpenWordObjects.SelectParUseOutLine(level)
    End Sub
    Private Sub SelectNextOrPreviousTable(nextOrPre As Boolean)
        CBackOpenWordObjects.SelectPar_NextAndPreTable(nextOrPre)
    End Sub
    Private Sub SelectOutTableAllContents()
        CBackOpenWordObjects.SelectPar_OutTableAllContents()
    End Sub
    ''' <summary>Marks the selection with a bookmark, so the selection can come back after a job moves it.</summary>
    Private Sub AddOldSelectBookmark()
        ' Both bookmark methods use one fixed name, and bookmark names are unique in a document,
        ' so only one saved selection exists at a time.
        CToolUtils.AddBookMark(WordApp.Selection.Range, OldSelectBookmarkName)
    End Sub
    ''' <summary>Selects the marked range again and removes the mark.</summary>
    Private Sub DeleteOldSelectBookmark()
        Dim doc As MSWord.Document = WordApp.ActiveDocument
        ' The Exists check leaves the selection where it is when the mark is missing, and the
        ' delete below still runs.
        If doc.Bookmarks.Exists(OldSelectBookmarkName) Then
            doc.Bookmarks(OldSelectBookmarkName).Range.Select()
        End If
        CToolUtils.DeleteBookMark(OldSelectBookmarkName)
    End Sub
    Private Const OldSelectBookmarkName As String = "OldSelect"
#End Region

#Region "Jobs joined to their helpers"
    Private Shared Sub InvokeShowExcelSourceSelector(propertyName As Object)
        CToolUtils.ShowExcelSourceSelector(CStr(propertyName))
    End Sub
    Private Shared Sub InvokeSetAddTableDefaultPath(propertyName As Object)
        CToolUtils.SetAddTableAndSingleValueDefaultPath(CStr(propertyName))
    End Sub
    Private Shared Sub InvokeCreateLrmShortKey()
        CToolUtils.CreateLRMShortKey()
    End Sub
    Private Shared Sub InvokeClearLrmShortKey()
        CToolUtils.ClearLRMShortKey()
    End Sub
    Private Shared Sub InvokeCopyDataFromExcel()
        CWordTableUtils.CopyDataFromExcel()
    End Sub
    Private Shared Sub InvokeClearAllShading()
        CToolUtils.ClearAllShading()
    End Sub
    Private Shared Sub AddOrDeletePercentSignEntry(addOrDelete As Boolean)
        CToolUtils.AddOrDeletebaifenhao(addOrDelete)
    End Sub
    Private Shared Sub ApplyHuyanPageBackground(setOrUndo As Boolean, color As Integer)
        CToolUtils.HuyanPageBackground(setOrUndo, color)
    End Sub
    ''' <summary>Changes the number marks of the selection from one sign to another (NumberConversion).</summary>
    Private Shared Sub InvokeExternalYLs(fromSign As Object, toSign As Object, lastIsDanwei As Boolean, keepTwoDigits As Boolean)
        NumberConversion.WordNumberTools.ProcessSelection(fromSign, toSign, lastIsDanwei, keepTwoDigits)
    End Sub
    ''' <summary>Unlinks the DOCVARIABLE fields and/or the tables of the selection (backing the document up first if the user says so).</summary>
    Private Shared Sub ApplyThreeFlags(unlinkFields As Boolean, unlinkTables As Boolean, confirmed As Boolean)
        WordTableUpdate.TableUpdater.RunUpdateAsync(unlinkFields, unlinkTables, confirmed)
    End Sub
    Private Function SaveTableSetToJsonAsync(tip As Boolean) As Task(Of Integer)
        ' The active document's full name identifies the saved table set. The Task is returned
        ' unawaited, so the caller decides whether to wait for the count.
        Return Pelrevan.Common.CSaveAndRecoveryTableSet.SaveTableSet(WordApp.ActiveDocument.FullName, tip)
    End Function
    Private Shared Function GetFileNavTree(navForm As Object) As TreeView
        ' The argument must be an FOther_FileNav. LoadNavTreeDocument passes
        ' WordAddin.AppGlobals.CurrentDocument, so that global has to hold such a form.
        Return DirectCast(navForm, FOther_FileNav).FileNavTree
    End Function
    Private Shared Sub SetTreeViewSelectedNode(tree As Object, node As Object)
        DirectCast(tree, TreeView).SelectedNode = DirectCast(node, TreeNode)
    End Sub
    Private Shared Function FindActiveDocNode(fullName As Object) As Object
        Return CDocNav.FindActiveNode(CStr(fullName))
    End Function
    Private Shared Sub RemoveNodeFromTree(fullName As Object, tree As Object)
        CDocNav.DeletOneNodeFromTree(CStr(fullName), DirectCast(tree, TreeView))
    End Sub
#End Region

#Region "Settings"
    Private Shared Function GetSettings() As Object
        ' Handlers read this instance once into a local and pass it to several getters below. Each
        ' getter casts back to My.MySettings, so any other object throws.
        Return My.Settings
    End Function
    Private Shared Function GetAddTableChangePathSetting(s As Object) As Boolean
        Return DirectCast(s, My.MySettings).FTableAndSinglevalue_Set_ChangePathTableandSinglevalue
    End Function
    Private Shared Function GetTableSelectPageOrientationStyle(s As Object) As Byte
        Return DirectCast(s, My.MySettings).TableSelectPageOrientationStyle
    End Function
    Private Shared Function GetSelectContainsFirstAndLast(s As Object) As Boolean
        Return DirectCast(s, My.MySettings).SelectContainsFirstAndLast
    End Function
    Private Shared Function GetSelectParStyle(s As Object) As Byte
        Return DirectCast(s, My.MySettings).SelectParStyle
    End Function
    Private Shared Function GetMakeTableAreaFile(s As Object) As Object
        Return DirectCast(s, My.MySettings).MakeTP_AreaFile
    End Function
    Private Shared Function GetSetCellFormatSetting(s As Object) As Boolean
        Return DirectCast(s, My.MySettings).FTableAndSinglevalue_Set_SetCellFormat
    End Function
    Private Shared Function GetUnlinkSingleValueSetting(s As Object) As Boolean
        Return DirectCast(s, My.MySettings).FTableAndSinglevalue_Set_UnlinkSingleValue
    End Function
    Private Shared Function GetUnlinkTableSetting(s As Object) As Boolean
        Return DirectCast(s, My.MySettings).FTableAndSinglevalue_Set_UnlinkTable
    End Function
    Private Shared Function GetSplitBasicRowSetting(s As Object) As Boolean
        ' UnmergeCells uses this only when the selection covers part of a table. A whole-table
        ' selection ignores it.
        Return DirectCast(s, My.MySettings).FormatSetSplitBasicRow
    End Function
    Private Shared Function GetMergeCellIsBlankSetting(s As Object) As Boolean
        ' MoveToNextTable passes this to DeleteBlankRowsInTables along with the tables found.
        Return DirectCast(s, My.MySettings).FormatSetMergeCellIsBlank
    End Function
    Private Shared Function GetKeyBindingsSetting(s As Object) As Boolean
        ' LoadNavTreeDocument reads this each time a window activates, and creates the shortcut
        ' keys when it is True.
        Return DirectCast(s, My.MySettings).KeyBindingsBoolean
    End Function
    Private Shared Function GetFileNavShownSetting(s As Object) As Boolean
        Return DirectCast(s, My.MySettings).TaskPane_FileNavShown
    End Function
    Private Shared Function GetHuyanPageBackgroundSetting(s As Object) As Boolean
        Return DirectCast(s, My.MySettings).HuyanPageBackground
    End Function
    Private Shared Function GetOpenCalculateTaskSetting(s As Object) As Boolean
        ' ToggleTableSum reads this only on a press, to decide whether the calculate pane is
        ' opened as well.
        Return DirectCast(s, My.MySettings).TableCalculate_OpenCalculateTask
    End Function
    Private Shared Function GetCurrencyChangeLeft(s As Object) As Object
        Return DirectCast(s, My.MySettings).CurrencyChange_Left
    End Function
    Private Shared Function GetCurrencyChangeRight(s As Object) As Object
        Return DirectCast(s, My.MySettings).CurrencyChange_Right
    End Function
    Private Shared Function GetCurrencyLastIsDanweiSetting(s As Object) As Boolean
        Return DirectCast(s, My.MySettings).CurrencyChange_LastIsDanwei
    End Function
    ''' <summary>
    ''' ApplySettingsValues passes this as the keepTwoDigits argument of InvokeExternalYLs, after
    ''' the left sign, the right sign and the last-is-unit flag.
    ''' </summary>
    Private Shared Function GetCurrencyOptionSetting(s As Object) As Boolean
        Return DirectCast(s, My.MySettings).CurrencyChange_Baoliu2shu
    End Function
#End Region

End Class
