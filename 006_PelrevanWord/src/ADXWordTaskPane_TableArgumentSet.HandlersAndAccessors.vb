' Handles the events of a Word task pane that links a Word table to a range in an open Excel
' workbook, and provides shared helpers that cast an Object and get or set one member. The main
' path starts with a click on ExcelJdsButton. It builds a file path from two text boxes, checks
' that the workbook is open, and reads the active sheet and selection. It then fills four text
' boxes, adds a CellDataSource to the report, and compares the column count with the first table
' in the Word selection. Excel screen updating and alerts stay off during this work and are turned
' back on in Finally. The other handlers swap text-box button images, add or delete report rows,
' and set the pane's visibility. The setters store controls in the pane's fields, so they also
' attach or detach any Handles clauses bound to those fields.
Imports System.ComponentModel
Imports AddinExpress.WD
Imports Microsoft.Office.Interop
Imports Pelrevan.Tools

Partial Public Class ADXWordTaskPane_TableArgumentSet
    Inherits AddinExpress.WD.ADXWordTaskPane

    ''' <summary>
    ''' Label stored through the shared SetTip helper; no handler in this class is bound to it.
    ''' </summary>
    Friend WithEvents TipLabel2 As DevComponents.DotNetBar.LabelX


    ''' <summary>
    ''' Runs only for ExcelJdsButton.Click. It reads the path the user has entered, copies the
    ''' workbook's current selection into the pane, and registers that selection as a new data
    ''' source on the report.
    ''' </summary>
    Private Sub OnRefreshTableClick(sender As Object, e As EventArgs) Handles ExcelJdsButton.Click


        ' Declared before Try so Finally can see it. It stays Nothing when the file is not open or
        ' when an error occurs before the application is obtained, and in that case Finally has
        ' nothing to restore.
        Dim xlApp As Excel.Application = Nothing
        Try
            ' Joins the directory box text with the book box text to get the full workbook path.
            Dim Files As String = DirectCast(CombinePath(GetTextBoxText(GetAfterDir(Me)), GetTextBoxText(GetAfterBook(Me))), String)


            ' Continues only when IsFileOpened reports the path as open; otherwise the error
            ' message at the Else branch is shown.
            If IsFileOpened(Files) Then

                Dim sheet As Excel.Worksheet
                ' The object found for the path must cast to Excel.Workbook; any other type throws
                ' InvalidCastException, which the Catch below reports.
                Dim book As Excel.Workbook = DirectCast(GetVbObject(Files, Nothing), Excel.Workbook)

                ' Activation must come first, because the sheet and window reads that follow take
                ' the application's active objects, not this book's objects directly.
                ActivateWorkbook(book)

                xlApp = DirectCast(GetWorkbookApplication(book), Excel.Application)

                ' Turns updating and alerts off while the COM calls run; Finally turns them back
                ' on even if a later step throws.
                SetAppUpdateAndAlerts(False, xlApp)
                sheet = DirectCast(GetActiveSheet(xlApp), Excel.Worksheet)

                Dim sheetName As String = DirectCast(GetWorksheetName(sheet), String)
                Dim selRange As Excel.Range = DirectCast(GetRangeSelection(GetActiveWindow(xlApp)), Excel.Range)

                ' At least two selected cells are required. For example, a selection of only A1
                ' counts 1 cell, so the error message in the Else branch is shown and no text box
                ' changes.
                If GetRangeCount(GetRangeCells(selRange)) >= 2 Then
                    ' Fills the four boxes from the workbook itself. The directory and book boxes
                    ' are rewritten from the split path, so later reads see the same values in
                    ' normalized form.
                    SetTextBoxText(GetAfterJdsSetting(Me), AddBackExcelName(book, sheet))
                    SetTextBoxText(GetAfterDir(Me), GetDirectoryPath(Files))
                    SetTextBoxText(GetAfterBook(Me), GetFileNameOf(Files))
                    SetTextBoxText(GetAfterSheet(Me), sheetName)

                    ' Each box's custom button image is set by comparing its new text with a
                    ' stored field string. Text that differs gets the theme image and a True tag;
                    ' text that matches gets the alternate image and a False tag.
                    SetControlEnabled(DirectCast(GetAfterDir(Me), DevComponents.DotNetBar.Controls.TextBoxX), Not StringEquals(_blankColIndexText, GetTextBoxText(GetAfterDir(Me))))
                    SetControlEnabled(DirectCast(GetAfterBook(Me), DevComponents.DotNetBar.Controls.TextBoxX), Not StringEquals(_afterJdsText, GetTextBoxText(GetAfterBook(Me))))
                    SetControlEnabled(DirectCast(GetAfterSheet(Me), DevComponents.DotNetBar.Controls.TextBoxX), Not StringEquals(_afterSheetText, GetTextBoxText(GetAfterSheet(Me))))
                    SetControlEnabled(DirectCast(GetAfterJdsSetting(Me), DevComponents.DotNetBar.Controls.TextBoxX), Not StringEquals(_afterBookText, GetTextBoxText(GetAfterJdsSetting(Me))))

                    DirectCast(GetCellDataSource(GetReport(Me)), System.Collections.ObjectModel.Collection(Of Reporting.CellDataSource)).Add(
                        New Reporting.CellDataSource(DirectCast(GetResourceString(57354), String),
                                                     ReadExcelTable(Files, sheetName, DirectCast(GetTextBoxText(GetAfterJdsSetting(Me)), String)),
                                                     Nothing,
                                                     DirectCast(GetResourceString(54430), String),
                                                     DirectCast(GetResourceString(54430), String)))

                    ' Counts the columns of the first table in the Word selection (Word
                    ' collections start at 1). CByte throws OverflowException for a value above
                    ' 255, and the Catch then reports it.
                    Dim wordColCount As Byte = CByte(GetColumnsCount(GetTableColumns(GetTableItem(GetSelectionTables(GetWordSelection(WordAddin.AppGlobals.WordApp)), 1))))
                    ' Visible column count of the Excel selection, also narrowed to Byte.
                    Dim ColCount As Byte = CByte(GetVisibleColumnCount(selRange))

                    ' AndAlso means the Yes/No prompt only appears when the counts differ. For
                    ' example, 5 visible Excel columns against a 4-column Word table puts 5 and 4
                    ' into the formatted message, and answering Yes ticks the CustomStyle check
                    ' box.
                    If wordColCount <> ColCount AndAlso ShowMessageBox(Me, FormatTextArray(GetResourceString(57558), New Object() {ColCount, GetResourceString(57678), wordColCount, GetResourceString(57678)}),
                                                                       GetResourceString(12134),
                                                                       MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                        SetCheckBoxChecked(GetCustomStyle(Me), True)
                    End If
                Else
                    ' Reached when the selection has fewer than two cells.
                    ShowMessageBox(Me, GetResourceString(57686), GetResourceString(12134), MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
                ' Drops the local reference to the COM range once the range is no longer needed.
                selRange = Nothing

            Else

                ' Reached when the workbook at the entered path is not open.
                ShowMessageBox(Me, GetResourceString(57726), GetResourceString(12134), MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If

        Catch ex As Exception
            ' Any failure in the steps above, including cast and overflow errors, is shown as an
            ' error message; Finally still runs afterwards.
            ShowMessageBox(Me, GetExceptionString(ex), GetResourceString(12134), MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' Only restores settings on an application that was actually obtained.
            If xlApp IsNot Nothing Then

                SetAppUpdateAndAlerts(True, xlApp)

            End If
        End Try


    End Sub


    ''' <summary>
    ''' Does not change the box's Enabled state. It swaps the image on the box's custom button and
    ''' records the flag in that image's Tag, choosing the theme image for True and the alternate
    ''' image for False.
    ''' </summary>
    Private Sub SetControlEnabled(ByVal tb As DevComponents.DotNetBar.Controls.TextBoxX, ByVal val As Boolean)
        If val Then
            SetInputButtonSettingsImage(GetTextBoxXButtonCustom(tb), GetThemeSetting())
            SetImageTag(GetButtonImage(GetTextBoxXButtonCustom(tb)), True)
        Else
            SetInputButtonSettingsImage(GetTextBoxXButtonCustom(tb), GetThemeAlternateValue())
            SetImageTag(GetButtonImage(GetTextBoxXButtonCustom(tb)), False)
        End If
    End Sub

    ''' <summary>
    ''' Shared by the custom-button clicks of four text boxes, with sender being the clicked box. It
    ''' reads a late-bound member chain whose member names come from resource strings, converts the
    ''' result to Boolean and passes the negation, so a value read as True redraws the button as
    ''' False.
    ''' </summary>
    Private Sub OnSelectionChanged(sender As Object, e As EventArgs) Handles AfterDir.ButtonCustomClick, AfterBook.ButtonCustomClick, AfterSheet.ButtonCustomClick, AfterJds.ButtonCustomClick

        SetControlEnabled(DirectCast(sender, DevComponents.DotNetBar.Controls.TextBoxX),
                          Not ObjectToBoolean(LateGetMember(LateGetMember(LateGetMember(sender, Nothing, GetResourceString(57782), New Object() {}, Nothing, Nothing, Nothing),
                                                                          Nothing, GetResourceString(57810), New Object() {}, Nothing, Nothing, Nothing),
                                                            Nothing, GetResourceString(57824), New Object() {}, Nothing, Nothing, Nothing)))

    End Sub

    ''' <summary>
    ''' Passes the report, the fixed values 25 and -1, and Nothing to CToolUtils.AddRows.
    ''' </summary>
    Private Sub OnAddRowClick(sender As Object, e As EventArgs) Handles AddRow.Click
        CToolUtils.AddRows(DirectCast(GetReport(Me), Reporting.Report), 25, -1, Nothing)


    End Sub

    ''' <summary>
    ''' Runs on CellClick, not on a value change. It deletes the clicked row only when the cell is
    ''' in column index 2 and its row belongs to the Header band; every other click does nothing.
    ''' </summary>
    Private Sub OnReportCellChanged(sender As Object, e As Reporting.CellEventArgs) Handles Report1.CellClick
        If GetCellColumnIndex(GetEventCell(e)) = 2 AndAlso GetRowBand(GetCellOwningRow(GetEventCell(e))) = Reporting.Band.Header Then
            DeleteReportRow(GetReport(Me), GetCellRowIndex(GetEventCell(e)))
        End If

    End Sub

    Private Sub OnPaneClosing(sender As Object, e As CancelEventArgs) Handles Me.Closing

    End Sub

    ''' <summary>
    ''' Calls ApplyDisplayFlag with False for the resource-named flag whenever the pane is hidden.
    ''' </summary>
    Private Sub OnAfterTaskPaneHide(sender As Object, e As ADXAfterTaskPaneHideEventArgs) Handles Me.ADXAfterTaskPaneHide
        ApplyDisplayFlag(GetResourceString(11318), False)
    End Sub

    ''' <summary>
    ''' Before the pane is shown, its visibility is taken from the table-argument setting in the
    ''' application settings.
    ''' </summary>
    Private Sub OnBeforeTaskPaneShow(sender As Object, e As ADXBeforeTaskPaneShowEventArgs) Handles Me.ADXBeforeTaskPaneShow
        SetFormVisible(Me, GetTableArgumentSetShown(GetAppSettings()))
    End Sub

    ''' <summary>
    ''' The runtime calls a shared constructor once, before the first instance is created or any
    ''' shared member is used, so InitializeTaskPane runs exactly once per application domain.
    ''' </summary>
    Shared Sub New()
        InitializeTaskPane()
    End Sub

    ''' <summary>
    ''' An argument that is not IDisposable throws InvalidCastException; Nothing casts to Nothing,
    ''' and the Dispose call then throws NullReferenceException.
    ''' </summary>
    Friend Shared Sub DisposeObject(a As Object)
        DirectCast(a, IDisposable).Dispose()
    End Sub

    ''' <summary>
    ''' Calls the pane's Dispose overload with the given disposing flag.
    ''' </summary>
    Friend Shared Sub DisposeTaskPane(a As Object, b As Boolean)
        DirectCast(a, ADXWordTaskPane_TableArgumentSet).Dispose(b)
    End Sub

    ''' <summary>
    ''' Constant predicate that returns True regardless of any state.
    ''' </summary>
    Friend Shared Function AlwaysTrue() As Boolean
        Return True
    End Function

    ''' <summary>
    ''' Constant predicate that returns False regardless of any state.
    ''' </summary>
    Friend Shared Function AlwaysFalse() As Boolean
        Return False
    End Function

    ''' <summary>
    ''' Hands the integer token to TypeHandleResolver.TokenResolver and returns the handle it
    ''' resolves.
    ''' </summary>
    Friend Shared Function GetTypeHandle(token As Integer) As RuntimeTypeHandle
        Return TypeHandleResolver.TokenResolver.GetTypeHandle(token)
    End Function

    ''' <summary>
    ''' Turns a handle, such as one from GetTypeHandle, into its System.Type.
    ''' </summary>
    Friend Shared Function GetTypeFromHandle(a As RuntimeTypeHandle) As System.Type
        Return System.Type.GetTypeFromHandle(a)
    End Function

    ''' <summary>
    ''' The setters all follow this pattern: cast the first argument to this pane class and the
    ''' second to the field's type, then assign. A wrong type on either side throws
    ''' InvalidCastException.
    ''' </summary>
    Friend Shared Sub SetToolBar(a As Object, b As Object)
        DirectCast(a, ADXWordTaskPane_TableArgumentSet).ToolBar = DirectCast(b, DevComponents.DotNetBar.Bar)
    End Sub

    Friend Shared Sub SetRefreshTableSet(a As Object, b As Object)
        DirectCast(a, ADXWordTaskPane_TableArgumentSet).RefreshTableSet = DirectCast(b, DevComponents.DotNetBar.ButtonItem)
    End Sub

    ''' <summary>
    ''' ExcelJdsButton has a Handles clause in this class, so assigning it here detaches
    ''' OnRefreshTableClick from the old button and attaches it to the new one.
    ''' </summary>
    Friend Shared Sub SetExcelJdsButton(a As Object, b As Object)
        DirectCast(a, ADXWordTaskPane_TableArgumentSet).ExcelJdsButton = DirectCast(b, DevComponents.DotNetBar.ButtonItem)
    End Sub

    Friend Shared Sub SetWordTitleButton(a As Object, b As Object)
        DirectCast(a, ADXWordTaskPane_TableArgumentSet).WordTitleButton = DirectCast(b, DevComponents.DotNetBar.ButtonItem)
    End Sub

    ''' <summary>
    ''' Calls the pane's own SetStyleManager method with the cast argument instead of assigning a
    ''' field.
    ''' </summary>
    Friend Shared Sub SetStyleManager(a As Object, b As Object)
        DirectCast(a, ADXWordTaskPane_TableArgumentSet).SetStyleManager(DirectCast(b, DevComponents.DotNetBar.StyleManager))
    End Sub

    Friend Shared Sub SetListBox(a As Object, b As Object)
        DirectCast(a, ADXWordTaskPane_TableArgumentSet).ListBoxAdv1 = DirectCast(b, DevComponents.DotNetBar.ListBoxAdv)
    End Sub

    Friend Shared Sub SetTableLayoutPanel1(a As Object, b As Object)
        DirectCast(a, ADXWordTaskPane_TableArgumentSet).TableLayoutPanel1 = DirectCast(b, System.Windows.Forms.TableLayoutPanel)
    End Sub

    Friend Shared Sub SetTip(a As Object, b As Object)
        DirectCast(a, ADXWordTaskPane_TableArgumentSet).TipLabel2 = DirectCast(b, DevComponents.DotNetBar.LabelX)
    End Sub

    Friend Shared Sub SetExcelExistPathTip(a As Object, b As Object)
        DirectCast(a, ADXWordTaskPane_TableArgumentSet).ExcelExistPathtip = DirectCast(b, DevComponents.DotNetBar.LabelX)
    End Sub

    Friend Shared Sub SetBlankColIndex(a As Object, b As Object)
        DirectCast(a, ADXWordTaskPane_TableArgumentSet).BlankColIndex = DirectCast(b, DevComponents.DotNetBar.Controls.TextBoxX)
    End Sub

    ''' <summary>
    ''' Assigning AfterJds moves the OnSelectionChanged handler onto the new box; AfterSheet,
    ''' AfterBook and AfterDir below behave the same way.
    ''' </summary>
    Friend Shared Sub SetAfterJds(a As Object, b As Object)
        DirectCast(a, ADXWordTaskPane_TableArgumentSet).AfterJds = DirectCast(b, DevComponents.DotNetBar.Controls.TextBoxX)
    End Sub

    Friend Shared Sub SetAfterSheet(a As Object, b As Object)
        DirectCast(a, ADXWordTaskPane_TableArgumentSet).AfterSheet = DirectCast(b, DevComponents.DotNetBar.Controls.TextBoxX)
    End Sub

    Friend Shared Sub SetAfterBook(a As Object, b As Object)
        DirectCast(a, ADXWordTaskPane_TableArgumentSet).AfterBook = DirectCast(b, DevComponents.DotNetBar.Controls.TextBoxX)
    End Sub

    Friend Shared Sub SetLabelX1(a As Object, b As Object)
        DirectCast(a, ADXWordTaskPane_TableArgumentSet).LabelX1 = DirectCast(b, DevComponents.DotNetBar.LabelX)
    End Sub

    Friend Shared Sub SetLabelX2(a As Object, b As Object)
        DirectCast(a, ADXWordTaskPane_TableArgumentSet).LabelX2 = DirectCast(b, DevComponents.DotNetBar.LabelX)
    End Sub

    Friend Shared Sub SetLabelX3(a As Object, b As Object)
        DirectCast(a, ADXWordTaskPane_TableArgumentSet).LabelX3 = DirectCast(b, DevComponents.DotNetBar.LabelX)
    End Sub

    Friend Shared Sub SetLabelX4(a As Object, b As Object)
        DirectCast(a, ADXWordTaskPane_TableArgumentSet).LabelX4 = DirectCast(b, DevComponents.DotNetBar.LabelX)
    End Sub

    Friend Shared Sub SetLabelX5(a As Object, b As Object)
        DirectCast(a, ADXWordTaskPane_TableArgumentSet).LabelX5 = DirectCast(b, DevComponents.DotNetBar.LabelX)
    End Sub

    Friend Shared Sub SetAfterDir(a As Object, b As Object)
        DirectCast(a, ADXWordTaskPane_TableArgumentSet).AfterDir = DirectCast(b, DevComponents.DotNetBar.Controls.TextBoxX)
    End Sub

    Friend Shared Sub SetUpdateHeaderCheckBox(a As Object, b As Object)
        DirectCast(a, ADXWordTaskPane_TableArgumentSet).UpdateHeaderSet = DirectCast(b, Norneto.Windows.Forms.CheckBox)
    End Sub

    Friend Shared Sub SetReptTableTitleCheckBox(a As Object, b As Object)
        DirectCast(a, ADXWordTaskPane_TableArgumentSet).ReptTableTitle = DirectCast(b, Norneto.Windows.Forms.CheckBox)
    End Sub

    Friend Shared Sub SetLabelX6(a As Object, b As Object)
        DirectCast(a, ADXWordTaskPane_TableArgumentSet).LabelX6 = DirectCast(b, DevComponents.DotNetBar.LabelX)
    End Sub

    Friend Shared Sub SetSortColCheckBox(a As Object, b As Object)
        DirectCast(a, ADXWordTaskPane_TableArgumentSet).SortColSet = DirectCast(b, Norneto.Windows.Forms.CheckBox)
    End Sub

    Friend Shared Sub SetSortColIndex(a As Object, b As Object)
        DirectCast(a, ADXWordTaskPane_TableArgumentSet).SortColIndex = DirectCast(b, DevComponents.Editors.IntegerInput)
    End Sub

    Friend Shared Sub SetSortStyle2(a As Object, b As Object)
        DirectCast(a, ADXWordTaskPane_TableArgumentSet).SortStyle2 = DirectCast(b, System.Windows.Forms.ComboBox)
    End Sub

    Friend Shared Sub SetToolTip4(a As Object, b As Object)
        ' Forwards the cast ToolTip to the instance method SetToolTip3.
        DirectCast(a, ADXWordTaskPane_TableArgumentSet).SetToolTip3(DirectCast(b, System.Windows.Forms.ToolTip))
    End Sub

    Friend Shared Sub SetToZidingyiStyleCheckBox(a As Object, b As Object)
        DirectCast(a, ADXWordTaskPane_TableArgumentSet).ToZidingyiStyle = DirectCast(b, Norneto.Windows.Forms.CheckBox)
    End Sub

    Friend Shared Sub SetExpandablePanel1(a As Object, b As Object)
        DirectCast(a, ADXWordTaskPane_TableArgumentSet).ExpandablePanel1 = DirectCast(b, DevComponents.DotNetBar.ExpandablePanel)
    End Sub

    Friend Shared Sub SetTableLayoutPanel2(a As Object, b As Object)
        DirectCast(a, ADXWordTaskPane_TableArgumentSet).TableLayoutPanel2 = DirectCast(b, System.Windows.Forms.TableLayoutPanel)
    End Sub

    Friend Shared Sub SetAddRowButton(a As Object, b As Object)
        ' Assigning AddRow rebinds OnAddRowClick to the new button.
        DirectCast(a, ADXWordTaskPane_TableArgumentSet).AddRow = DirectCast(b, DevComponents.DotNetBar.ButtonX)
    End Sub

    Friend Shared Sub SetReport(a As Object, b As Object)
        ' Assigning Report1 rebinds OnReportCellChanged. GetReport returns this same field, which
        ' the click handler uses when it adds data sources.
        DirectCast(a, ADXWordTaskPane_TableArgumentSet).Report1 = DirectCast(b, Reporting.Report)
    End Sub

    ''' <summary>
    ''' The getters return the field typed as Object, so callers must cast the result back, as
    ''' OnRefreshTableClick does with GetReport.
    ''' </summary>
    Friend Shared Function GetToolBar(a As Object) As Object
        Return DirectCast(a, ADXWordTaskPane_TableArgumentSet).ToolBar
    End Function

    ''' <summary>
    ''' Begins batch initialization through ISupportInitialize; an argument that does not implement
    ''' it throws InvalidCastException.
    ''' </summary>
    Friend Shared Sub BeginInitialize(a As Object)
        DirectCast(a, ISupportInitialize).BeginInit()
    End Sub

    Friend Shared Function GetTableLayoutPanel1(a As Object) As Object
        Return DirectCast(a, ADXWordTaskPane_TableArgumentSet).TableLayoutPanel1
    End Function

    ''' <summary>
    ''' SuspendLayout defers layout logic on the control until ResumeLayout is called on it.
    ''' </summary>
    Friend Shared Sub SuspendControlLayout(a As Object)
        DirectCast(a, System.Windows.Forms.Control).SuspendLayout()
    End Sub

    Friend Shared Function GetSortColIndex(a As Object) As Object
        Return DirectCast(a, ADXWordTaskPane_TableArgumentSet).SortColIndex
    End Function

    Friend Shared Function GetExpandablePanel1(a As Object) As Object
        Return DirectCast(a, ADXWordTaskPane_TableArgumentSet).ExpandablePanel1
    End Function

    Friend Shared Function GetTableLayoutPanel2(a As Object) As Object
        Return DirectCast(a, ADXWordTaskPane_TableArgumentSet).TableLayoutPanel2
    End Function

    Friend Shared Function GetReport(a As Object) As Object
        Return DirectCast(a, ADXWordTaskPane_TableArgumentSet).Report1
    End Function

    ''' <summary>
    ''' Same operation as SuspendControlLayout, defined under a separate name.
    ''' </summary>
    Friend Shared Sub SuspendPanelLayout(a As Object)
        DirectCast(a, System.Windows.Forms.Control).SuspendLayout()
    End Sub

    Friend Shared Sub SetBarAntiAlias(a As Object, b As Boolean)
        DirectCast(a, DevComponents.DotNetBar.Bar).AntiAlias = b
    End Sub

    Friend Shared Sub SetBarDock(a As Object, b As System.Windows.Forms.DockStyle)
        DirectCast(a, DevComponents.DotNetBar.Bar).Dock = b
    End Sub

    ''' <summary>
    ''' Returns the value ResourceLookup.ResourceStrings.BoxInt gives for the numeric key, typed as
    ''' Object; callers cast it to String where a string is needed.
    ''' </summary>
    Friend Shared Function GetResourceString(a As Integer) As Object
        Return ResourceLookup.ResourceStrings.BoxInt(a)
    End Function

    Friend Shared Sub SetBarFont(a As Object, b As Object)
        DirectCast(a, DevComponents.DotNetBar.Bar).Font = DirectCast(b, System.Drawing.Font)
    End Sub

    Friend Shared Sub SetBarIsMaximized(a As Object, b As Boolean)
        DirectCast(a, DevComponents.DotNetBar.Bar).IsMaximized = b
    End Sub

    Friend Shared Function GetBarItems(a As Object) As Object
        Return DirectCast(a, DevComponents.DotNetBar.Bar).Items
    End Function

    Friend Shared Function GetRefreshTableSet(a As Object) As Object
        Return DirectCast(a, ADXWordTaskPane_TableArgumentSet).RefreshTableSet
    End Function

    Friend Shared Function GetExcelJdsButton(a As Object) As Object
        Return DirectCast(a, ADXWordTaskPane_TableArgumentSet).ExcelJdsButton
    End Function

    Friend Shared Function GetWordTitleButton(a As Object) As Object
        Return DirectCast(a, ADXWordTaskPane_TableArgumentSet).WordTitleButton
    End Function

    ''' <summary>
    ''' Appends the whole array in one call; the second argument must be a BaseItem array.
    ''' </summary>
    Friend Shared Sub AddSubItems(a As Object, b As Object)
        DirectCast(a, DevComponents.DotNetBar.SubItemsCollection).AddRange(DirectCast(b, DevComponents.DotNetBar.BaseItem()))
    End Sub

    Friend Shared Sub SetBarLocation(a As Object, b As System.Drawing.Point)
        DirectCast(a, DevComponents.DotNetBar.Bar).Location = b
    End Sub

    Friend Shared Sub SetBarName(a As Object, b As Object)
        DirectCast(a, DevComponents.DotNetBar.Bar).Name = DirectCast(b, String)
    End Sub

    Friend Shared Sub SetBarSize(a As Object, b As System.Drawing.Size)
        DirectCast(a, DevComponents.DotNetBar.Bar).Size = b
    End Sub

    Friend Shared Sub SetBarStretch(a As Object, b As Boolean)
        DirectCast(a, DevComponents.DotNetBar.Bar).Stretch = b
    End Sub

    ''' <summary>
    ''' Sets the Bar's visual style.
    ''' </summary>
    Friend Shared Sub SetBarStyle(a As Object, b As DevComponents.DotNetBar.eDotNetBarStyle)
        DirectCast(a, DevComponents.DotNetBar.Bar).Style = b
    End Sub

    Friend Shared Sub SetBarTabIndex(a As Object, b As Integer)
        DirectCast(a, DevComponents.DotNetBar.Bar).TabIndex = b
    End Sub

End Class
