Imports System.IO
Imports Microsoft.Office.Interop
Imports Microsoft.VisualBasic.CompilerServices

' The members of the TableArgumentSet pane its code calls and no file declares: the Object-typed
' helpers in the shape of those in ADXWordTaskPane_TableArgumentSet.HandlersAndAccessors.vb, and what
' AddinExpress.ADXAddin.vb (LoadTablesAsync) reaches.
Partial Public Class ADXWordTaskPane_TableArgumentSet

    ''' <summary>
    ''' Stores the given instance in StyleManager1 with no check, so passing Nothing clears the
    ''' field.
    ''' </summary>
    Friend Sub SetStyleManager(WithEventsValue As DevComponents.DotNetBar.StyleManager)
        Me.StyleManager1 = WithEventsValue
    End Sub

    ''' <summary>
    ''' The value is stored in ToolTip4, so code calling SetToolTip3 changes the control held in
    ''' ToolTip4.
    ''' </summary>
    Friend Sub SetToolTip3(WithEventsValue As System.Windows.Forms.ToolTip)
        Me.ToolTip4 = WithEventsValue
    End Sub

    ''' <summary>Prepares the shared state of the pane type: the hidden-string lookups need none.</summary>
    Friend Shared Sub InitializeTaskPane()
    End Sub

    ''' <summary>Resolves a metadata token of this assembly to a type handle.</summary>
    Friend NotInheritable Class TypeHandleResolver
        ''' <summary>
        ''' The resolver keeps no state, so one shared instance serves every caller.
        ''' </summary>
        Friend Shared ReadOnly TokenResolver As New TypeHandleResolver()
        Friend Function GetTypeHandle(token As Integer) As RuntimeTypeHandle
            ' The token is resolved in the module that declares TypeHandleResolver. A token that
            ' names no type there makes ResolveType throw rather than return an empty handle.
            Return GetType(TypeHandleResolver).Module.ResolveType(token).TypeHandle
        End Function
    End Class

    ''' <summary>Reads a tool property: the user setting of that name, Nothing when none exists.</summary>
    Friend NotInheritable Class CToolProperties
        ''' <summary>
        ''' My.Settings(name) throws SettingsPropertyNotFoundException for an unknown name, and only
        ''' that exception is caught. A non-string setting goes through CStr, and other failures
        ''' propagate to the caller.
        ''' </summary>
        Friend Shared Function Read(name As String) As String
            Try
                Return CStr(My.Settings(name))
            Catch ex As System.Configuration.SettingsPropertyNotFoundException
                Return Nothing
            End Try
        End Function
    End Class

    ''' <summary>
    ''' Each of these accessors takes Object and uses DirectCast. Anything other than the pane
    ''' throws InvalidCastException. Nothing passes the cast and then fails with
    ''' NullReferenceException on the member read.
    ''' </summary>
    Friend Shared Function GetAfterDir(a As Object) As Object
        Return DirectCast(a, ADXWordTaskPane_TableArgumentSet).AfterDir
    End Function

    Friend Shared Function GetAfterBook(a As Object) As Object
        Return DirectCast(a, ADXWordTaskPane_TableArgumentSet).AfterBook
    End Function

    Friend Shared Function GetAfterSheet(a As Object) As Object
        Return DirectCast(a, ADXWordTaskPane_TableArgumentSet).AfterSheet
    End Function

    Friend Shared Function GetAfterJdsSetting(a As Object) As Object
        Return DirectCast(a, ADXWordTaskPane_TableArgumentSet).AfterJds
    End Function

    Friend Shared Function GetCustomStyle(a As Object) As Object
        Return DirectCast(a, ADXWordTaskPane_TableArgumentSet).ToZidingyiStyle
    End Function

    ''' <summary>
    ''' Text is declared on Control, so this accepts any control, not only text boxes.
    ''' </summary>
    Friend Shared Function GetTextBoxText(a As Object) As Object
        Return DirectCast(a, System.Windows.Forms.Control).Text
    End Function

    ''' <summary>
    ''' DirectCast needs b to be a String or Nothing. An Integer throws InvalidCastException instead
    ''' of being converted.
    ''' </summary>
    Friend Shared Sub SetTextBoxText(a As Object, b As Object)
        DirectCast(a, System.Windows.Forms.Control).Text = DirectCast(b, String)
    End Sub

    Friend Shared Sub SetCheckBoxChecked(a As Object, b As Boolean)
        DirectCast(a, System.Windows.Forms.CheckBox).Checked = b
    End Sub

    Friend Shared Sub SetFormVisible(a As Object, b As Boolean)
        DirectCast(a, System.Windows.Forms.Control).Visible = b
    End Sub

    ''' <summary>
    ''' Path.Combine("C:\A", "B.xlsx") gives "C:\A\B.xlsx". If b is a rooted path, a is dropped and
    ''' b is returned unchanged.
    ''' </summary>
    Friend Shared Function CombinePath(a As Object, b As Object) As Object
        Return Path.Combine(DirectCast(a, String), DirectCast(b, String))
    End Function

    ''' <summary>
    ''' For "C:\A\B.xlsx" the result is "C:\A". For a root such as "C:\" Path.GetDirectoryName
    ''' returns Nothing, so callers must allow for it.
    ''' </summary>
    Friend Shared Function GetDirectoryPath(a As Object) As Object
        Return Path.GetDirectoryName(DirectCast(a, String))
    End Function

    Friend Shared Function GetFileNameOf(a As Object) As Object
        Return Path.GetFileName(DirectCast(a, String))
    End Function

    ''' <summary>
    ''' String.Equals compares ordinally and is case-sensitive, so "a" and "A" differ. Two Nothing
    ''' values count as equal.
    ''' </summary>
    Friend Shared Function StringEquals(a As Object, b As Object) As Boolean
        Return String.Equals(DirectCast(a, String), DirectCast(b, String))
    End Function

    ''' <summary>
    ''' b is passed as the whole argument array, so {0} takes b(0). A placeholder beyond b's length
    ''' throws FormatException.
    ''' </summary>
    Friend Shared Function FormatTextArray(a As Object, b As Object()) As Object
        Return String.Format(DirectCast(a, String), b)
    End Function

    ''' <summary>
    ''' Exception.ToString includes the type, message, stack trace and inner exceptions, not only
    ''' the message.
    ''' </summary>
    Friend Shared Function GetExceptionString(a As Object) As Object
        Return DirectCast(a, Exception).ToString()
    End Function

    ''' <summary>
    ''' Conversions.ToBoolean accepts "True" and "False" strings and numbers, where any non-zero
    ''' value is True. Nothing converts to False.
    ''' </summary>
    Friend Shared Function ObjectToBoolean(a As Object) As Boolean
        Return Conversions.ToBoolean(a)
    End Function

    ''' <summary>
    ''' When instance is Nothing, type names the class whose shared member is read. A True entry in
    ''' copyBack writes the changed ByRef value back into the matching slot of arguments.
    ''' </summary>
    Friend Shared Function LateGetMember(instance As Object, type As System.Type, memberName As Object, arguments As Object(), argumentNames As String(), typeArguments As System.Type(), copyBack As Boolean()) As Object
        Return NewLateBinding.LateGet(instance, type, DirectCast(memberName, String), arguments, argumentNames, typeArguments, copyBack)
    End Function

    ''' <summary>
    ''' owner must implement IWin32Window or be Nothing, or the cast throws before any box is shown.
    ''' </summary>
    Friend Shared Function ShowMessageBox(owner As Object, text As Object, caption As Object, buttons As MessageBoxButtons, icon As MessageBoxIcon) As DialogResult
        Return MessageBox.Show(DirectCast(owner, IWin32Window), DirectCast(text, String), DirectCast(caption, String), buttons, icon)
    End Function

    Friend Shared Function IsFileOpened(a As Object) As Boolean
        Return Pelrevan.Common.CToolUtils.isOpened(DirectCast(a, String))
    End Function

    Friend Shared Function GetVbObject(a As Object, b As Object) As Object
        ' VB GetObject with a path returns the running instance that has the file open; Mono has no COM, so the
        ' host's own way to that instance is asked.
        Return Microsoft.Office.Interop.OfficeObjects.GetObject(a, b)
    End Function

    ''' <summary>
    ''' Activating the workbook first makes the application's ActiveSheet and ActiveWindow refer to
    ''' it. GetActiveSheet, GetActiveWindow and AddBackExcelName read those afterwards.
    ''' </summary>
    Friend Shared Sub ActivateWorkbook(a As Object)
        DirectCast(a, Excel._Workbook).Activate()
    End Sub

    Friend Shared Function GetWorkbookApplication(a As Object) As Object
        Return DirectCast(a, Excel._Workbook).Application
    End Function

    Friend Shared Sub SetAppUpdateAndAlerts(a As Boolean, b As Object)
        CToolUtils.AppUpdateAndDisplayAlerts(a, b)
    End Sub

    ''' <summary>
    ''' ActiveSheet can be a chart sheet, and then the _Worksheet cast in GetWorksheetName throws.
    ''' </summary>
    Friend Shared Function GetActiveSheet(a As Object) As Object
        Return DirectCast(a, Excel.Application).ActiveSheet
    End Function

    Friend Shared Function GetWorksheetName(a As Object) As Object
        Return DirectCast(a, Excel._Worksheet).Name
    End Function

    Friend Shared Function GetActiveWindow(a As Object) As Object
        Return DirectCast(a, Excel.Application).ActiveWindow
    End Function

    ''' <summary>
    ''' RangeSelection returns the selected cells even while a drawing object is selected, so the
    ''' result is always a Range.
    ''' </summary>
    Friend Shared Function GetRangeSelection(a As Object) As Object
        Return DirectCast(a, Excel.Window).RangeSelection
    End Function

    Friend Shared Function GetRangeCells(a As Object) As Object
        Return DirectCast(a, Excel.Range).Cells
    End Function

    ''' <summary>
    ''' Counts cells, not rows: a 3-row by 4-column selection gives 12.
    ''' </summary>
    Friend Shared Function GetRangeCount(a As Object) As Integer
        Return DirectCast(a, Excel.Range).Count
    End Function

    ''' <summary>Counts the columns of the range that are not hidden.</summary>
    Friend Shared Function GetVisibleColumnCount(a As Object) As Integer
        ' Each item is a single column, so EntireColumn.Hidden is a plain Boolean here. For a
        ' selection B:E with only column C hidden, the result is 3.
        Dim count As Integer = 0
        For Each col As Excel.Range In DirectCast(a, Excel.Range).Columns
            If Not CBool(col.EntireColumn.Hidden) Then count += 1
        Next
        Return count
    End Function

    ''' <summary>
    ''' Returns the name of the workbook's current selection on the sheet: the name already defined
    ''' on that range, else a new workbook name made for it.
    ''' </summary>
    Friend Shared Function AddBackExcelName(book As Object, sheet As Object) As Object
        ' The range is taken from the application's active window, not from the sheet argument.
        ' The sheet's workbook must therefore be active, with its selection on that sheet, before
        ' this is called.
        Dim wb As Excel.Workbook = DirectCast(book, Excel.Workbook)
        Dim rng As Excel.Range = DirectCast(wb.Application.ActiveWindow.RangeSelection, Excel.Range)
        Dim existing As Excel.Name = Nothing
        ' Reading Range.Name throws when no defined name refers to exactly this range. The empty
        ' Catch turns that case into existing staying Nothing.
        Try
            existing = rng.Name
        Catch ex As Exception
        End Try
        If existing IsNot Nothing Then Return existing.Name
        ' The new name is "Tb" followed by the current time down to milliseconds, which gives "Tb"
        ' plus 17 digits.
        Dim newName As String = "Tb" & Format(Now, "yyyyMMddHHmmssfff")
        ' The sheet name is quoted so names with spaces still parse. Address() is absolute by
        ' default, giving for example ='Sheet 1'!$A$1:$C$5.
        wb.Names.Add(Name:=newName, RefersTo:="='" & DirectCast(sheet, Excel._Worksheet).Name & "'!" & rng.Address())
        Return newName
    End Function

    Friend Shared Function GetWordSelection(a As Object) As Object
        Return DirectCast(a, Microsoft.Office.Interop.Word.Application).Selection
    End Function

    Friend Shared Function GetSelectionTables(a As Object) As Object
        Return DirectCast(a, Microsoft.Office.Interop.Word.Selection).Tables
    End Function

    ''' <summary>
    ''' Word collections start at 1: Item(1) is the first table, and 0 or a number past Count
    ''' throws.
    ''' </summary>
    Friend Shared Function GetTableItem(a As Object, b As Integer) As Object
        Return DirectCast(a, Microsoft.Office.Interop.Word.Tables).Item(b)
    End Function

    Friend Shared Function GetTableColumns(a As Object) As Object
        Return DirectCast(a, Microsoft.Office.Interop.Word.Table).Columns
    End Function

    Friend Shared Function GetColumnsCount(a As Object) As Integer
        Return DirectCast(a, Microsoft.Office.Interop.Word.Columns).Count
    End Function

    Friend Shared Function GetTextBoxXButtonCustom(a As Object) As Object
        Return DirectCast(a, DevComponents.DotNetBar.Controls.TextBoxX).ButtonCustom
    End Function

    Friend Shared Sub SetInputButtonSettingsImage(a As Object, b As Object)
        DirectCast(a, DevComponents.Editors.InputButtonSettings).Image = DirectCast(b, System.Drawing.Image)
    End Sub

    Friend Shared Function GetButtonImage(a As Object) As Object
        Return DirectCast(a, DevComponents.Editors.InputButtonSettings).Image
    End Function

    Friend Shared Sub SetImageTag(a As Object, b As Object)
        ' The Tag lets a caller mark which image a button currently shows. GetButtonImage can then
        ' read that mark back through the image.
        DirectCast(a, System.Drawing.Image).Tag = b
    End Sub

    ''' <summary>The button image of a changed box (a blank placeholder: the image is a resource).</summary>
    Friend Shared Function GetThemeSetting() As Object
        ' Each call builds a new bitmap, so results of separate calls never compare equal by
        ' reference, and a Tag set on one is absent from the next.
        Return New System.Drawing.Bitmap(16, 16)
    End Function

    ''' <summary>The button image of an unchanged box (a blank placeholder: the image is a resource).</summary>
    Friend Shared Function GetThemeAlternateValue() As Object
        Return New System.Drawing.Bitmap(16, 16)
    End Function

    Friend Shared Function GetCellDataSource(a As Object) As Object
        Return DirectCast(a, Reporting.Report).CellDataSource
    End Function

    Friend Shared Function GetEventCell(a As Object) As Object
        Return DirectCast(a, Reporting.CellEventArgs).Cell
    End Function

    Friend Shared Function GetCellColumnIndex(a As Object) As Integer
        Return DirectCast(a, Reporting.Cell).ColumnIndex
    End Function

    Friend Shared Function GetCellRowIndex(a As Object) As Integer
        Return DirectCast(a, Reporting.Cell).RowIndex
    End Function

    Friend Shared Function GetCellOwningRow(a As Object) As Object
        Return DirectCast(a, Reporting.Cell).OwningRow
    End Function

    ''' <summary>
    ''' Unlike its neighbours, this returns a typed Band, so callers can compare it with Band values
    ''' directly.
    ''' </summary>
    Friend Shared Function GetRowBand(a As Object) As Reporting.Band
        Return DirectCast(a, Reporting.Row).Band
    End Function

    Friend Shared Sub DeleteReportRow(a As Object, b As Integer)
        DirectCast(a, Reporting.Report).DeleteRow(b)
    End Sub

    ''' <summary>Stores a pane's shown flag; a name that is no setting (a hidden token) stores nothing.</summary>
    Friend Shared Sub ApplyDisplayFlag(a As Object, b As Boolean)
        ' Properties returns Nothing for a name with no setting, so only real setting names reach
        ' the store call.
        If My.Settings.Properties(CStr(a)) Is Nothing Then Return
        ReportOptions.TaskPaneHelper.StoreTaskPaneVisibility(a, b)
    End Sub

    Friend Shared Function GetAppSettings() As Object
        ' My.Settings is the shared default instance, so every caller gets the same object and
        ' sees the others' changes.
        Return My.Settings
    End Function

    Friend Shared Function GetTableArgumentSetShown(a As Object) As Boolean
        Return DirectCast(a, My.MySettings).TaskPane_TableArgumentSetShown
    End Function
    ' What LoadTablesAsync (AddinExpress.ADXAddin.vb) reaches: the data of the pane's grid (model),
    ' the grid itself under the names of the sugar-grid form the code was written against
    ' (DataGridView1, SuForm1.ActiveForm.SugarGrid1.AdvTree1: all are Report1) and the wait
    ' indicator (frmMain).
    Private ReadOnly model As New GridModel()
    ''' <summary>
    ''' Created on first read of DataGridView1, and every later read returns that same wrapper.
    ''' </summary>
    Private _grid As ReportGrid

    Private ReadOnly Property DataGridView1 As ReportGrid
        Get
            ' The wrapper captures whatever Report1 holds at first access. Assigning a different
            ' Report1 afterwards does not reach the wrapper.
            If _grid Is Nothing Then _grid = New ReportGrid(Me.Report1)
            Return _grid
        End Get
    End Property

    Private ReadOnly Property SuForm1 As ReportGrid
        Get
            ' SuForm1 and DataGridView1 return one object, so code written against either name
            ' drives the same Report1.
            Return DataGridView1
        End Get
    End Property

    ''' <summary>A column of the grid's data and whether it is shown (1) or hidden (0).</summary>
    Friend NotInheritable Class GridColumn
        Public Property ColumnName As String
        Public Property IsShow As Integer
    End Class

    ''' <summary>The table the grid shows, its column headers and the rows restored from Excel.</summary>
    Friend NotInheritable Class GridModel
        ''' <summary>
        ''' Keyed by column name with the default case-sensitive comparer. SetDataSource rebuilds it
        ''' for each new table.
        ''' </summary>
        Private ReadOnly _headers As New Dictionary(Of String, DevComponents.AdvTree.ColumnHeader)
        Public Property DataSource As DataTable
        Public Property SelectRows As DataTable

        Friend Sub SetDataSource(ByVal dt As DataTable)
            DataSource = dt
            ' Clearing first stops headers of the previous table's columns from surviving into the
            ' new one.
            _headers.Clear()
            For Each c As DataColumn In dt.Columns
                Dim header As New DevComponents.AdvTree.ColumnHeader With {.Name = c.ColumnName, .Text = c.ColumnName, .ColumnName = c.ColumnName}
                header.CellStyles.Default = New DevComponents.DotNetBar.ElementStyle()
                _headers(c.ColumnName) = header
            Next
        End Sub

        Friend Function VisualColumnList(ByVal shown As Func(Of GridColumn, Boolean)) As List(Of GridColumn)
            ' IsShow comes from ColumnMapping: Hidden gives 0, every other mapping gives 1. The
            ' shown filter runs afterwards, so passing Function(c) c.IsShow = 1 keeps the visible
            ' columns. SetDataSource must come first, or DataSource is Nothing and this throws.
            Return DataSource.Columns.Cast(Of DataColumn)().Select(Function(c) New GridColumn With {.ColumnName = c.ColumnName, .IsShow = If(c.ColumnMapping = MappingType.Hidden, 0, 1)}).Where(shown).ToList()
        End Function

        Friend Function GetColumnHeader(ByVal name As String) As DevComponents.AdvTree.ColumnHeader
            Dim header As DevComponents.AdvTree.ColumnHeader = Nothing
            ' TryGetValue leaves header as Nothing for an unknown name, so a miss returns Nothing
            ' instead of throwing.
            _headers.TryGetValue(name, header)
            Return header
        End Function

        Friend Sub SetSelectRows(ByVal rows As DataTable)
            SelectRows = rows
        End Sub

        ''' <summary>Keeps the rows whose column equals the value (contains it, when partialMatch).</summary>
        Friend Sub Where(ByVal column As String, ByVal value As String, ByVal partialMatch As Boolean)
            ' An unknown column leaves DataSource as it was.
            If Not DataSource.Columns.Contains(column) Then Return
            ' Contains and = compare the cell's text. A DBNull cell makes CStr throw
            ' InvalidCastException, which ends the filter.
            Dim rows As List(Of DataRow) = DataSource.AsEnumerable().Where(Function(r) If(partialMatch, CStr(r(column)).Contains(value), CStr(r(column)) = value)).ToList()
            ' CopyToDataTable throws on an empty sequence, so no match yields Clone instead: the
            ' same columns with no rows. The headers stay valid because the columns are unchanged.
            DataSource = If(rows.Count > 0, rows.CopyToDataTable(), DataSource.Clone())
        End Sub
    End Class

    ''' <summary>The pane's grid as the loading code drives it.</summary>
    Friend NotInheritable Class ReportGrid
        Private ReadOnly _report As Reporting.Report

        Friend Sub New(ByVal report As Reporting.Report)
            _report = report
        End Sub

        ''' <summary>
        ''' ActiveForm, SugarGrid1 and AdvTree1 each return Me. A chain such as
        ''' SuForm1.ActiveForm.SugarGrid1.AdvTree1 therefore still ends at this wrapper and its
        ''' report.
        ''' </summary>
        Friend ReadOnly Property ActiveForm As ReportGrid
            Get
                Return Me
            End Get
        End Property

        Friend ReadOnly Property SugarGrid1 As ReportGrid
            Get
                Return Me
            End Get
        End Property

        Friend ReadOnly Property AdvTree1 As ReportGrid
            Get
                Return Me
            End Get
        End Property

        Friend Property Enabled As Boolean
            Get
                Return _report.Enabled
            End Get
            Set(value As Boolean)
                _report.Enabled = value
            End Set
        End Property

        Friend Sub SetTable(ByVal dt As DataTable)
            ' DataSource is set before BindDataSource is called, so the bind uses the new table.
            _report.DataSource = dt
            _report.BindDataSource()
        End Sub

        ''' <summary>Gives every cell of the grid its default background again.</summary>
        Friend Sub ClearRowColors()
            ' Every row is visited, including group rows. Color.Empty sends each cell back to the
            ' report's default background.
            For Each row As Reporting.Row In _report.Rows
                For Each cell As Reporting.Cell In row.Cells
                    cell.BackColor = System.Drawing.Color.Empty
                Next
            Next
        End Sub
    End Class

    ''' <summary>The wait indicator shown while the grid loads.</summary>
    Friend NotInheritable Class frmMain
        Friend Sub ShowLoad()
            ' Dispatcher.Invoke waits until the flag is set on the dispatcher's thread, so loading
            ' code on another thread can call this safely in sequence.
            MyAddin.Dispatcher.Invoke(Sub() Application.UseWaitCursor = True)
        End Sub

        Friend Sub CloseLoad()
            ' The flag is a plain Boolean, not a count. One CloseLoad ends the wait cursor even
            ' after two ShowLoad calls.
            MyAddin.Dispatcher.Invoke(Sub() Application.UseWaitCursor = False)
        End Sub
    End Class

End Class
