' Wraps late-bound calls so callers can pass plain Object values. Each helper casts its arguments
' with DirectCast to a Word interop, Windows Forms, add-in or string type, then forwards to a
' single member, so a wrong runtime type raises InvalidCastException. The module's shared
' constructor runs the startup bootstrap before any helper body first executes. The error helpers
' all work on the Visual Basic Err object: GetLastError hands it out, GetErrorNumber and
' ClearError take it back, and SetErrorFromException and ClearProjectErrorState set and reset that
' same state. Page setup is read from a file path first and applied in a separate call.
Imports Pelrevan.Word
Imports Word = Microsoft.Office.Interop.Word
Namespace Global.WordAutomation
Module WordInteropHelpers
    ''' <summary>
    ''' This shared constructor runs once, on first use of any member of this module, so the
    ''' bootstrap has run before any helper executes. An exception thrown here surfaces as
    ''' TypeInitializationException.
    ''' </summary>
    Sub New()
        RunStartup()
    End Sub
    Friend Sub ClearProjectErrorState()
        Err.Clear()
    End Sub
    ''' <summary>
    ''' obj must be a String or Nothing, or the cast throws. File.Exists returns False for Nothing,
    ''' an empty path or an inaccessible path rather than throwing.
    ''' </summary>
    Friend Function FileExists(obj) As Boolean
        Return IO.File.Exists(DirectCast(obj, String))
    End Function
    Friend Function LookupResourceName(keycode As Integer) As Object
        Return ResourceLookup.ResourceStrings.BoxInt(keycode)
    End Function
    ''' <summary>
    ''' CStr uses the current culture, so 42 becomes "42", and the result is returned boxed as
    ''' Object.
    ''' </summary>
    Friend Function IntToString(keycode As Integer) As Object
        Return CStr(keycode)
    End Function
    Friend Sub UpdateAppAndDisplayAlerts(Value As Boolean, app As Object)
        Pelrevan.Word.CToolUtils.AppUpdateAndDisplayAlerts(Value, app)
    End Sub
    ''' <summary>
    ''' True for numeric types and for strings that parse as numbers, such as "12" or " 3.5". False
    ''' for Nothing.
    ''' </summary>
    Friend Function IsNumericValue(obj) As Boolean
        Return IsNumeric(obj)
    End Function
    ''' <summary>
    ''' The three values fill {0}, {1} and {2} in that order. A format string that uses {3} or
    ''' higher throws FormatException.
    ''' </summary>
    Friend Function FormatMessage(str As Object, myType As Object, idx As Object, docFields As Object) As Object
        Return String.Format(DirectCast(str, String), myType, idx, docFields)
    End Function
    Friend Function GetActiveDocument(app) As Object
        ' Word raises a COM exception here when no document is open.
        Return DirectCast(app, Word._Application).ActiveDocument
    End Function
    Friend Function GetDocumentFullName(doc As Object) As Object
        Return DirectCast(doc, Word._Document).FullName
    End Function
    ''' <summary>
    ''' The third string is passed as the Name of the item to copy, and sheet selects the kind of
    ''' item, such as styles or project items.
    ''' </summary>
    Friend Sub CopyOrganizerItem(app As Object, FromFileName As Object, ToFileName As Object, FromProjectName As Object, sheet As Word.WdOrganizerObject)
        DirectCast(app, Word._Application).OrganizerCopy(DirectCast(FromFileName, String), DirectCast(ToFileName, String), DirectCast(FromProjectName, String), sheet)
    End Sub
    Friend Function GetLastError() As Object
        ' Returns the live Err object, not a snapshot, so a later error or Clear changes what
        ' GetErrorNumber reads from it.
        Return Err
    End Function
    Friend Function GetErrorNumber(obj As Object) As Integer
        Return DirectCast(obj, ErrObject).Number
    End Function
    ''' <summary>
    ''' When mode is True the comparison ignores case, otherwise it compares character codes. For
    ''' example, "abc" against "ABC" gives 0 in text mode and 1 in binary mode, because 'a' (97)
    ''' sorts after 'A' (65).
    ''' </summary>
    Friend Function CompareStrings(str1 As Object, str2 As Object, mode As Boolean) As Integer
        If mode Then
            Return StrComp(DirectCast(str1, String), DirectCast(str2, String), CompareMethod.Text)
        End If
        Return StrComp(DirectCast(str1, String), DirectCast(str2, String), CompareMethod.Binary)
    End Function
    Friend Function FormatString(str As Object, obj As Object) As Object
        Return String.Format(DirectCast(str, String), obj)
    End Function
    Friend Sub ClearError(obj As Object)
        DirectCast(obj, ErrObject).Clear()
    End Sub

#Region "获取页面设置（包括装订线、边距、页面、纸张、版式）"
    ''' <summary>
    ''' Reads the settings from the file through Open XML rather than through a Word document. The
    ''' result is meant for ApplyPageSetup, which requires a CPageSetup.
    ''' </summary>
    Friend Function ReadPageSetup(filename As Object) As Object
        Return Pelrevan.Word.COpenXmlDoc.OpenXml_ReadPageSetup(DirectCast(filename, String))
    End Function
    Friend Sub ApplyPageSetup(ps As Object)
        Pelrevan.Word.CReportFormat.CPageSetup.SetPageSetup(DirectCast(ps, Pelrevan.Word.CReportFormat.CPageSetup))
    End Sub
#End Region

    Friend Function GetTaskPanes(app As Object) As Object
        Return DirectCast(app, Word._Application).TaskPanes
    End Function
    Friend Function GetTaskPane(obj As Object, wdTaskPaneDocumentInspector As Word.WdTaskPanes) As Object
        Return DirectCast(obj, Word.TaskPanes).Item(wdTaskPaneDocumentInspector)
    End Function
    Friend Sub SetTaskPaneVisible(obj As Object, Value As Boolean)
        DirectCast(obj, Word.TaskPane).Visible = Value
    End Sub
    Friend Sub SetFormattingShowNextLevel(tfs As Object, Value As Boolean)
        DirectCast(tfs, Word._Document).FormattingShowNextLevel = Value
    End Sub
    Friend Sub SetFormattingShowFilter(tfs As Object, Value As Word.WdShowFilter)
        DirectCast(tfs, Word._Document).FormattingShowFilter = Value
    End Sub
    Friend Sub ToggleHelperFlag(obj As Object, Value As Boolean)
        ReportOptions.TaskPaneHelper.StoreTaskPaneVisibility(obj, Value)
    End Sub
    Friend Function GetCurrentAddin() As Object
        Return Pelrevan.Word.Addin.CurrentInstance
    End Function
    Friend Function GetAddinState(obj As Object) As Object
        Return DirectCast(obj, Pelrevan.Word.Addin).SecondCheckBox
    End Function
    Friend Sub SetCheckBoxPressed(obj As Object, Value As Boolean)
        DirectCast(obj, AddinExpress.MSO.ADXRibbonCheckBox).Pressed = Value
    End Sub
    Friend Sub CreateOrDeleteShortKey(addin As Object, CreateorDel As Boolean)
        DirectCast(addin, Pelrevan.Word.Addin).CreateAndDelShortKey(CreateorDel)
    End Sub
    ''' <summary>
    ''' CInt rounds halves to even, so "2.5" gives 2 and "3.5" gives 4. Non-numeric text throws
    ''' InvalidCastException, and out-of-range values throw OverflowException.
    ''' </summary>
    Friend Function ParseInteger(str As Object) As Integer
        Return CInt(DirectCast(str, String))
    End Function
    Friend Sub SetErrorFromException(obj As Object)
        ' Fills Err from the exception the same way a Catch block does.
        Microsoft.VisualBasic.CompilerServices.ProjectData.SetProjectError(DirectCast(obj, Exception))
    End Sub
    Friend Function CreateProjectErrorObject(number As Integer) As Object
        ' Only builds the exception for the given error number; the caller must throw it.
        Return Microsoft.VisualBasic.CompilerServices.ProjectData.CreateProjectError(number)
    End Function
    Friend Function AlwaysTrue() As Boolean
        Return True
    End Function
    Friend Function AlwaysFalse() As Boolean
        Return False
    End Function
    Friend Function CombinePaths(path As Object, name As Object) As Object
        ' If name is rooted, Combine returns name alone, so "C:\a" with "D:\b.dotx" gives
        ' "D:\b.dotx".
        Return IO.Path.Combine(DirectCast(path, String), DirectCast(name, String))
    End Function
    Friend Function GetUndoRecord(app As Object) As Object
        Return DirectCast(app, Word._Application).UndoRecord
    End Function
    Friend Sub StartUndoRecord(ure As Object, myPic As Object)
        ' Edits made after this call are grouped under one undo entry labelled with the string
        ' until EndUndoRecord closes it, so the two calls must be paired.
        DirectCast(ure, Word.UndoRecord).StartCustomRecord(DirectCast(myPic, String))
    End Sub
    Friend Function GetAddIns(app As Object) As Object
        Return DirectCast(app, Word._Application).AddIns
    End Function
    Friend Function GetTemplates(app As Object) As Object
        Return DirectCast(app, Word._Application).Templates
    End Function
    Friend Function GetBuildingBlockEntries(template As Object) As Object
        Return DirectCast(template, Word.Template).BuildingBlockEntries
    End Function
    Friend Function ToStringValue(obj As Object) As Object
        Return CStr(obj)
    End Function
    Friend Function GetSelection(app As Object) As Object
        Return DirectCast(app, Word._Application).Selection
    End Function
    Friend Function GetSelectionRange(sel As Object) As Object
        Return DirectCast(sel, Word.Selection).Range
    End Function
    Friend Sub DeleteAddIn(addin As Object)
        DirectCast(addin, Word.AddIn).Delete()
    End Sub
    Friend Sub EndUndoRecord(ure As Object)
        DirectCast(ure, Word.UndoRecord).EndCustomRecord()
    End Sub
    Friend Function GetExceptionText(obj As Object) As Object
        Return DirectCast(obj, Exception).ToString
    End Function
    Friend Function ShowMessageBox(errInfo As Object, objCaptions As Object, b As MessageBoxButtons, iconError As MessageBoxIcon) As DialogResult
        ' Blocks until the user closes the box, then returns which button was pressed.
        Return MessageBox.Show(DirectCast(errInfo, String), DirectCast(objCaptions, String), b, iconError)
    End Function
    ''' <summary>
    ''' Normally reached from the shared constructor; calling it directly runs the bootstrap again.
    ''' </summary>
    Friend Sub RunStartup()
        StartupHelper.Bootstrapper.Run2()
    End Sub
End Module
End Namespace
