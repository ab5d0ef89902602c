Imports System.Drawing
Imports System.Windows.Forms

' The accessor helpers the rebuilt designers of EWdiff, TableDetailEqualsTotal and FFormat_PageSet
' call unqualified, in the shape of those in ADXWordTaskPane_TableArgumentSet.HandlersAndAccessors.vb: each takes the
' pane or control as Object and sets a property, gets a child or adds to a collection. Helpers that
' name a control of the pane reach its field; the rest bind late to the control they are given.

Friend Module DesignerAccessors

    ''' <summary>
    ''' Late-bound: AddRange is looked up on a's runtime type when the call runs, so a must expose
    ''' an AddRange that accepts b. A missing member raises MissingMemberException at run time, and
    ''' a Nothing a raises NullReferenceException.
    ''' </summary>
    Friend Sub AddCells(a As Object, b As Object)
        a.AddRange(b)
    End Sub

    ''' <summary>
    ''' The body is the same as AddCells; only the name differs.
    ''' </summary>
    Friend Sub AddCellsRange(a As Object, b As Object)
        a.AddRange(b)
    End Sub

    ''' <summary>
    ''' The body is the same as AddCells and AddCellsRange.
    ''' </summary>
    Friend Sub AddCellsToCollection(a As Object, b As Object)
        a.AddRange(b)
    End Sub

    ''' <summary>
    ''' Nothing here checks the element type of b. The AddRange of the collection a decides what it
    ''' accepts and in what order the columns land.
    ''' </summary>
    Friend Sub AddColumns(a As Object, b As Object)
        a.AddRange(b)
    End Sub

    ''' <summary>
    ''' The body is the same as AddColumns.
    ''' </summary>
    Friend Sub AddColumnsRange(a As Object, b As Object)
        a.AddRange(b)
    End Sub

    ''' <summary>
    ''' The body is the same as AddColumns.
    ''' </summary>
    Friend Sub AddColumnsToCollection(a As Object, b As Object)
        a.AddRange(b)
    End Sub

    ''' <summary>
    ''' Single-item Add, unlike the AddRange helpers above. For a TableLayoutPanel's ColumnStyles, b
    ''' is one style, and the order of calls sets the column order: the first call styles column 0,
    ''' the second column 1.
    ''' </summary>
    Friend Sub AddColumnStyle(a As Object, b As Object)
        a.Add(b)
    End Sub

    ''' <summary>
    ''' On a ComboBox item collection, AddRange appends b's entries after any items already present,
    ''' keeping the array order.
    ''' </summary>
    Friend Sub AddComboBoxItems(a As Object, b As Object)
        a.AddRange(b)
    End Sub

    ''' <summary>
    ''' Single-item Add. On a Controls collection, adding b makes the collection's owner its parent,
    ''' so a control that already has another parent moves rather than appearing twice.
    ''' </summary>
    Friend Sub AddControlToCollection(a As Object, b As Object)
        a.Add(b)
    End Sub

    ''' <summary>
    ''' Three-argument Add. On a TableLayoutPanel's control collection this is Add(control, column,
    ''' row), so AddControlToLayout(panel.Controls, lbl, 1, 0) places lbl in the second column of
    ''' the first row.
    ''' </summary>
    Friend Sub AddControlToLayout(a As Object, b As Object, c As Integer, d As Integer)
        a.Add(b, c, d)
    End Sub

    ''' <summary>
    ''' The body is the same as AddControlToLayout: c is the column and d is the row.
    ''' </summary>
    Friend Sub AddControlToTable(a As Object, b As Object, c As Integer, d As Integer)
        a.Add(b, c, d)
    End Sub

    ''' <summary>
    ''' Late-bound AddRange, like AddCells; a must expose AddRange at run time.
    ''' </summary>
    Friend Sub AddItemsRange(a As Object, b As Object)
        a.AddRange(b)
    End Sub

    ''' <summary>
    ''' AddRows, AddRowsRange and AddRowsToCollection all share this body.
    ''' </summary>
    Friend Sub AddRows(a As Object, b As Object)
        a.AddRange(b)
    End Sub

    Friend Sub AddRowsRange(a As Object, b As Object)
        a.AddRange(b)
    End Sub

    Friend Sub AddRowsToCollection(a As Object, b As Object)
        a.AddRange(b)
    End Sub

    ''' <summary>
    ''' Row counterpart of AddColumnStyle: each call appends one style, and the call order gives the
    ''' row order.
    ''' </summary>
    Friend Sub AddRowStyle(a As Object, b As Object)
        a.Add(b)
    End Sub

    ''' <summary>
    ''' Late-bound AddRange of b into a's collection, like the other range helpers.
    ''' </summary>
    Friend Sub AddSubItems(a As Object, b As Object)
        a.AddRange(b)
    End Sub

    ''' <summary>
    ''' Single-item Add: b is one tab item, appended after those already in a.
    ''' </summary>
    Friend Sub AddTabItem(a As Object, b As Object)
        a.Add(b)
    End Sub

    ''' <summary>
    ''' Range form for tab pages: every element of b is appended in array order.
    ''' </summary>
    Friend Sub AddTabPagesRange(a As Object, b As Object)
        a.AddRange(b)
    End Sub

    ''' <summary>
    ''' On a ToolStrip item collection, AddRange appends the items in array order, which is also
    ''' their display order.
    ''' </summary>
    Friend Sub AddToolStripItems(a As Object, b As Object)
        a.AddRange(b)
    End Sub

    ''' <summary>
    ''' Unlike the late-bound helpers, DirectCast demands a Control, and any other type raises
    ''' InvalidCastException before ResumeLayout runs. With b True, any layout held back since the
    ''' matching SuspendLayout is performed now.
    ''' </summary>
    Friend Sub ApplyControlLayoutResume(a As Object, b As Boolean)
        DirectCast(a, Control).ResumeLayout(b)
    End Sub

    Friend Sub ApplyStyle(a As Object, b As Object)
        ' The single-line If joined by ':' keeps both the assignment and the Return on the
        ' matching branch. Any other type, including Nothing (TypeOf Nothing gives False), falls
        ' through to the exception. Every pane-specific helper below follows this pattern.
        If TypeOf a Is ADXWordTaskPane_EWdiff Then DirectCast(a, ADXWordTaskPane_EWdiff).StyleManager1 = b : Return
        ' The exception carries no message, so a caller learns only that a was not one of the
        ' accepted pane types.
        Throw New InvalidCastException()
    End Sub

    ''' <summary>
    ''' Accepts two pane types, checked in order; the first match assigns StyleManager1 and returns.
    ''' </summary>
    Friend Sub ApplyStyleManager(a As Object, b As Object)
        If TypeOf a Is ADXWordTaskPane_TableDetailEqualsTotal Then DirectCast(a, ADXWordTaskPane_TableDetailEqualsTotal).StyleManager1 = b : Return
        If TypeOf a Is FFormat_PageSet Then DirectCast(a, FFormat_PageSet).StyleManager1 = b : Return
        Throw New InvalidCastException()
    End Sub

    ''' <summary>
    ''' b arrives as Object and is converted to the field's type when assigned, so a b of the wrong
    ''' control type fails there with InvalidCastException.
    ''' </summary>
    Friend Sub AssignLabelX1(a As Object, b As Object)
        If TypeOf a Is FFormat_PageSet Then DirectCast(a, FFormat_PageSet).LabelX1 = b : Return
        Throw New InvalidCastException()
    End Sub

    ''' <summary>
    ''' Accepts only FFormat_PageSet, although GetLabelX3 also reads
    ''' ADXWordTaskPane_TableDetailEqualsTotal. That pane's LabelX3 is written through
    ''' SetProjectLabel.
    ''' </summary>
    Friend Sub AssignLabelX3(a As Object, b As Object)
        If TypeOf a Is FFormat_PageSet Then DirectCast(a, FFormat_PageSet).LabelX3 = b : Return
        Throw New InvalidCastException()
    End Sub

    ''' <summary>
    ''' Writes TableLayoutPanel1 of FFormat_PageSet; panels 2 to 5 of that form go through
    ''' SetTableLayoutPanel2 to SetTableLayoutPanel5.
    ''' </summary>
    Friend Sub AssignTableLayoutPanel(a As Object, b As Object)
        If TypeOf a Is FFormat_PageSet Then DirectCast(a, FFormat_PageSet).TableLayoutPanel1 = b : Return
        Throw New InvalidCastException()
    End Sub

    ''' <summary>
    ''' a must implement ISupportInitialize or the cast throws. Each BeginInit must be paired with
    ''' an EndInit on the same object, through EndComponentInit or EndInitialization.
    ''' </summary>
    Friend Sub BeginInitialize(a As Object)
        DirectCast(a, System.ComponentModel.ISupportInitialize).BeginInit()
    End Sub

    ''' <summary>
    ''' The body is the same as BeginInitialize.
    ''' </summary>
    Friend Sub BeginInitObject(a As Object)
        DirectCast(a, System.ComponentModel.ISupportInitialize).BeginInit()
    End Sub

    ''' <summary>
    ''' The body is the same as BeginInitialize.
    ''' </summary>
    Friend Sub BeginSupportInit(a As Object)
        DirectCast(a, System.ComponentModel.ISupportInitialize).BeginInit()
    End Sub

    ''' <summary>
    ''' The three-argument FromArgb fixes alpha at 255, so (70, 130, 180) gives an opaque color with
    ''' A = 255. Any component outside 0 to 255 raises ArgumentException.
    ''' </summary>
    Friend Function CreateColorFromArgb(r As Integer, g As Integer, b As Integer) As Color
        Return Color.FromArgb(r, g, b)
    End Function

    ''' <summary>
    ''' Color.Empty has IsEmpty True and all four components 0. It does not equal Color.Black, whose
    ''' alpha is 255.
    ''' </summary>
    Friend Function DefaultSymbolColor() As Color
        Return Color.Empty
    End Function

    ''' <summary>
    ''' Closes the initialization opened by one of the BeginInit helpers; a must again be
    ''' ISupportInitialize.
    ''' </summary>
    Friend Sub EndComponentInit(a As Object)
        DirectCast(a, System.ComponentModel.ISupportInitialize).EndInit()
    End Sub

    ''' <summary>
    ''' The body is the same as EndComponentInit.
    ''' </summary>
    Friend Sub EndInitialization(a As Object)
        DirectCast(a, System.ComponentModel.ISupportInitialize).EndInit()
    End Sub

    ''' <summary>
    ''' Returns whatever the pane's AddFangAn field holds at the moment, which is Nothing until a
    ''' Set helper or the pane has assigned it.
    ''' </summary>
    Friend Function GetAddFangAnControl(a As Object) As Object
        If TypeOf a Is ADXWordTaskPane_TableDetailEqualsTotal Then Return DirectCast(a, ADXWordTaskPane_TableDetailEqualsTotal).AddFangAn
        Throw New InvalidCastException()
    End Function

    ''' <summary>
    ''' Reads the AddRow field of ADXWordTaskPane_TableDetailEqualsTotal; SetAddRowItem writes it.
    ''' </summary>
    Friend Function GetAddRowItem(a As Object) As Object
        If TypeOf a Is ADXWordTaskPane_TableDetailEqualsTotal Then Return DirectCast(a, ADXWordTaskPane_TableDetailEqualsTotal).AddRow
        Throw New InvalidCastException()
    End Function

    ''' <summary>
    ''' Reads AddSpace of FFormat_PageSet; SetAddSpace writes it.
    ''' </summary>
    Friend Function GetAddSpace(a As Object) As Object
        If TypeOf a Is FFormat_PageSet Then Return DirectCast(a, FFormat_PageSet).AddSpace
        Throw New InvalidCastException()
    End Function

    ''' <summary>
    ''' Returns Nothing, so assigning the result to an Image property leaves the item without an
    ''' image. The other image helpers below do the same.
    ''' </summary>
    Friend Function GetAltImageResource() As Image
        Return Nothing
    End Function

    ''' <summary>
    ''' Each color helper returns the same named color on every call.
    ''' </summary>
    Friend Function GetAzureColor() As Color
        Return Color.Azure
    End Function

    ''' <summary>
    ''' Late-bound read of BackgroundStyle; GetVisualBackgroundStyle has the same body.
    ''' </summary>
    Friend Function GetBackgroundStyle(a As Object) As Object
        Return a.BackgroundStyle
    End Function

    ''' <summary>
    ''' Late-bound read of Items; GetItems, GetNavigationItems, GetNavigationPaneItems,
    ''' GetComboBoxItems and GetToolStripItems share this body.
    ''' </summary>
    Friend Function GetBarItems(a As Object) As Object
        Return a.Items
    End Function

    Friend Function GetBlackColor() As Color
        Return Color.Black
    End Function

    ''' <summary>
    ''' Reads BorderEndSection of FFormat_PageSet; SetBorderEndSection writes it.
    ''' </summary>
    Friend Function GetBorderEndSection(a As Object) As Object
        If TypeOf a Is FFormat_PageSet Then Return DirectCast(a, FFormat_PageSet).BorderEndSection
        Throw New InvalidCastException()
    End Function

    ''' <summary>
    ''' Reads BorderStartSection of FFormat_PageSet, the counterpart of GetBorderEndSection.
    ''' </summary>
    Friend Function GetBorderStartSection(a As Object) As Object
        If TypeOf a Is FFormat_PageSet Then Return DirectCast(a, FFormat_PageSet).BorderStartSection
        Throw New InvalidCastException()
    End Function

    ''' <summary>
    ''' The accessor name differs from the field it reads: this returns the BothHave field of
    ''' ADXWordTaskPane_EWdiff.
    ''' </summary>
    Friend Function GetBothReport(a As Object) As Object
        If TypeOf a Is ADXWordTaskPane_EWdiff Then Return DirectCast(a, ADXWordTaskPane_EWdiff).BothHave
        Throw New InvalidCastException()
    End Function

    ''' <summary>
    ''' Reads ButtonItem1 of ADXWordTaskPane_TableDetailEqualsTotal. The same-named field of
    ''' ADXWordTaskPane_EWdiff is reached through GetFirstButtonItem.
    ''' </summary>
    Friend Function GetButtonItem1Control(a As Object) As Object
        If TypeOf a Is ADXWordTaskPane_TableDetailEqualsTotal Then Return DirectCast(a, ADXWordTaskPane_TableDetailEqualsTotal).ButtonItem1
        Throw New InvalidCastException()
    End Function

    ''' <summary>
    ''' Reads ButtonItem2 of ADXWordTaskPane_TableDetailEqualsTotal; the EWdiff field goes through
    ''' GetSecondButtonItem.
    ''' </summary>
    Friend Function GetButtonItem2Control(a As Object) As Object
        If TypeOf a Is ADXWordTaskPane_TableDetailEqualsTotal Then Return DirectCast(a, ADXWordTaskPane_TableDetailEqualsTotal).ButtonItem2
        Throw New InvalidCastException()
    End Function

    ''' <summary>
    ''' Reads ButtonX1 of FFormat_PageSet.
    ''' </summary>
    Friend Function GetButtonX1(a As Object) As Object
        If TypeOf a Is FFormat_PageSet Then Return DirectCast(a, FFormat_PageSet).ButtonX1
        Throw New InvalidCastException()
    End Function

    ''' <summary>
    ''' Returns the CheckDiff field of ADXWordTaskPane_EWdiff.
    ''' </summary>
    Friend Function GetCheckDiffButton(a As Object) As Object
        If TypeOf a Is ADXWordTaskPane_EWdiff Then Return DirectCast(a, ADXWordTaskPane_EWdiff).CheckDiff
        Throw New InvalidCastException()
    End Function

    ''' <summary>
    ''' Returns Nothing, the same as GetAltImageResource.
    ''' </summary>
    Friend Function GetCheckedIconResource() As Image
        Return Nothing
    End Function

    ''' <summary>
    ''' Returns the DoCheck field of ADXWordTaskPane_TableDetailEqualsTotal; SetCheckItem writes it.
    ''' </summary>
    Friend Function GetCheckItem(a As Object) As Object
        If TypeOf a Is ADXWordTaskPane_TableDetailEqualsTotal Then Return DirectCast(a, ADXWordTaskPane_TableDetailEqualsTotal).DoCheck
        Throw New InvalidCastException()
    End Function

    ''' <summary>
    ''' GetChildControls, GetControlChildren, GetControlControls, GetControls and
    ''' GetTableLayoutControls share this late-bound body. Adding to the returned collection goes
    ''' through AddControlToCollection or AddControlToLayout.
    ''' </summary>
    Friend Function GetChildControls(a As Object) As Object
        Return a.Controls
    End Function

    ''' <summary>
    ''' Reads ChineseFontName of FFormat_PageSet; GetEnglishFontName reads the matching English font
    ''' field.
    ''' </summary>
    Friend Function GetChineseFontName(a As Object) As Object
        If TypeOf a Is FFormat_PageSet Then Return DirectCast(a, FFormat_PageSet).ChineseFontName
        Throw New InvalidCastException()
    End Function

    ''' <summary>
    ''' Returns the Collapse field of ADXWordTaskPane_TableDetailEqualsTotal.
    ''' </summary>
    Friend Function GetCollapseItem(a As Object) As Object
        If TypeOf a Is ADXWordTaskPane_TableDetailEqualsTotal Then Return DirectCast(a, ADXWordTaskPane_TableDetailEqualsTotal).Collapse
        Throw New InvalidCastException()
    End Function

    ''' <summary>
    ''' The body is the same as CreateColorFromArgb: alpha is 255 and each component must lie in 0
    ''' to 255.
    ''' </summary>
    Friend Function GetColorFromArgb(r As Integer, g As Integer, b As Integer) As Color
        Return Color.FromArgb(r, g, b)
    End Function

    ''' <summary>
    ''' Late-bound read of ColumnStyles, usually followed by AddColumnStyle on the returned
    ''' collection.
    ''' </summary>
    Friend Function GetColumnStyles(a As Object) As Object
        Return a.ColumnStyles
    End Function

    ''' <summary>
    ''' Reads ComboBox1 of FFormat_PageSet.
    ''' </summary>
    Friend Function GetComboBox1(a As Object) As Object
        If TypeOf a Is FFormat_PageSet Then Return DirectCast(a, FFormat_PageSet).ComboBox1
        Throw New InvalidCastException()
    End Function

    ''' <summary>
    ''' The body is the same as GetBarItems.
    ''' </summary>
    Friend Function GetComboBoxItems(a As Object) As Object
        Return a.Items
    End Function

    ''' <summary>
    ''' Returns the 批注ToolStripMenuItem field of ADXWordTaskPane_TableDetailEqualsTotal;
    ''' SetCommentMenuItem writes it.
    ''' </summary>
    Friend Function GetCommentMenuItem(a As Object) As Object
        If TypeOf a Is ADXWordTaskPane_TableDetailEqualsTotal Then Return DirectCast(a, ADXWordTaskPane_TableDetailEqualsTotal).批注ToolStripMenuItem
        Throw New InvalidCastException()
    End Function

    ''' <summary>
    ''' Returns ContextMenuStrip1 of ADXWordTaskPane_TableDetailEqualsTotal. SetControlContextMenu
    ''' attaches a menu to some control instead.
    ''' </summary>
    Friend Function GetContextMenu(a As Object) As Object
        If TypeOf a Is ADXWordTaskPane_TableDetailEqualsTotal Then Return DirectCast(a, ADXWordTaskPane_TableDetailEqualsTotal).ContextMenuStrip1
        Throw New InvalidCastException()
    End Function

    Friend Function GetControlChildren(a As Object) As Object
        Return a.Controls
    End Function

    Friend Function GetControlControls(a As Object) As Object
        Return a.Controls
    End Function

    Friend Function GetControls(a As Object) As Object
        Return a.Controls
    End Function

    ''' <summary>
    ''' SystemColors.ControlText follows the Windows color scheme at run time, unlike the fixed
    ''' named colors returned by the other color helpers.
    ''' </summary>
    Friend Function GetControlTextColor() As Color
        Return SystemColors.ControlText
    End Function

    ''' <summary>
    ''' Returns the shared default cursor instance.
    ''' </summary>
    Friend Function GetDefaultCursor() As Cursor
        Return Cursors.Default
    End Function

    ''' <summary>
    ''' Returns the DelProject field of ADXWordTaskPane_TableDetailEqualsTotal.
    ''' </summary>
    Friend Function GetDeleteProjectControl(a As Object) As Object
        If TypeOf a Is ADXWordTaskPane_TableDetailEqualsTotal Then Return DirectCast(a, ADXWordTaskPane_TableDetailEqualsTotal).DelProject
        Throw New InvalidCastException()
    End Function

    ''' <summary>
    ''' Returns the DelRow field; SetDeleteRowItem writes it.
    ''' </summary>
    Friend Function GetDeleteRowItem(a As Object) As Object
        If TypeOf a Is ADXWordTaskPane_TableDetailEqualsTotal Then Return DirectCast(a, ADXWordTaskPane_TableDetailEqualsTotal).DelRow
        Throw New InvalidCastException()
    End Function

    ''' <summary>
    ''' Returns the DelFangAn field; SetDeleteFangAnButton writes it.
    ''' </summary>
    Friend Function GetDelFangAnControl(a As Object) As Object
        If TypeOf a Is ADXWordTaskPane_TableDetailEqualsTotal Then Return DirectCast(a, ADXWordTaskPane_TableDetailEqualsTotal).DelFangAn
        Throw New InvalidCastException()
    End Function

    ''' <summary>
    ''' Late-bound read of DetailRows; GetReportDetailRows has the same body.
    ''' </summary>
    Friend Function GetDetailRows(a As Object) As Object
        Return a.DetailRows
    End Function

    ''' <summary>
    ''' Returns TabControlPanel2, while GetReportTabPanel returns TabControlPanel1 of the same pane.
    ''' </summary>
    Friend Function GetDetailTabPanel(a As Object) As Object
        If TypeOf a Is ADXWordTaskPane_TableDetailEqualsTotal Then Return DirectCast(a, ADXWordTaskPane_TableDetailEqualsTotal).TabControlPanel2
        Throw New InvalidCastException()
    End Function

    ''' <summary>
    ''' Reads EndSection of FFormat_PageSet; GetStartSection reads the matching start field.
    ''' </summary>
    Friend Function GetEndSection(a As Object) As Object
        If TypeOf a Is FFormat_PageSet Then Return DirectCast(a, FFormat_PageSet).EndSection
        Throw New InvalidCastException()
    End Function

    Friend Function GetEnglishFontName(a As Object) As Object
        If TypeOf a Is FFormat_PageSet Then Return DirectCast(a, FFormat_PageSet).EnglishFontName
        Throw New InvalidCastException()
    End Function

    ''' <summary>
    ''' Returns the 错误ToolStripMenuItem field of ADXWordTaskPane_TableDetailEqualsTotal.
    ''' </summary>
    Friend Function GetErrorMenuItem(a As Object) As Object
        If TypeOf a Is ADXWordTaskPane_TableDetailEqualsTotal Then Return DirectCast(a, ADXWordTaskPane_TableDetailEqualsTotal).错误ToolStripMenuItem
        Throw New InvalidCastException()
    End Function

    ''' <summary>
    ''' Returns the ExcelNoHave field. GetWordOnlyReport returns WordNoHave and GetBothReport
    ''' returns BothHave of the same pane.
    ''' </summary>
    Friend Function GetExcelOnlyReport(a As Object) As Object
        If TypeOf a Is ADXWordTaskPane_EWdiff Then Return DirectCast(a, ADXWordTaskPane_EWdiff).ExcelNoHave
        Throw New InvalidCastException()
    End Function

    ''' <summary>
    ''' Returns the Explan field; SetExplanationItem writes it.
    ''' </summary>
    Friend Function GetExplanationItem(a As Object) As Object
        If TypeOf a Is ADXWordTaskPane_TableDetailEqualsTotal Then Return DirectCast(a, ADXWordTaskPane_TableDetailEqualsTotal).Explan
        Throw New InvalidCastException()
    End Function

    ''' <summary>
    ''' Returns the exportToExcel field, spelled with a lower-case first letter as the pane declares
    ''' it.
    ''' </summary>
    Friend Function GetExportToExcel(a As Object) As Object
        If TypeOf a Is ADXWordTaskPane_TableDetailEqualsTotal Then Return DirectCast(a, ADXWordTaskPane_TableDetailEqualsTotal).exportToExcel
        Throw New InvalidCastException()
    End Function

    Friend Function GetFangAnNameControl(a As Object) As Object
        If TypeOf a Is ADXWordTaskPane_TableDetailEqualsTotal Then Return DirectCast(a, ADXWordTaskPane_TableDetailEqualsTotal).FangAnName
        Throw New InvalidCastException()
    End Function

    ''' <summary>
    ''' For ADXWordTaskPane_EWdiff, the ordinal accessors map First to Fifth onto ButtonItem1 to
    ''' ButtonItem5. This one returns ButtonItem5.
    ''' </summary>
    Friend Function GetFifthButtonItem(a As Object) As Object
        If TypeOf a Is ADXWordTaskPane_EWdiff Then Return DirectCast(a, ADXWordTaskPane_EWdiff).ButtonItem5
        Throw New InvalidCastException()
    End Function

    ''' <summary>
    ''' Returns NavigationPanePanel5 of ADXWordTaskPane_EWdiff; panels 1 to 4 have their own ordinal
    ''' accessors.
    ''' </summary>
    Friend Function GetFifthNavigationPanePanel(a As Object) As Object
        If TypeOf a Is ADXWordTaskPane_EWdiff Then Return DirectCast(a, ADXWordTaskPane_EWdiff).NavigationPanePanel5
        Throw New InvalidCastException()
    End Function

    ''' <summary>
    ''' Returns ButtonItem1 of ADXWordTaskPane_EWdiff; SetButtonItem writes it.
    ''' </summary>
    Friend Function GetFirstButtonItem(a As Object) As Object
        If TypeOf a Is ADXWordTaskPane_EWdiff Then Return DirectCast(a, ADXWordTaskPane_EWdiff).ButtonItem1
        Throw New InvalidCastException()
    End Function

    ''' <summary>
    ''' Reads FontBold of FFormat_PageSet; SetFontBold writes it.
    ''' </summary>
    Friend Function GetFontBold(a As Object) As Object
        If TypeOf a Is FFormat_PageSet Then Return DirectCast(a, FFormat_PageSet).FontBold
        Throw New InvalidCastException()
    End Function

    ''' <summary>
    ''' Reads FontSize of FFormat_PageSet.
    ''' </summary>
    Friend Function GetFontSize(a As Object) As Object
        If TypeOf a Is FFormat_PageSet Then Return DirectCast(a, FFormat_PageSet).FontSize
        Throw New InvalidCastException()
    End Function

    ''' <summary>
    ''' Reads FooterBorder of FFormat_PageSet; GetHeaderBorder reads the header counterpart.
    ''' </summary>
    Friend Function GetFooterBorder(a As Object) As Object
        If TypeOf a Is FFormat_PageSet Then Return DirectCast(a, FFormat_PageSet).FooterBorder
        Throw New InvalidCastException()
    End Function

    ''' <summary>
    ''' Returns ButtonItem4 of ADXWordTaskPane_EWdiff.
    ''' </summary>
    Friend Function GetFourthButtonItem(a As Object) As Object
        If TypeOf a Is ADXWordTaskPane_EWdiff Then Return DirectCast(a, ADXWordTaskPane_EWdiff).ButtonItem4
        Throw New InvalidCastException()
    End Function

    ''' <summary>
    ''' Returns NavigationPanePanel4 of ADXWordTaskPane_EWdiff.
    ''' </summary>
    Friend Function GetFourthNavigationPanePanel(a As Object) As Object
        If TypeOf a Is ADXWordTaskPane_EWdiff Then Return DirectCast(a, ADXWordTaskPane_EWdiff).NavigationPanePanel4
        Throw New InvalidCastException()
    End Function

    Friend Function GetGreenColor() As Color
        Return Color.Green
    End Function

    ''' <summary>
    ''' Late-bound read of GroupHeaderRows; GetReportGroupHeaderRows has the same body.
    ''' </summary>
    Friend Function GetGroupHeaderRows(a As Object) As Object
        Return a.GroupHeaderRows
    End Function

    Friend Function GetHeaderBorder(a As Object) As Object
        If TypeOf a Is FFormat_PageSet Then Return DirectCast(a, FFormat_PageSet).HeaderBorder
        Throw New InvalidCastException()
    End Function

    ''' <summary>
    ''' Reads HeaderOrFooter of FFormat_PageSet.
    ''' </summary>
    Friend Function GetHeaderOrFooter(a As Object) As Object
        If TypeOf a Is FFormat_PageSet Then Return DirectCast(a, FFormat_PageSet).HeaderOrFooter
        Throw New InvalidCastException()
    End Function

    ''' <summary>
    ''' Late-bound read of HeaderRows; GetReportHeaderRows has the same body.
    ''' </summary>
    Friend Function GetHeaderRows(a As Object) As Object
        Return a.HeaderRows
    End Function

    ''' <summary>
    ''' Returns Nothing, the same as GetAltImageResource.
    ''' </summary>
    Friend Function GetIconResource() As Image
        Return Nothing
    End Function

    Friend Function GetImageResource() As Image
        Return Nothing
    End Function

    ''' <summary>
    ''' Returns the ImportComplexFormula field; SetImportFormulaItem writes it.
    ''' </summary>
    Friend Function GetImportFormulaItem(a As Object) As Object
        If TypeOf a Is ADXWordTaskPane_TableDetailEqualsTotal Then Return DirectCast(a, ADXWordTaskPane_TableDetailEqualsTotal).ImportComplexFormula
        Throw New InvalidCastException()
    End Function

    Friend Function GetItems(a As Object) As Object
        Return a.Items
    End Function

    ''' <summary>
    ''' Late-bound read of BackColor1. The next three helpers read BackColor2, BorderColor and
    ''' ForeColor of the same style object.
    ''' </summary>
    Friend Function GetItemStyleBackColor1(a As Object) As Object
        Return a.BackColor1
    End Function

    Friend Function GetItemStyleBackColor2(a As Object) As Object
        Return a.BackColor2
    End Function

    Friend Function GetItemStyleBorderColor(a As Object) As Object
        Return a.BorderColor
    End Function

    Friend Function GetItemStyleForeColor(a As Object) As Object
        Return a.ForeColor
    End Function

    ''' <summary>
    ''' Reads LabelX1 of FFormat_PageSet. The LabelX1 of ADXWordTaskPane_TableDetailEqualsTotal goes
    ''' through GetLabelX1Control.
    ''' </summary>
    Friend Function GetLabelX1(a As Object) As Object
        If TypeOf a Is FFormat_PageSet Then Return DirectCast(a, FFormat_PageSet).LabelX1
        Throw New InvalidCastException()
    End Function

    ''' <summary>
    ''' Reads LabelX11 of FFormat_PageSet. The numbered label accessors each read the field with the
    ''' same number.
    ''' </summary>
    Friend Function GetLabelX11(a As Object) As Object
        If TypeOf a Is FFormat_PageSet Then Return DirectCast(a, FFormat_PageSet).LabelX11
        Throw New InvalidCastException()
    End Function

    Friend Function GetLabelX12(a As Object) As Object
        If TypeOf a Is FFormat_PageSet Then Return DirectCast(a, FFormat_PageSet).LabelX12
        Throw New InvalidCastException()
    End Function

    Friend Function GetLabelX13(a As Object) As Object
        If TypeOf a Is FFormat_PageSet Then Return DirectCast(a, FFormat_PageSet).LabelX13
        Throw New InvalidCastException()
    End Function

    ''' <summary>
    ''' Reads LabelX1 of ADXWordTaskPane_TableDetailEqualsTotal; SetFangAnLabel writes it.
    ''' </summary>
    Friend Function GetLabelX1Control(a As Object) As Object
        If TypeOf a Is ADXWordTaskPane_TableDetailEqualsTotal Then Return DirectCast(a, ADXWordTaskPane_TableDetailEqualsTotal).LabelX1
        Throw New InvalidCastException()
    End Function

    Friend Function GetLabelX2(a As Object) As Object
        If TypeOf a Is FFormat_PageSet Then Return DirectCast(a, FFormat_PageSet).LabelX2
        Throw New InvalidCastException()
    End Function

    ''' <summary>
    ''' Reads LabelX2 of ADXWordTaskPane_TableDetailEqualsTotal; SetStyleLabel writes it.
    ''' </summary>
    Friend Function GetLabelX2Control(a As Object) As Object
        If TypeOf a Is ADXWordTaskPane_TableDetailEqualsTotal Then Return DirectCast(a, ADXWordTaskPane_TableDetailEqualsTotal).LabelX2
        Throw New InvalidCastException()
    End Function

    ''' <summary>
    ''' Returns LabelX3 of whichever of the two panes a is. Writes go through SetProjectLabel or
    ''' AssignLabelX3, depending on the pane.
    ''' </summary>
    Friend Function GetLabelX3(a As Object) As Object
        If TypeOf a Is ADXWordTaskPane_TableDetailEqualsTotal Then Return DirectCast(a, ADXWordTaskPane_TableDetailEqualsTotal).LabelX3
        If TypeOf a Is FFormat_PageSet Then Return DirectCast(a, FFormat_PageSet).LabelX3
        Throw New InvalidCastException()
    End Function

    Friend Function GetLabelX4(a As Object) As Object
        If TypeOf a Is FFormat_PageSet Then Return DirectCast(a, FFormat_PageSet).LabelX4
        Throw New InvalidCastException()
    End Function

    Friend Function GetLabelX5(a As Object) As Object
        If TypeOf a Is FFormat_PageSet Then Return DirectCast(a, FFormat_PageSet).LabelX5
        Throw New InvalidCastException()
    End Function

    Friend Function GetLabelX6(a As Object) As Object
        If TypeOf a Is FFormat_PageSet Then Return DirectCast(a, FFormat_PageSet).LabelX6
        Throw New InvalidCastException()
    End Function

    Friend Function GetLabelX7(a As Object) As Object
        If TypeOf a Is FFormat_PageSet Then Return DirectCast(a, FFormat_PageSet).LabelX7
        Throw New InvalidCastException()
    End Function

    Friend Function GetLabelX8(a As Object) As Object
        If TypeOf a Is FFormat_PageSet Then Return DirectCast(a, FFormat_PageSet).LabelX8
        Throw New InvalidCastException()
    End Function

    ''' <summary>
    ''' Returns TableLayoutPanel1 of ADXWordTaskPane_TableDetailEqualsTotal. GetTableLayoutPanel1
    ''' reads the same-named field of FFormat_PageSet.
    ''' </summary>
    Friend Function GetMainLayout(a As Object) As Object
        If TypeOf a Is ADXWordTaskPane_TableDetailEqualsTotal Then Return DirectCast(a, ADXWordTaskPane_TableDetailEqualsTotal).TableLayoutPanel1
        Throw New InvalidCastException()
    End Function

    ''' <summary>
    ''' Returns Report1 of ADXWordTaskPane_TableDetailEqualsTotal. GetSecondReport returns Report2
    ''' and GetTotalReport returns Report3 of that pane.
    ''' </summary>
    Friend Function GetMainReport(a As Object) As Object
        If TypeOf a Is ADXWordTaskPane_TableDetailEqualsTotal Then Return DirectCast(a, ADXWordTaskPane_TableDetailEqualsTotal).Report1
        Throw New InvalidCastException()
    End Function

    ''' <summary>
    ''' SystemColors.MenuHighlight follows the system color scheme at run time.
    ''' </summary>
    Friend Function GetMenuHighlightColor() As Color
        Return SystemColors.MenuHighlight
    End Function

    Friend Function GetMenuIconResource() As Image
        Return Nothing
    End Function

    Friend Function GetNavigationItems(a As Object) As Object
        Return a.Items
    End Function

    ''' <summary>
    ''' Serves two pane types, checked in order; SetNavigationPane writes the same field for both.
    ''' </summary>
    Friend Function GetNavigationPane(a As Object) As Object
        If TypeOf a Is ADXWordTaskPane_EWdiff Then Return DirectCast(a, ADXWordTaskPane_EWdiff).NavigationPane1
        If TypeOf a Is ADXWordTaskPane_TableDetailEqualsTotal Then Return DirectCast(a, ADXWordTaskPane_TableDetailEqualsTotal).NavigationPane1
        Throw New InvalidCastException()
    End Function

    Friend Function GetNavigationPaneItems(a As Object) As Object
        Return a.Items
    End Function

    ''' <summary>
    ''' Accepts only ADXWordTaskPane_EWdiff. NavigationPanePanel1 of
    ''' ADXWordTaskPane_TableDetailEqualsTotal is read through GetReportPanel instead.
    ''' </summary>
    Friend Function GetNavigationPanePanel(a As Object) As Object
        If TypeOf a Is ADXWordTaskPane_EWdiff Then Return DirectCast(a, ADXWordTaskPane_EWdiff).NavigationPanePanel1
        Throw New InvalidCastException()
    End Function

    ''' <summary>
    ''' Late-bound read of TitlePanel; GetTitlePanel has the same body.
    ''' </summary>
    Friend Function GetNavigationTitlePanel(a As Object) As Object
        Return a.TitlePanel
    End Function

    ''' <summary>
    ''' Late-bound read of ButtonFreeText on a numeric input control.
    ''' </summary>
    Friend Function GetNumericButtonFreeText(a As Object) As Object
        Return a.ButtonFreeText
    End Function

    ''' <summary>
    ''' Reads NumStyle of FFormat_PageSet.
    ''' </summary>
    Friend Function GetNumStyle(a As Object) As Object
        If TypeOf a Is FFormat_PageSet Then Return DirectCast(a, FFormat_PageSet).NumStyle
        Throw New InvalidCastException()
    End Function

    Friend Function GetPageLocation(a As Object) As Object
        If TypeOf a Is FFormat_PageSet Then Return DirectCast(a, FFormat_PageSet).PageLocation
        Throw New InvalidCastException()
    End Function

    Friend Function GetPageStyle(a As Object) As Object
        If TypeOf a Is FFormat_PageSet Then Return DirectCast(a, FFormat_PageSet).PageStyle
        Throw New InvalidCastException()
    End Function

    ''' <summary>
    ''' Late-bound read of Style.
    ''' </summary>
    Friend Function GetPanelStyle(a As Object) As Object
        Return a.Style
    End Function

    ''' <summary>
    ''' Returns ProjectSelect of ADXWordTaskPane_TableDetailEqualsTotal; SetProjectComboBox writes
    ''' it.
    ''' </summary>
    Friend Function GetProjectSelect(a As Object) As Object
        If TypeOf a Is ADXWordTaskPane_TableDetailEqualsTotal Then Return DirectCast(a, ADXWordTaskPane_TableDetailEqualsTotal).ProjectSelect
        Throw New InvalidCastException()
    End Function

    Friend Function GetRedColor() As Color
        Return Color.Red
    End Function

    ''' <summary>
    ''' Reads Report1 of ADXWordTaskPane_EWdiff only. GetReport1 and GetMainReport read the
    ''' same-named field of the other panes.
    ''' </summary>
    Friend Function GetReport(a As Object) As Object
        If TypeOf a Is ADXWordTaskPane_EWdiff Then Return DirectCast(a, ADXWordTaskPane_EWdiff).Report1
        Throw New InvalidCastException()
    End Function

    ''' <summary>
    ''' Serves FFormat_PageSet and FAduitTools_PdfMergeAndSplit. SetReport1 writes only the first of
    ''' these.
    ''' </summary>
    Friend Function GetReport1(a As Object) As Object
        If TypeOf a Is FFormat_PageSet Then Return DirectCast(a, FFormat_PageSet).Report1
        If TypeOf a Is FAduitTools_PdfMergeAndSplit Then Return DirectCast(a, FAduitTools_PdfMergeAndSplit).Report1
        Throw New InvalidCastException()
    End Function

    ''' <summary>
    ''' Reads Report2 of FFormat_PageSet; GetSecondReport reads Report2 of
    ''' ADXWordTaskPane_TableDetailEqualsTotal.
    ''' </summary>
    Friend Function GetReport2(a As Object) As Object
        If TypeOf a Is FFormat_PageSet Then Return DirectCast(a, FFormat_PageSet).Report2
        Throw New InvalidCastException()
    End Function

    ''' <summary>
    ''' Late-bound read of Columns, usually followed by one of the AddColumns helpers on the result.
    ''' </summary>
    Friend Function GetReportColumns(a As Object) As Object
        Return a.Columns
    End Function

    Friend Function GetReportDetailRows(a As Object) As Object
        Return a.DetailRows
    End Function

    Friend Function GetReportGroupHeaderRows(a As Object) As Object
        Return a.GroupHeaderRows
    End Function

    Friend Function GetReportHeaderRows(a As Object) As Object
        Return a.HeaderRows
    End Function

    ''' <summary>
    ''' Returns NavigationPanePanel1 of ADXWordTaskPane_TableDetailEqualsTotal; SetReportPanel
    ''' writes it.
    ''' </summary>
    Friend Function GetReportPanel(a As Object) As Object
        If TypeOf a Is ADXWordTaskPane_TableDetailEqualsTotal Then Return DirectCast(a, ADXWordTaskPane_TableDetailEqualsTotal).NavigationPanePanel1
        Throw New InvalidCastException()
    End Function

    ''' <summary>
    ''' Returns TabControlPanel1; SetReportTabPanel writes it.
    ''' </summary>
    Friend Function GetReportTabPanel(a As Object) As Object
        If TypeOf a Is ADXWordTaskPane_TableDetailEqualsTotal Then Return DirectCast(a, ADXWordTaskPane_TableDetailEqualsTotal).TabControlPanel1
        Throw New InvalidCastException()
    End Function

    ''' <summary>
    ''' Late-bound read of Cells, usually followed by one of the AddCells helpers on the result.
    ''' </summary>
    Friend Function GetRowCells(a As Object) As Object
        Return a.Cells
    End Function

    ''' <summary>
    ''' Late-bound read of RowStyles, usually followed by AddRowStyle on the result.
    ''' </summary>
    Friend Function GetRowStyles(a As Object) As Object
        Return a.RowStyles
    End Function

    ''' <summary>
    ''' Returns the SaveReport field; SetSaveReportItem writes it.
    ''' </summary>
    Friend Function GetSaveReportItem(a As Object) As Object
        If TypeOf a Is ADXWordTaskPane_TableDetailEqualsTotal Then Return DirectCast(a, ADXWordTaskPane_TableDetailEqualsTotal).SaveReport
        Throw New InvalidCastException()
    End Function

    ''' <summary>
    ''' Returns ButtonItem2 of ADXWordTaskPane_EWdiff; SetSecondButtonItem writes it.
    ''' </summary>
    Friend Function GetSecondButtonItem(a As Object) As Object
        If TypeOf a Is ADXWordTaskPane_EWdiff Then Return DirectCast(a, ADXWordTaskPane_EWdiff).ButtonItem2
        Throw New InvalidCastException()
    End Function

    ''' <summary>
    ''' Returns TableLayoutPanel2 of ADXWordTaskPane_TableDetailEqualsTotal; GetThirdLayout returns
    ''' TableLayoutPanel3.
    ''' </summary>
    Friend Function GetSecondLayout(a As Object) As Object
        If TypeOf a Is ADXWordTaskPane_TableDetailEqualsTotal Then Return DirectCast(a, ADXWordTaskPane_TableDetailEqualsTotal).TableLayoutPanel2
        Throw New InvalidCastException()
    End Function

    ''' <summary>
    ''' Returns NavigationPane2 of ADXWordTaskPane_EWdiff.
    ''' </summary>
    Friend Function GetSecondNavigationPane(a As Object) As Object
        If TypeOf a Is ADXWordTaskPane_EWdiff Then Return DirectCast(a, ADXWordTaskPane_EWdiff).NavigationPane2
        Throw New InvalidCastException()
    End Function

    Friend Function GetSecondNavigationPanePanel(a As Object) As Object
        If TypeOf a Is ADXWordTaskPane_EWdiff Then Return DirectCast(a, ADXWordTaskPane_EWdiff).NavigationPanePanel2
        Throw New InvalidCastException()
    End Function

    ''' <summary>
    ''' Returns NavigationPanePanel2 of ADXWordTaskPane_TableDetailEqualsTotal;
    ''' GetSecondNavigationPanePanel reads the EWdiff field of the same name.
    ''' </summary>
    Friend Function GetSecondPanel(a As Object) As Object
        If TypeOf a Is ADXWordTaskPane_TableDetailEqualsTotal Then Return DirectCast(a, ADXWordTaskPane_TableDetailEqualsTotal).NavigationPanePanel2
        Throw New InvalidCastException()
    End Function

    Friend Function GetSecondReport(a As Object) As Object
        If TypeOf a Is ADXWordTaskPane_TableDetailEqualsTotal Then Return DirectCast(a, ADXWordTaskPane_TableDetailEqualsTotal).Report2
        Throw New InvalidCastException()
    End Function

    ''' <summary>
    ''' Reads SectionNavigation of FFormat_PageSet.
    ''' </summary>
    Friend Function GetSectionNavigation(a As Object) As Object
        If TypeOf a Is FFormat_PageSet Then Return DirectCast(a, FFormat_PageSet).SectionNavigation
        Throw New InvalidCastException()
    End Function

    ''' <summary>
    ''' Reads SplitChar of FFormat_PageSet.
    ''' </summary>
    Friend Function GetSplitChar(a As Object) As Object
        If TypeOf a Is FFormat_PageSet Then Return DirectCast(a, FFormat_PageSet).SplitChar
        Throw New InvalidCastException()
    End Function

    ''' <summary>
    ''' Reads StartPageNum of FFormat_PageSet.
    ''' </summary>
    Friend Function GetStartPageNum(a As Object) As Object
        If TypeOf a Is FFormat_PageSet Then Return DirectCast(a, FFormat_PageSet).StartPageNum
        Throw New InvalidCastException()
    End Function

    Friend Function GetStartSection(a As Object) As Object
        If TypeOf a Is FFormat_PageSet Then Return DirectCast(a, FFormat_PageSet).StartSection
        Throw New InvalidCastException()
    End Function

    Friend Function GetSteelBlueColor() As Color
        Return Color.SteelBlue
    End Function

    ''' <summary>
    ''' Returns StyleSelect; SetStyleComboBox writes it.
    ''' </summary>
    Friend Function GetStyleSelectControl(a As Object) As Object
        If TypeOf a Is ADXWordTaskPane_TableDetailEqualsTotal Then Return DirectCast(a, ADXWordTaskPane_TableDetailEqualsTotal).StyleSelect
        Throw New InvalidCastException()
    End Function

    ''' <summary>
    ''' Returns StyleManager1 of ADXWordTaskPane_TableDetailEqualsTotal; ApplyStyleManager writes
    ''' it.
    ''' </summary>
    Friend Function GetStyleSourceObject(a As Object) As Object
        If TypeOf a Is ADXWordTaskPane_TableDetailEqualsTotal Then Return DirectCast(a, ADXWordTaskPane_TableDetailEqualsTotal).StyleManager1
        Throw New InvalidCastException()
    End Function

    ''' <summary>
    ''' Returns LabelItem2, while GetTitleLabel returns LabelItem1 of the same pane.
    ''' </summary>
    Friend Function GetSubtitleLabel(a As Object) As Object
        If TypeOf a Is ADXWordTaskPane_TableDetailEqualsTotal Then Return DirectCast(a, ADXWordTaskPane_TableDetailEqualsTotal).LabelItem2
        Throw New InvalidCastException()
    End Function

    ''' <summary>
    ''' Returns TabControl1 of ADXWordTaskPane_TableDetailEqualsTotal. GetTabControl1 reads the
    ''' same-named field of FFormat_PageSet.
    ''' </summary>
    Friend Function GetTabControl(a As Object) As Object
        If TypeOf a Is ADXWordTaskPane_TableDetailEqualsTotal Then Return DirectCast(a, ADXWordTaskPane_TableDetailEqualsTotal).TabControl1
        Throw New InvalidCastException()
    End Function

    Friend Function GetTabControl1(a As Object) As Object
        If TypeOf a Is FFormat_PageSet Then Return DirectCast(a, FFormat_PageSet).TabControl1
        Throw New InvalidCastException()
    End Function

    ''' <summary>
    ''' Late-bound read of TabPages. GetTabControlTabs reads Tabs instead, for tab controls that
    ''' expose their items under that name.
    ''' </summary>
    Friend Function GetTabControlPages(a As Object) As Object
        Return a.TabPages
    End Function

    Friend Function GetTabControlTabs(a As Object) As Object
        Return a.Tabs
    End Function

    ''' <summary>
    ''' Returns TabItem1; SetReportTab writes it, while SetDetailTab writes TabItem2.
    ''' </summary>
    Friend Function GetTabItem1Control(a As Object) As Object
        If TypeOf a Is ADXWordTaskPane_TableDetailEqualsTotal Then Return DirectCast(a, ADXWordTaskPane_TableDetailEqualsTotal).TabItem1
        Throw New InvalidCastException()
    End Function

    Friend Function GetTabItem2Control(a As Object) As Object
        If TypeOf a Is ADXWordTaskPane_TableDetailEqualsTotal Then Return DirectCast(a, ADXWordTaskPane_TableDetailEqualsTotal).TabItem2
        Throw New InvalidCastException()
    End Function

    Friend Function GetTableLayoutControls(a As Object) As Object
        Return a.Controls
    End Function

    ''' <summary>
    ''' Reads TableLayoutPanel1 of FFormat_PageSet. The numbered accessors up to
    ''' GetTableLayoutPanel5 read the fields with matching numbers.
    ''' </summary>
    Friend Function GetTableLayoutPanel1(a As Object) As Object
        If TypeOf a Is FFormat_PageSet Then Return DirectCast(a, FFormat_PageSet).TableLayoutPanel1
        Throw New InvalidCastException()
    End Function

    Friend Function GetTableLayoutPanel2(a As Object) As Object
        If TypeOf a Is FFormat_PageSet Then Return DirectCast(a, FFormat_PageSet).TableLayoutPanel2
        Throw New InvalidCastException()
    End Function

    Friend Function GetTableLayoutPanel3(a As Object) As Object
        If TypeOf a Is FFormat_PageSet Then Return DirectCast(a, FFormat_PageSet).TableLayoutPanel3
        Throw New InvalidCastException()
    End Function

    Friend Function GetTableLayoutPanel4(a As Object) As Object
        If TypeOf a Is FFormat_PageSet Then Return DirectCast(a, FFormat_PageSet).TableLayoutPanel4
        Throw New InvalidCastException()
    End Function

    Friend Function GetTableLayoutPanel5(a As Object) As Object
        If TypeOf a Is FFormat_PageSet Then Return DirectCast(a, FFormat_PageSet).TableLayoutPanel5
        Throw New InvalidCastException()
    End Function

    ''' <summary>
    ''' Reads TabPage1 of FFormat_PageSet; GetTabPage2 and GetTabPage3 read the matching fields.
    ''' </summary>
    Friend Function GetTabPage1(a As Object) As Object
        If TypeOf a Is FFormat_PageSet Then Return DirectCast(a, FFormat_PageSet).TabPage1
        Throw New InvalidCastException()
    End Function

    Friend Function GetTabPage2(a As Object) As Object
        If TypeOf a Is FFormat_PageSet Then Return DirectCast(a, FFormat_PageSet).TabPage2
        Throw New InvalidCastException()
    End Function

    Friend Function GetTabPage3(a As Object) As Object
        If TypeOf a Is FFormat_PageSet Then Return DirectCast(a, FFormat_PageSet).TabPage3
        Throw New InvalidCastException()
    End Function

    Friend Function GetTealColor() As Color
        Return Color.Teal
    End Function

    ''' <summary>
    ''' Reads TextAfter of FFormat_PageSet; GetTextBefore reads TextBefore.
    ''' </summary>
    Friend Function GetTextAfter(a As Object) As Object
        If TypeOf a Is FFormat_PageSet Then Return DirectCast(a, FFormat_PageSet).TextAfter
        Throw New InvalidCastException()
    End Function

    Friend Function GetTextBefore(a As Object) As Object
        If TypeOf a Is FFormat_PageSet Then Return DirectCast(a, FFormat_PageSet).TextBefore
        Throw New InvalidCastException()
    End Function

    ''' <summary>
    ''' Late-bound read of Border.
    ''' </summary>
    Friend Function GetTextBoxBorder(a As Object) As Object
        Return a.Border
    End Function

    ''' <summary>
    ''' Reads TextBoxX1 of FFormat_PageSet.
    ''' </summary>
    Friend Function GetTextBoxX1(a As Object) As Object
        If TypeOf a Is FFormat_PageSet Then Return DirectCast(a, FFormat_PageSet).TextBoxX1
        Throw New InvalidCastException()
    End Function

    ''' <summary>
    ''' Returns ButtonItem3 of ADXWordTaskPane_EWdiff.
    ''' </summary>
    Friend Function GetThirdButtonItem(a As Object) As Object
        If TypeOf a Is ADXWordTaskPane_EWdiff Then Return DirectCast(a, ADXWordTaskPane_EWdiff).ButtonItem3
        Throw New InvalidCastException()
    End Function

    Friend Function GetThirdLayout(a As Object) As Object
        If TypeOf a Is ADXWordTaskPane_TableDetailEqualsTotal Then Return DirectCast(a, ADXWordTaskPane_TableDetailEqualsTotal).TableLayoutPanel3
        Throw New InvalidCastException()
    End Function

    Friend Function GetThirdNavigationPanePanel(a As Object) As Object
        If TypeOf a Is ADXWordTaskPane_EWdiff Then Return DirectCast(a, ADXWordTaskPane_EWdiff).NavigationPanePanel3
        Throw New InvalidCastException()
    End Function

    ''' <summary>
    ''' Reads Tip from either of two form types. SetTip accepts only FFormat_PageSet, so writing to
    ''' a FAduitTools_PdfMergeAndSplit through it throws InvalidCastException.
    ''' </summary>
    Friend Function GetTip(a As Object) As Object
        If TypeOf a Is FFormat_PageSet Then Return DirectCast(a, FFormat_PageSet).Tip
        If TypeOf a Is FAduitTools_PdfMergeAndSplit Then Return DirectCast(a, FAduitTools_PdfMergeAndSplit).Tip
        Throw New InvalidCastException()
    End Function

    Friend Function GetTitleLabel(a As Object) As Object
        If TypeOf a Is ADXWordTaskPane_TableDetailEqualsTotal Then Return DirectCast(a, ADXWordTaskPane_TableDetailEqualsTotal).LabelItem1
        Throw New InvalidCastException()
    End Function

    Friend Function GetTitlePanel(a As Object) As Object
        Return a.TitlePanel
    End Function

    ''' <summary>
    ''' Serves both pane types; SetToolBar writes the same Bar1 field for each.
    ''' </summary>
    Friend Function GetToolBar(a As Object) As Object
        If TypeOf a Is ADXWordTaskPane_EWdiff Then Return DirectCast(a, ADXWordTaskPane_EWdiff).Bar1
        If TypeOf a Is ADXWordTaskPane_TableDetailEqualsTotal Then Return DirectCast(a, ADXWordTaskPane_TableDetailEqualsTotal).Bar1
        Throw New InvalidCastException()
    End Function

    Friend Function GetToolStripItems(a As Object) As Object
        Return a.Items
    End Function

    Friend Function GetTotalReport(a As Object) As Object
        If TypeOf a Is ADXWordTaskPane_TableDetailEqualsTotal Then Return DirectCast(a, ADXWordTaskPane_TableDetailEqualsTotal).Report3
        Throw New InvalidCastException()
    End Function

    ''' <summary>
    ''' Color.Transparent has alpha 0. Assigning it to the BackColor of a control that does not
    ''' support transparent back colors raises ArgumentException.
    ''' </summary>
    Friend Function GetTransparentColor() As Color
        Return Color.Transparent
    End Function

    ''' <summary>
    ''' Returns the UpdateDiffTable field of ADXWordTaskPane_EWdiff.
    ''' </summary>
    Friend Function GetUpdateDiffTable(a As Object) As Object
        If TypeOf a Is ADXWordTaskPane_EWdiff Then Return DirectCast(a, ADXWordTaskPane_EWdiff).UpdateDiffTable
        Throw New InvalidCastException()
    End Function

    Friend Function GetVisualBackgroundStyle(a As Object) As Object
        Return a.BackgroundStyle
    End Function

    Friend Function GetWhiteColor() As Color
        Return Color.White
    End Function

    Friend Function GetWhiteSmokeColor() As Color
        Return Color.WhiteSmoke
    End Function

    Friend Function GetWordOnlyReport(a As Object) As Object
        If TypeOf a Is ADXWordTaskPane_EWdiff Then Return DirectCast(a, ADXWordTaskPane_EWdiff).WordNoHave
        Throw New InvalidCastException()
    End Function

    ''' <summary>
    ''' Reads and returns the StyleManager1 field of ADXWordTaskPane_EWdiff; no method of the pane
    ''' runs. ApplyStyle writes the same field.
    ''' </summary>
    Friend Function InvokeDiffTaskPaneMethod(a As Object) As Object
        If TypeOf a Is ADXWordTaskPane_EWdiff Then Return DirectCast(a, ADXWordTaskPane_EWdiff).StyleManager1
        Throw New InvalidCastException()
    End Function

    ''' <summary>
    ''' Reads and returns StyleManager1 of FFormat_PageSet and runs nothing; ApplyStyleManager
    ''' writes the same field.
    ''' </summary>
    Friend Function InvokeNavigationCommand(a As Object) As Object
        If TypeOf a Is FFormat_PageSet Then Return DirectCast(a, FFormat_PageSet).StyleManager1
        Throw New InvalidCastException()
    End Function

    ''' <summary>
    ''' a must be a Control. While its layout is suspended, the pass is only recorded and runs at
    ''' the ResumeLayout that brings the suspend count back to zero.
    ''' </summary>
    Friend Sub PerformControlLayout(a As Object)
        DirectCast(a, Control).PerformLayout()
    End Sub

    ''' <summary>
    ''' Converts a runtime handle to its Type; a default, empty handle gives Nothing.
    ''' </summary>
    Friend Function ResolveType(handle As RuntimeTypeHandle) As Type
        Return Type.GetTypeFromHandle(handle)
    End Function

    ''' <summary>
    ''' The token is resolved against the module that declares DesignerAccessors, so it names a type
    ''' in that module's metadata. A token taken from another module is read against this one.
    ''' </summary>
    Friend Function ResolveTypeHandle(token As Integer) As RuntimeTypeHandle
        Return GetType(DesignerAccessors).Module.ModuleHandle.ResolveTypeHandle(token)
    End Function

    ''' <summary>
    ''' ResumeControlLayout, ResumeControlLayout2, ResumeControlLayoutDeferred,
    ''' ResumeNavigationLayout, ResumeNavigationPaneLayout, ResumeTabControlLayout and
    ''' ApplyControlLayoutResume share this body. Each call undoes one SuspendLayout on the same
    ''' control.
    ''' </summary>
    Friend Sub ResumeControlLayout(a As Object, b As Boolean)
        DirectCast(a, Control).ResumeLayout(b)
    End Sub

    Friend Sub ResumeControlLayout2(a As Object, b As Boolean)
        DirectCast(a, Control).ResumeLayout(b)
    End Sub

    Friend Sub ResumeControlLayoutDeferred(a As Object, b As Boolean)
        DirectCast(a, Control).ResumeLayout(b)
    End Sub

    Friend Sub ResumeNavigationLayout(a As Object, b As Boolean)
        DirectCast(a, Control).ResumeLayout(b)
    End Sub

    Friend Sub ResumeNavigationPaneLayout(a As Object, b As Boolean)
        DirectCast(a, Control).ResumeLayout(b)
    End Sub

    Friend Sub ResumeTabControlLayout(a As Object, b As Boolean)
        DirectCast(a, Control).ResumeLayout(b)
    End Sub

    ''' <summary>
    ''' Writes AddFangAn; GetAddFangAnControl reads it back.
    ''' </summary>
    Friend Sub SetAddFangAnButton(a As Object, b As Object)
        If TypeOf a Is ADXWordTaskPane_TableDetailEqualsTotal Then DirectCast(a, ADXWordTaskPane_TableDetailEqualsTotal).AddFangAn = b : Return
        Throw New InvalidCastException()
    End Sub

    Friend Sub SetAddRowItem(a As Object, b As Object)
        If TypeOf a Is ADXWordTaskPane_TableDetailEqualsTotal Then DirectCast(a, ADXWordTaskPane_TableDetailEqualsTotal).AddRow = b : Return
        Throw New InvalidCastException()
    End Sub

    ''' <summary>
    ''' Writes AddSpace of FFormat_PageSet.
    ''' </summary>
    Friend Sub SetAddSpace(a As Object, b As Object)
        If TypeOf a Is FFormat_PageSet Then DirectCast(a, FFormat_PageSet).AddSpace = b : Return
        Throw New InvalidCastException()
    End Sub

    ''' <summary>
    ''' Late-bound write of AutoScaleDimensions, normally a SizeF; SetContainerAutoScaleDimensions
    ''' has the same body.
    ''' </summary>
    Friend Sub SetAutoScaleDimensions(a As Object, b As Object)
        a.AutoScaleDimensions = b
    End Sub

    ''' <summary>
    ''' Late-bound write of AutoScaleMode; b is converted at run time to the property's enum type.
    ''' </summary>
    Friend Sub SetAutoScaleMode(a As Object, b As Object)
        a.AutoScaleMode = b
    End Sub

    ''' <summary>
    ''' The Set helpers with a single late-bound assignment convert b to the property's type at run
    ''' time. A b that cannot convert raises InvalidCastException, and a property a does not have
    ''' raises MissingMemberException.
    ''' </summary>
    Friend Sub SetBarAntiAlias(a As Object, b As Object)
        a.AntiAlias = b
    End Sub

    Friend Sub SetBarBackColor(a As Object, b As Object)
        a.BackColor = b
    End Sub

    Friend Sub SetBarDock(a As Object, b As Object)
        a.Dock = b
    End Sub

    Friend Sub SetBarFont(a As Object, b As Object)
        a.Font = b
    End Sub

    ''' <summary>
    ''' SetBarIsMaximized and SetBarMaximized both write IsMaximized.
    ''' </summary>
    Friend Sub SetBarIsMaximized(a As Object, b As Object)
        a.IsMaximized = b
    End Sub

    Friend Sub SetBarLocation(a As Object, b As Object)
        a.Location = b
    End Sub

    Friend Sub SetBarMaximized(a As Object, b As Object)
        a.IsMaximized = b
    End Sub

    ''' <summary>
    ''' SetBarName, SetBaseItemName, SetControlLabelName, SetControlName, SetControlName2,
    ''' SetGroupInfoName, SetItemName, SetName, SetTabItemName and SetToolStripItemName all write
    ''' a.Name.
    ''' </summary>
    Friend Sub SetBarName(a As Object, b As Object)
        a.Name = b
    End Sub

    Friend Sub SetBarSize(a As Object, b As Object)
        a.Size = b
    End Sub

    Friend Sub SetBarStretch(a As Object, b As Object)
        a.Stretch = b
    End Sub

    Friend Sub SetBarStyle(a As Object, b As Object)
        a.Style = b
    End Sub

    Friend Sub SetBarTabIndex(a As Object, b As Object)
        a.TabIndex = b
    End Sub

    Friend Sub SetBarTabStop(a As Object, b As Object)
        a.TabStop = b
    End Sub

    Friend Sub SetBarText(a As Object, b As Object)
        a.Text = b
    End Sub

    Friend Sub SetBaseItemName(a As Object, b As Object)
        a.Name = b
    End Sub

    ''' <summary>
    ''' Writes the Tooltip property of an item. Grid cells take ToolTipText instead, through
    ''' SetCellToolTipText.
    ''' </summary>
    Friend Sub SetBaseItemTooltip(a As Object, b As Object)
        a.Tooltip = b
    End Sub

    ''' <summary>
    ''' Writes BorderEndSection of FFormat_PageSet.
    ''' </summary>
    Friend Sub SetBorderEndSection(a As Object, b As Object)
        If TypeOf a Is FFormat_PageSet Then DirectCast(a, FFormat_PageSet).BorderEndSection = b : Return
        Throw New InvalidCastException()
    End Sub

    Friend Sub SetBorderStartSection(a As Object, b As Object)
        If TypeOf a Is FFormat_PageSet Then DirectCast(a, FFormat_PageSet).BorderStartSection = b : Return
        Throw New InvalidCastException()
    End Sub

    ''' <summary>
    ''' Writes the BothHave field of ADXWordTaskPane_EWdiff.
    ''' </summary>
    Friend Sub SetBothReport(a As Object, b As Object)
        If TypeOf a Is ADXWordTaskPane_EWdiff Then DirectCast(a, ADXWordTaskPane_EWdiff).BothHave = b : Return
        Throw New InvalidCastException()
    End Sub

    Friend Sub SetButtonAutoSize(a As Object, b As Object)
        a.AutoSize = b
    End Sub

    ''' <summary>
    ''' Writes ButtonItem1 of ADXWordTaskPane_EWdiff only. SetItemButton writes the same-named field
    ''' of ADXWordTaskPane_TableDetailEqualsTotal.
    ''' </summary>
    Friend Sub SetButtonItem(a As Object, b As Object)
        If TypeOf a Is ADXWordTaskPane_EWdiff Then DirectCast(a, ADXWordTaskPane_EWdiff).ButtonItem1 = b : Return
        Throw New InvalidCastException()
    End Sub

    ''' <summary>
    ''' Late-bound write of Checked on a button item.
    ''' </summary>
    Friend Sub SetButtonItemChecked(a As Object, b As Object)
        a.Checked = b
    End Sub

    Friend Sub SetButtonItemImage(a As Object, b As Object)
        a.Image = b
    End Sub

    Friend Sub SetButtonItemImageFixedSize(a As Object, b As Object)
        a.ImageFixedSize = b
    End Sub

    ''' <summary>
    ''' Late-bound write of OptionGroup on a button item.
    ''' </summary>
    Friend Sub SetButtonItemOptionGroup(a As Object, b As Object)
        a.OptionGroup = b
    End Sub

    Friend Sub SetButtonItemStyle(a As Object, b As Object)
        a.ButtonStyle = b
    End Sub

    Friend Sub SetButtonItemSymbolSet(a As Object, b As Object)
        a.SymbolSet = b
    End Sub

    ''' <summary>
    ''' SetButtonSymbol, SetButtonXSymbol and SetLabelSymbol all write Symbol; the SymbolColor and
    ''' SymbolSize helpers follow the same pairing.
    ''' </summary>
    Friend Sub SetButtonSymbol(a As Object, b As Object)
        a.Symbol = b
    End Sub

    Friend Sub SetButtonSymbolColor(a As Object, b As Object)
        a.SymbolColor = b
    End Sub

    Friend Sub SetButtonSymbolSize(a As Object, b As Object)
        a.SymbolSize = b
    End Sub

    Friend Sub SetButtonText(a As Object, b As Object)
        a.Text = b
    End Sub

    Friend Sub SetButtonX1(a As Object, b As Object)
        If TypeOf a Is FFormat_PageSet Then DirectCast(a, FFormat_PageSet).ButtonX1 = b : Return
        Throw New InvalidCastException()
    End Sub

    ''' <summary>
    ''' Late-bound write of ColorTable.
    ''' </summary>
    Friend Sub SetButtonXColorTable(a As Object, b As Object)
        a.ColorTable = b
    End Sub

    Friend Sub SetButtonXSymbol(a As Object, b As Object)
        a.Symbol = b
    End Sub

    Friend Sub SetButtonXSymbolColor(a As Object, b As Object)
        a.SymbolColor = b
    End Sub

    Friend Sub SetButtonXSymbolSize(a As Object, b As Object)
        a.SymbolSize = b
    End Sub

    Friend Sub SetButtonXText(a As Object, b As Object)
        a.Text = b
    End Sub

    Friend Sub SetCellAlignment(a As Object, b As Object)
        a.Alignment = b
    End Sub

    Friend Sub SetCellBackColor(a As Object, b As Object)
        a.BackColor = b
    End Sub

    ''' <summary>
    ''' Writes DataField, which names the data column the cell reads.
    ''' </summary>
    Friend Sub SetCellDataField(a As Object, b As Object)
        a.DataField = b
    End Sub

    Friend Sub SetCellDrawMode(a As Object, b As Object)
        a.DrawMode = b
    End Sub

    Friend Sub SetCellFont(a As Object, b As Object)
        a.Font = b
    End Sub

    Friend Sub SetCellFormatString(a As Object, b As Object)
        a.FormatString = b
    End Sub

    ''' <summary>
    ''' SetCellFormula and SetCellFormulaExpression both write FormulaExpression.
    ''' </summary>
    Friend Sub SetCellFormula(a As Object, b As Object)
        a.FormulaExpression = b
    End Sub

    Friend Sub SetCellFormulaExpression(a As Object, b As Object)
        a.FormulaExpression = b
    End Sub

    ''' <summary>
    ''' Writes IsMerge; the four Merge*Differ helpers below write the merge bounds.
    ''' </summary>
    Friend Sub SetCellIsMerge(a As Object, b As Object)
        a.IsMerge = b
    End Sub

    Friend Sub SetCellLineAlignment(a As Object, b As Object)
        a.LineAlignment = b
    End Sub

    ''' <summary>
    ''' Writes MergeEndColumnIndexDiffer. The four Merge*Differ helpers each write the property of
    ''' the same name.
    ''' </summary>
    Friend Sub SetCellMergeEndColumnIndexDiffer(a As Object, b As Object)
        a.MergeEndColumnIndexDiffer = b
    End Sub

    Friend Sub SetCellMergeEndRowIndexDiffer(a As Object, b As Object)
        a.MergeEndRowIndexDiffer = b
    End Sub

    Friend Sub SetCellMergeStartColumnIndexDiffer(a As Object, b As Object)
        a.MergeStartColumnIndexDiffer = b
    End Sub

    Friend Sub SetCellMergeStartRowIndexDiffer(a As Object, b As Object)
        a.MergeStartRowIndexDiffer = b
    End Sub

    Friend Sub SetCellReadOnly(a As Object, b As Object)
        a.ReadOnly = b
    End Sub

    Friend Sub SetCellTextFormat(a As Object, b As Object)
        a.TextFormat = b
    End Sub

    Friend Sub SetCellToolTipText(a As Object, b As Object)
        a.ToolTipText = b
    End Sub

    ''' <summary>
    ''' Late-bound write of a cell's Value.
    ''' </summary>
    Friend Sub SetCellValue(a As Object, b As Object)
        a.Value = b
    End Sub

    ''' <summary>
    ''' Writes the CheckDiff field of ADXWordTaskPane_EWdiff.
    ''' </summary>
    Friend Sub SetCheckDiffButton(a As Object, b As Object)
        If TypeOf a Is ADXWordTaskPane_EWdiff Then DirectCast(a, ADXWordTaskPane_EWdiff).CheckDiff = b : Return
        Throw New InvalidCastException()
    End Sub

    ''' <summary>
    ''' Writes the DoCheck field; GetCheckItem reads it.
    ''' </summary>
    Friend Sub SetCheckItem(a As Object, b As Object)
        If TypeOf a Is ADXWordTaskPane_TableDetailEqualsTotal Then DirectCast(a, ADXWordTaskPane_TableDetailEqualsTotal).DoCheck = b : Return
        Throw New InvalidCastException()
    End Sub

    Friend Sub SetChineseFontName(a As Object, b As Object)
        If TypeOf a Is FFormat_PageSet Then DirectCast(a, FFormat_PageSet).ChineseFontName = b : Return
        Throw New InvalidCastException()
    End Sub

    Friend Sub SetCollapseItem(a As Object, b As Object)
        If TypeOf a Is ADXWordTaskPane_TableDetailEqualsTotal Then DirectCast(a, ADXWordTaskPane_TableDetailEqualsTotal).Collapse = b : Return
        Throw New InvalidCastException()
    End Sub

    ''' <summary>
    ''' Writes Color on a color object; SetColorExSchemePart writes its ColorSchemePart.
    ''' </summary>
    Friend Sub SetColorExColor(a As Object, b As Object)
        a.Color = b
    End Sub

    Friend Sub SetColorExSchemePart(a As Object, b As Object)
        a.ColorSchemePart = b
    End Sub

    Friend Sub SetColumnCellValueType(a As Object, b As Object)
        a.CellValueType = b
    End Sub

    ''' <summary>
    ''' Late-bound write of ColumnCount; SetRowCount is its row counterpart.
    ''' </summary>
    Friend Sub SetColumnCount(a As Object, b As Object)
        a.ColumnCount = b
    End Sub

    Friend Sub SetColumnName(a As Object, b As Object)
        a.ColumnName = b
    End Sub

    ''' <summary>
    ''' Typed casts: a must be a TableLayoutPanel and b a Control. A span c below 1 raises
    ''' ArgumentException; SetColumnSpan3(panel, lbl, 2) lets lbl cover its own column and the next.
    ''' </summary>
    Friend Sub SetColumnSpan3(a As Object, b As Object, c As Integer)
        DirectCast(a, TableLayoutPanel).SetColumnSpan(DirectCast(b, Control), c)
    End Sub

    Friend Sub SetColumnVisible(a As Object, b As Object)
        a.Visible = b
    End Sub

    Friend Sub SetColumnWidth(a As Object, b As Object)
        a.Width = b
    End Sub

    ''' <summary>
    ''' Writes ComboBox1 of FFormat_PageSet.
    ''' </summary>
    Friend Sub SetComboBox1(a As Object, b As Object)
        If TypeOf a Is FFormat_PageSet Then DirectCast(a, FFormat_PageSet).ComboBox1 = b : Return
        Throw New InvalidCastException()
    End Sub

    ''' <summary>
    ''' SetComboBoxDropDownStyle and SetDropDownStyle share this body.
    ''' </summary>
    Friend Sub SetComboBoxDropDownStyle(a As Object, b As Object)
        a.DropDownStyle = b
    End Sub

    ''' <summary>
    ''' Writes the 批注ToolStripMenuItem field of ADXWordTaskPane_TableDetailEqualsTotal.
    ''' </summary>
    Friend Sub SetCommentMenuItem(a As Object, b As Object)
        If TypeOf a Is ADXWordTaskPane_TableDetailEqualsTotal Then DirectCast(a, ADXWordTaskPane_TableDetailEqualsTotal).批注ToolStripMenuItem = b : Return
        Throw New InvalidCastException()
    End Sub

    ''' <summary>
    ''' Writes ConfigureAddRemoveVisible. The SetNavigation*Visible helpers write the same four
    ''' Configure*Visible properties under other names.
    ''' </summary>
    Friend Sub SetConfigureAddRemoveVisible(a As Object, b As Object)
        a.ConfigureAddRemoveVisible = b
    End Sub

    Friend Sub SetConfigureItemVisible(a As Object, b As Object)
        a.ConfigureItemVisible = b
    End Sub

    Friend Sub SetConfigureNavOptionsVisible(a As Object, b As Object)
        a.ConfigureNavOptionsVisible = b
    End Sub

    Friend Sub SetConfigureShowHideVisible(a As Object, b As Object)
        a.ConfigureShowHideVisible = b
    End Sub

    Friend Sub SetContainerAutoScaleDimensions(a As Object, b As Object)
        a.AutoScaleDimensions = b
    End Sub

    ''' <summary>
    ''' Writes the pane's ContextMenuStrip1 field. SetControlContextMenu instead attaches a menu to
    ''' a control's ContextMenuStrip.
    ''' </summary>
    Friend Sub SetContextMenu(a As Object, b As Object)
        If TypeOf a Is ADXWordTaskPane_TableDetailEqualsTotal Then DirectCast(a, ADXWordTaskPane_TableDetailEqualsTotal).ContextMenuStrip1 = b : Return
        Throw New InvalidCastException()
    End Sub

    Friend Sub SetControlAccessibleRole(a As Object, b As Object)
        a.AccessibleRole = b
    End Sub

    Friend Sub SetControlBackColor(a As Object, b As Object)
        a.BackColor = b
    End Sub

    Friend Sub SetControlContextMenu(a As Object, b As Object)
        a.ContextMenuStrip = b
    End Sub

    Friend Sub SetControlCursor(a As Object, b As Object)
        a.Cursor = b
    End Sub

    Friend Sub SetControlDock(a As Object, b As Object)
        a.Dock = b
    End Sub

    ''' <summary>
    ''' DoubleBuffered is a protected member of Control, so it is reached by reflection with
    ''' Instance and NonPublic. A Nothing a fails at GetType, and a type without that property fails
    ''' at SetValue with NullReferenceException.
    ''' </summary>
    Friend Sub SetControlDoubleBuffered(a As Object, b As Boolean)
        a.GetType().GetProperty("DoubleBuffered", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).SetValue(a, b, Nothing)
    End Sub

    Friend Sub SetControlFont(a As Object, b As Object)
        a.Font = b
    End Sub

    Friend Sub SetControlForeColor(a As Object, b As Object)
        a.ForeColor = b
    End Sub

    Friend Sub SetControlLabelName(a As Object, b As Object)
        a.Name = b
    End Sub

    Friend Sub SetControlLocation(a As Object, b As Object)
        a.Location = b
    End Sub

    Friend Sub SetControlName(a As Object, b As Object)
        a.Name = b
    End Sub

    Friend Sub SetControlName2(a As Object, b As Object)
        a.Name = b
    End Sub

    ''' <summary>
    ''' SetControlPadding and SetTabControlPadding share this body.
    ''' </summary>
    Friend Sub SetControlPadding(a As Object, b As Object)
        a.Padding = b
    End Sub

    Friend Sub SetControlSize(a As Object, b As Object)
        a.Size = b
    End Sub

    Friend Sub SetControlTabIndex(a As Object, b As Object)
        a.TabIndex = b
    End Sub

    Friend Sub SetControlText(a As Object, b As Object)
        a.Text = b
    End Sub

    Friend Sub SetControlVisible(a As Object, b As Object)
        a.Visible = b
    End Sub

    ''' <summary>
    ''' SetCornerType and SetElementCornerType both write CornerType.
    ''' </summary>
    Friend Sub SetCornerType(a As Object, b As Object)
        a.CornerType = b
    End Sub

    ''' <summary>
    ''' Writes DelFangAn of ADXWordTaskPane_TableDetailEqualsTotal.
    ''' </summary>
    Friend Sub SetDeleteFangAnButton(a As Object, b As Object)
        If TypeOf a Is ADXWordTaskPane_TableDetailEqualsTotal Then DirectCast(a, ADXWordTaskPane_TableDetailEqualsTotal).DelFangAn = b : Return
        Throw New InvalidCastException()
    End Sub

    Friend Sub SetDeleteProjectButton(a As Object, b As Object)
        If TypeOf a Is ADXWordTaskPane_TableDetailEqualsTotal Then DirectCast(a, ADXWordTaskPane_TableDetailEqualsTotal).DelProject = b : Return
        Throw New InvalidCastException()
    End Sub

    Friend Sub SetDeleteRowItem(a As Object, b As Object)
        If TypeOf a Is ADXWordTaskPane_TableDetailEqualsTotal Then DirectCast(a, ADXWordTaskPane_TableDetailEqualsTotal).DelRow = b : Return
        Throw New InvalidCastException()
    End Sub

    ''' <summary>
    ''' Writes TabItem2 of ADXWordTaskPane_TableDetailEqualsTotal; SetReportTab writes TabItem1.
    ''' </summary>
    Friend Sub SetDetailTab(a As Object, b As Object)
        If TypeOf a Is ADXWordTaskPane_TableDetailEqualsTotal Then DirectCast(a, ADXWordTaskPane_TableDetailEqualsTotal).TabItem2 = b : Return
        Throw New InvalidCastException()
    End Sub

    Friend Sub SetDetailTabPanel(a As Object, b As Object)
        If TypeOf a Is ADXWordTaskPane_TableDetailEqualsTotal Then DirectCast(a, ADXWordTaskPane_TableDetailEqualsTotal).TabControlPanel2 = b : Return
        Throw New InvalidCastException()
    End Sub

    ''' <summary>
    ''' Late-bound write of Dock; SetControlDock, SetBarDock and SetTabPanelDock share the body.
    ''' </summary>
    Friend Sub SetDock(a As Object, b As Object)
        a.Dock = b
    End Sub

    Friend Sub SetDropDownStyle(a As Object, b As Object)
        a.DropDownStyle = b
    End Sub

    Friend Sub SetElementCornerType(a As Object, b As Object)
        a.CornerType = b
    End Sub

    ''' <summary>
    ''' Writes a style's Class property.
    ''' </summary>
    Friend Sub SetElementStyleClass(a As Object, b As Object)
        a.Class = b
    End Sub

    ''' <summary>
    ''' Writes EndSection of FFormat_PageSet.
    ''' </summary>
    Friend Sub SetEndSection(a As Object, b As Object)
        If TypeOf a Is FFormat_PageSet Then DirectCast(a, FFormat_PageSet).EndSection = b : Return
        Throw New InvalidCastException()
    End Sub

    Friend Sub SetEnglishFontName(a As Object, b As Object)
        If TypeOf a Is FFormat_PageSet Then DirectCast(a, FFormat_PageSet).EnglishFontName = b : Return
        Throw New InvalidCastException()
    End Sub

    ''' <summary>
    ''' Writes the 错误ToolStripMenuItem field.
    ''' </summary>
    Friend Sub SetErrorMenuItem(a As Object, b As Object)
        If TypeOf a Is ADXWordTaskPane_TableDetailEqualsTotal Then DirectCast(a, ADXWordTaskPane_TableDetailEqualsTotal).错误ToolStripMenuItem = b : Return
        Throw New InvalidCastException()
    End Sub

    ''' <summary>
    ''' Writes ExcelNoHave of ADXWordTaskPane_EWdiff.
    ''' </summary>
    Friend Sub SetExcelOnlyReport(a As Object, b As Object)
        If TypeOf a Is ADXWordTaskPane_EWdiff Then DirectCast(a, ADXWordTaskPane_EWdiff).ExcelNoHave = b : Return
        Throw New InvalidCastException()
    End Sub

    Friend Sub SetExplanationItem(a As Object, b As Object)
        If TypeOf a Is ADXWordTaskPane_TableDetailEqualsTotal Then DirectCast(a, ADXWordTaskPane_TableDetailEqualsTotal).Explan = b : Return
        Throw New InvalidCastException()
    End Sub

    Friend Sub SetExportToExcel(a As Object, b As Object)
        If TypeOf a Is ADXWordTaskPane_TableDetailEqualsTotal Then DirectCast(a, ADXWordTaskPane_TableDetailEqualsTotal).exportToExcel = b : Return
        Throw New InvalidCastException()
    End Sub

    ''' <summary>
    ''' The names map to different fields: this writes FangAnName, while SetFangAnLabel writes
    ''' LabelX1 of the same pane.
    ''' </summary>
    Friend Sub SetFangAnComboBox(a As Object, b As Object)
        If TypeOf a Is ADXWordTaskPane_TableDetailEqualsTotal Then DirectCast(a, ADXWordTaskPane_TableDetailEqualsTotal).FangAnName = b : Return
        Throw New InvalidCastException()
    End Sub

    Friend Sub SetFangAnLabel(a As Object, b As Object)
        If TypeOf a Is ADXWordTaskPane_TableDetailEqualsTotal Then DirectCast(a, ADXWordTaskPane_TableDetailEqualsTotal).LabelX1 = b : Return
        Throw New InvalidCastException()
    End Sub

    ''' <summary>
    ''' Writes ButtonItem5 of ADXWordTaskPane_EWdiff.
    ''' </summary>
    Friend Sub SetFifthButtonItem(a As Object, b As Object)
        If TypeOf a Is ADXWordTaskPane_EWdiff Then DirectCast(a, ADXWordTaskPane_EWdiff).ButtonItem5 = b : Return
        Throw New InvalidCastException()
    End Sub

    Friend Sub SetFifthNavigationPanePanel(a As Object, b As Object)
        If TypeOf a Is ADXWordTaskPane_EWdiff Then DirectCast(a, ADXWordTaskPane_EWdiff).NavigationPanePanel5 = b : Return
        Throw New InvalidCastException()
    End Sub

    ''' <summary>
    ''' SetFixedColumnCount and SetReportFixedColumnCount share this body.
    ''' </summary>
    Friend Sub SetFixedColumnCount(a As Object, b As Object)
        a.FixedColumnCount = b
    End Sub

    Friend Sub SetFlatStyle(a As Object, b As Object)
        a.FlatStyle = b
    End Sub

    Friend Sub SetFont(a As Object, b As Object)
        a.Font = b
    End Sub

    Friend Sub SetFontBold(a As Object, b As Object)
        If TypeOf a Is FFormat_PageSet Then DirectCast(a, FFormat_PageSet).FontBold = b : Return
        Throw New InvalidCastException()
    End Sub

    Friend Sub SetFontSize(a As Object, b As Object)
        If TypeOf a Is FFormat_PageSet Then DirectCast(a, FFormat_PageSet).FontSize = b : Return
        Throw New InvalidCastException()
    End Sub

    Friend Sub SetFooterBorder(a As Object, b As Object)
        If TypeOf a Is FFormat_PageSet Then DirectCast(a, FFormat_PageSet).FooterBorder = b : Return
        Throw New InvalidCastException()
    End Sub

    Friend Sub SetFormattingEnabled(a As Object, b As Object)
        a.FormattingEnabled = b
    End Sub

    Friend Sub SetFormBackColor(a As Object, b As Object)
        a.BackColor = b
    End Sub

    Friend Sub SetFormBorderStyle(a As Object, b As Object)
        a.FormBorderStyle = b
    End Sub

    ''' <summary>
    ''' Late-bound write of ClientSize, the area inside the form's border.
    ''' </summary>
    Friend Sub SetFormClientSize(a As Object, b As Object)
        a.ClientSize = b
    End Sub

    ''' <summary>
    ''' Late-bound write of the form's Icon.
    ''' </summary>
    Friend Sub SetFormIcon(a As Object, b As Object)
        a.Icon = b
    End Sub

    Friend Sub SetFormLocation(a As Object, b As Object)
        a.Location = b
    End Sub

    Friend Sub SetFormMargin(a As Object, b As Object)
        a.Margin = b
    End Sub

    Friend Sub SetFormMaximizeBox(a As Object, b As Object)
        a.MaximizeBox = b
    End Sub

    Friend Sub SetFormMinimizeBox(a As Object, b As Object)
        a.MinimizeBox = b
    End Sub

    Friend Sub SetFormShowIcon(a As Object, b As Object)
        a.ShowIcon = b
    End Sub

    Friend Sub SetFormShowInTaskbar(a As Object, b As Object)
        a.ShowInTaskbar = b
    End Sub

    Friend Sub SetFormStartPosition(a As Object, b As Object)
        a.StartPosition = b
    End Sub

    Friend Sub SetFormText(a As Object, b As Object)
        a.Text = b
    End Sub

    Friend Sub SetFormTopMost(a As Object, b As Object)
        a.TopMost = b
    End Sub

    Friend Sub SetFourthButtonItem(a As Object, b As Object)
        If TypeOf a Is ADXWordTaskPane_EWdiff Then DirectCast(a, ADXWordTaskPane_EWdiff).ButtonItem4 = b : Return
        Throw New InvalidCastException()
    End Sub

    Friend Sub SetFourthNavigationPanePanel(a As Object, b As Object)
        If TypeOf a Is ADXWordTaskPane_EWdiff Then DirectCast(a, ADXWordTaskPane_EWdiff).NavigationPanePanel4 = b : Return
        Throw New InvalidCastException()
    End Sub

    ''' <summary>
    ''' SetGroupExpression and SetGroupInfoExpression both write GroupExpression.
    ''' </summary>
    Friend Sub SetGroupExpression(a As Object, b As Object)
        a.GroupExpression = b
    End Sub

    Friend Sub SetGroupInfoExpression(a As Object, b As Object)
        a.GroupExpression = b
    End Sub

    ''' <summary>
    ''' SetGroupInfoIncludeHeader and SetIncludeGroupHeader both write IncludeGroupHeader.
    ''' </summary>
    Friend Sub SetGroupInfoIncludeHeader(a As Object, b As Object)
        a.IncludeGroupHeader = b
    End Sub

    Friend Sub SetGroupInfoName(a As Object, b As Object)
        a.Name = b
    End Sub

    Friend Sub SetGroupTreeStyleColumnIndex(a As Object, b As Object)
        a.GroupTreeStyleColumnIndex = b
    End Sub

    Friend Sub SetHeaderBorder(a As Object, b As Object)
        If TypeOf a Is FFormat_PageSet Then DirectCast(a, FFormat_PageSet).HeaderBorder = b : Return
        Throw New InvalidCastException()
    End Sub

    Friend Sub SetHeaderOrFooter(a As Object, b As Object)
        If TypeOf a Is FFormat_PageSet Then DirectCast(a, FFormat_PageSet).HeaderOrFooter = b : Return
        Throw New InvalidCastException()
    End Sub

    ''' <summary>
    ''' Writes the ImportComplexFormula field.
    ''' </summary>
    Friend Sub SetImportFormulaItem(a As Object, b As Object)
        If TypeOf a Is ADXWordTaskPane_TableDetailEqualsTotal Then DirectCast(a, ADXWordTaskPane_TableDetailEqualsTotal).ImportComplexFormula = b : Return
        Throw New InvalidCastException()
    End Sub

    Friend Sub SetIncludeGroupHeader(a As Object, b As Object)
        a.IncludeGroupHeader = b
    End Sub

    ''' <summary>
    ''' Late-bound write of Shortcut.
    ''' </summary>
    Friend Sub SetInputButtonShortcut(a As Object, b As Object)
        a.Shortcut = b
    End Sub

    ''' <summary>
    ''' Writes Value of an integer input. SetIntegerMaxValue and SetIntegerMinValue write its
    ''' bounds; how a Value outside those bounds is treated is left to the control.
    ''' </summary>
    Friend Sub SetIntegerInputValue(a As Object, b As Object)
        a.Value = b
    End Sub

    Friend Sub SetIntegerMaxValue(a As Object, b As Object)
        a.MaxValue = b
    End Sub

    Friend Sub SetIntegerMinValue(a As Object, b As Object)
        a.MinValue = b
    End Sub

    ''' <summary>
    ''' Writes ButtonItem1 of ADXWordTaskPane_TableDetailEqualsTotal; SetButtonItem writes the
    ''' EWdiff field of the same name.
    ''' </summary>
    Friend Sub SetItemButton(a As Object, b As Object)
        If TypeOf a Is ADXWordTaskPane_TableDetailEqualsTotal Then DirectCast(a, ADXWordTaskPane_TableDetailEqualsTotal).ButtonItem1 = b : Return
        Throw New InvalidCastException()
    End Sub

    Friend Sub SetItemName(a As Object, b As Object)
        a.Name = b
    End Sub

    ''' <summary>
    ''' SetItemPaddingBottom and SetNavigationItemPaddingBottom share this body; the *PaddingTop
    ''' helpers are paired the same way.
    ''' </summary>
    Friend Sub SetItemPaddingBottom(a As Object, b As Object)
        a.ItemPaddingBottom = b
    End Sub

    Friend Sub SetItemPaddingTop(a As Object, b As Object)
        a.ItemPaddingTop = b
    End Sub

    Friend Sub SetItemStyleAlignment(a As Object, b As Object)
        a.Alignment = b
    End Sub

    Friend Sub SetItemStyleBorder(a As Object, b As Object)
        a.Border = b
    End Sub

    ''' <summary>
    ''' Late-bound write of BorderSide on an item style.
    ''' </summary>
    Friend Sub SetItemStyleBorderSide(a As Object, b As Object)
        a.BorderSide = b
    End Sub

    Friend Sub SetItemStyleGradientAngle(a As Object, b As Object)
        a.GradientAngle = b
    End Sub

    Friend Sub SetItemStyleMarginLeft(a As Object, b As Object)
        a.MarginLeft = b
    End Sub

    Friend Sub SetItemTooltip(a As Object, b As Object)
        a.Tooltip = b
    End Sub

    Friend Sub SetItemVisible(a As Object, b As Object)
        a.Visible = b
    End Sub

    Friend Sub SetLabelItemText(a As Object, b As Object)
        a.Text = b
    End Sub

    Friend Sub SetLabelSymbol(a As Object, b As Object)
        a.Symbol = b
    End Sub

    Friend Sub SetLabelSymbolSize(a As Object, b As Object)
        a.SymbolSize = b
    End Sub

    ''' <summary>
    ''' Writes LabelX11 of FFormat_PageSet. The numbered label setters each write the field with the
    ''' same number.
    ''' </summary>
    Friend Sub SetLabelX11(a As Object, b As Object)
        If TypeOf a Is FFormat_PageSet Then DirectCast(a, FFormat_PageSet).LabelX11 = b : Return
        Throw New InvalidCastException()
    End Sub

    Friend Sub SetLabelX12(a As Object, b As Object)
        If TypeOf a Is FFormat_PageSet Then DirectCast(a, FFormat_PageSet).LabelX12 = b : Return
        Throw New InvalidCastException()
    End Sub

    Friend Sub SetLabelX13(a As Object, b As Object)
        If TypeOf a Is FFormat_PageSet Then DirectCast(a, FFormat_PageSet).LabelX13 = b : Return
        Throw New InvalidCastException()
    End Sub

    Friend Sub SetLabelX2(a As Object, b As Object)
        If TypeOf a Is FFormat_PageSet Then DirectCast(a, FFormat_PageSet).LabelX2 = b : Return
        Throw New InvalidCastException()
    End Sub

    Friend Sub SetLabelX4(a As Object, b As Object)
        If TypeOf a Is FFormat_PageSet Then DirectCast(a, FFormat_PageSet).LabelX4 = b : Return
        Throw New InvalidCastException()
    End Sub

    Friend Sub SetLabelX5(a As Object, b As Object)
        If TypeOf a Is FFormat_PageSet Then DirectCast(a, FFormat_PageSet).LabelX5 = b : Return
        Throw New InvalidCastException()
    End Sub

    Friend Sub SetLabelX6(a As Object, b As Object)
        If TypeOf a Is FFormat_PageSet Then DirectCast(a, FFormat_PageSet).LabelX6 = b : Return
        Throw New InvalidCastException()
    End Sub

    Friend Sub SetLabelX7(a As Object, b As Object)
        If TypeOf a Is FFormat_PageSet Then DirectCast(a, FFormat_PageSet).LabelX7 = b : Return
        Throw New InvalidCastException()
    End Sub

    Friend Sub SetLabelX8(a As Object, b As Object)
        If TypeOf a Is FFormat_PageSet Then DirectCast(a, FFormat_PageSet).LabelX8 = b : Return
        Throw New InvalidCastException()
    End Sub

    Friend Sub SetLabelXText(a As Object, b As Object)
        a.Text = b
    End Sub

    Friend Sub SetListFormattingEnabled(a As Object, b As Object)
        a.FormattingEnabled = b
    End Sub

    Friend Sub SetLocation(a As Object, b As Object)
        a.Location = b
    End Sub

    ''' <summary>
    ''' Writes TableLayoutPanel1 of ADXWordTaskPane_TableDetailEqualsTotal.
    ''' </summary>
    Friend Sub SetMainLayout(a As Object, b As Object)
        If TypeOf a Is ADXWordTaskPane_TableDetailEqualsTotal Then DirectCast(a, ADXWordTaskPane_TableDetailEqualsTotal).TableLayoutPanel1 = b : Return
        Throw New InvalidCastException()
    End Sub

    ''' <summary>
    ''' Writes Report1 of ADXWordTaskPane_TableDetailEqualsTotal.
    ''' </summary>
    Friend Sub SetMainReport(a As Object, b As Object)
        If TypeOf a Is ADXWordTaskPane_TableDetailEqualsTotal Then DirectCast(a, ADXWordTaskPane_TableDetailEqualsTotal).Report1 = b : Return
        Throw New InvalidCastException()
    End Sub

    ''' <summary>
    ''' SetManagerStyle and SetStyleManagerStyle both write ManagerStyle.
    ''' </summary>
    Friend Sub SetManagerStyle(a As Object, b As Object)
        a.ManagerStyle = b
    End Sub

    Friend Sub SetMargin(a As Object, b As Object)
        a.Margin = b
    End Sub

    ''' <summary>
    ''' Writes CheckOnClick of a menu item.
    ''' </summary>
    Friend Sub SetMenuItemCheckOnClick(a As Object, b As Object)
        a.CheckOnClick = b
    End Sub

    ''' <summary>
    ''' SetMetroColorParameters and SetStyleManagerMetroColorParameters share this body.
    ''' </summary>
    Friend Sub SetMetroColorParameters(a As Object, b As Object)
        a.MetroColorParameters = b
    End Sub

    Friend Sub SetName(a As Object, b As Object)
        a.Name = b
    End Sub

    Friend Sub SetNavigationAddRemoveVisible(a As Object, b As Object)
        a.ConfigureAddRemoveVisible = b
    End Sub

    ''' <summary>
    ''' Late-bound write of NavigationBarHeight.
    ''' </summary>
    Friend Sub SetNavigationBarHeight(a As Object, b As Object)
        a.NavigationBarHeight = b
    End Sub

    Friend Sub SetNavigationItemPaddingBottom(a As Object, b As Object)
        a.ItemPaddingBottom = b
    End Sub

    Friend Sub SetNavigationItemPaddingTop(a As Object, b As Object)
        a.ItemPaddingTop = b
    End Sub

    Friend Sub SetNavigationItemVisible(a As Object, b As Object)
        a.ConfigureItemVisible = b
    End Sub

    Friend Sub SetNavigationNavOptionsVisible(a As Object, b As Object)
        a.ConfigureNavOptionsVisible = b
    End Sub

    ''' <summary>
    ''' Serves two pane types in order; the first match assigns NavigationPane1.
    ''' </summary>
    Friend Sub SetNavigationPane(a As Object, b As Object)
        If TypeOf a Is ADXWordTaskPane_EWdiff Then DirectCast(a, ADXWordTaskPane_EWdiff).NavigationPane1 = b : Return
        If TypeOf a Is ADXWordTaskPane_TableDetailEqualsTotal Then DirectCast(a, ADXWordTaskPane_TableDetailEqualsTotal).NavigationPane1 = b : Return
        Throw New InvalidCastException()
    End Sub

    ''' <summary>
    ''' Writes NavigationPanePanel1 of ADXWordTaskPane_EWdiff only; SetReportPanel writes the other
    ''' pane's field.
    ''' </summary>
    Friend Sub SetNavigationPanePanel(a As Object, b As Object)
        If TypeOf a Is ADXWordTaskPane_EWdiff Then DirectCast(a, ADXWordTaskPane_EWdiff).NavigationPanePanel1 = b : Return
        Throw New InvalidCastException()
    End Sub

    ''' <summary>
    ''' SetNavigationPanePanelParentItem and SetPanelParentItem both write ParentItem.
    ''' </summary>
    Friend Sub SetNavigationPanePanelParentItem(a As Object, b As Object)
        a.ParentItem = b
    End Sub

    ''' <summary>
    ''' SetNavigationPaneStyle, SetNavigationStyle, SetPopupItemStyle, SetBarStyle and
    ''' SetTabControlStyle all write Style.
    ''' </summary>
    Friend Sub SetNavigationPaneStyle(a As Object, b As Object)
        a.Style = b
    End Sub

    Friend Sub SetNavigationShowHideVisible(a As Object, b As Object)
        a.ConfigureShowHideVisible = b
    End Sub

    Friend Sub SetNavigationStyle(a As Object, b As Object)
        a.Style = b
    End Sub

    ''' <summary>
    ''' Late-bound write of ShowUpDown.
    ''' </summary>
    Friend Sub SetNumericShowUpDown(a As Object, b As Object)
        a.ShowUpDown = b
    End Sub

    ''' <summary>
    ''' Writes NumStyle of FFormat_PageSet.
    ''' </summary>
    Friend Sub SetNumStyle(a As Object, b As Object)
        If TypeOf a Is FFormat_PageSet Then DirectCast(a, FFormat_PageSet).NumStyle = b : Return
        Throw New InvalidCastException()
    End Sub

    Friend Sub SetPageLocation(a As Object, b As Object)
        If TypeOf a Is FFormat_PageSet Then DirectCast(a, FFormat_PageSet).PageLocation = b : Return
        Throw New InvalidCastException()
    End Sub

    Friend Sub SetPageStyle(a As Object, b As Object)
        If TypeOf a Is FFormat_PageSet Then DirectCast(a, FFormat_PageSet).PageStyle = b : Return
        Throw New InvalidCastException()
    End Sub

    ''' <summary>
    ''' Late-bound write of ColorSchemeStyle.
    ''' </summary>
    Friend Sub SetPanelColorSchemeStyle(a As Object, b As Object)
        a.ColorSchemeStyle = b
    End Sub

    Friend Sub SetPanelDisabledBackColor(a As Object, b As Object)
        a.DisabledBackColor = b
    End Sub

    Friend Sub SetPanelParentItem(a As Object, b As Object)
        a.ParentItem = b
    End Sub

    Friend Sub SetPanelText(a As Object, b As Object)
        a.Text = b
    End Sub

    Friend Sub SetPopupItemStyle(a As Object, b As Object)
        a.Style = b
    End Sub

    Friend Sub SetPrintMargins(a As Object, b As Object)
        a.PrintMargins = b
    End Sub

    ''' <summary>
    ''' Writes ProjectSelect, while SetProjectLabel writes LabelX3 of the same pane.
    ''' </summary>
    Friend Sub SetProjectComboBox(a As Object, b As Object)
        If TypeOf a Is ADXWordTaskPane_TableDetailEqualsTotal Then DirectCast(a, ADXWordTaskPane_TableDetailEqualsTotal).ProjectSelect = b : Return
        Throw New InvalidCastException()
    End Sub

    Friend Sub SetProjectLabel(a As Object, b As Object)
        If TypeOf a Is ADXWordTaskPane_TableDetailEqualsTotal Then DirectCast(a, ADXWordTaskPane_TableDetailEqualsTotal).LabelX3 = b : Return
        Throw New InvalidCastException()
    End Sub

    ''' <summary>
    ''' Writes Report1 of ADXWordTaskPane_EWdiff.
    ''' </summary>
    Friend Sub SetReport(a As Object, b As Object)
        If TypeOf a Is ADXWordTaskPane_EWdiff Then DirectCast(a, ADXWordTaskPane_EWdiff).Report1 = b : Return
        Throw New InvalidCastException()
    End Sub

    ''' <summary>
    ''' Accepts only FFormat_PageSet, although GetReport1 also reads FAduitTools_PdfMergeAndSplit.
    ''' </summary>
    Friend Sub SetReport1(a As Object, b As Object)
        If TypeOf a Is FFormat_PageSet Then DirectCast(a, FFormat_PageSet).Report1 = b : Return
        Throw New InvalidCastException()
    End Sub

    Friend Sub SetReport2(a As Object, b As Object)
        If TypeOf a Is FFormat_PageSet Then DirectCast(a, FFormat_PageSet).Report2 = b : Return
        Throw New InvalidCastException()
    End Sub

    Friend Sub SetReportAllowOrder(a As Object, b As Object)
        a.AllowOrder = b
    End Sub

    ''' <summary>
    ''' The names differ: this writes the report's AllowColumnResize property.
    ''' </summary>
    Friend Sub SetReportAllowResizeColumns(a As Object, b As Object)
        a.AllowColumnResize = b
    End Sub

    ''' <summary>
    ''' Writes AllowResizeRows.
    ''' </summary>
    Friend Sub SetReportAllowResizeRows(a As Object, b As Object)
        a.AllowResizeRows = b
    End Sub

    Friend Sub SetReportBackColor(a As Object, b As Object)
        a.BackColor = b
    End Sub

    Friend Sub SetReportFixedColumnCount(a As Object, b As Object)
        a.FixedColumnCount = b
    End Sub

    Friend Sub SetReportFont(a As Object, b As Object)
        a.Font = b
    End Sub

    Friend Sub SetReportGroupTreeStyleColumnIndex(a As Object, b As Object)
        a.GroupTreeStyleColumnIndex = b
    End Sub

    ''' <summary>
    ''' Writes NavigationPanePanel1 of ADXWordTaskPane_TableDetailEqualsTotal.
    ''' </summary>
    Friend Sub SetReportPanel(a As Object, b As Object)
        If TypeOf a Is ADXWordTaskPane_TableDetailEqualsTotal Then DirectCast(a, ADXWordTaskPane_TableDetailEqualsTotal).NavigationPanePanel1 = b : Return
        Throw New InvalidCastException()
    End Sub

    Friend Sub SetReportPrintMargins(a As Object, b As Object)
        a.PrintMargins = b
    End Sub

    Friend Sub SetReportReadOnly(a As Object, b As Object)
        a.ReadOnly = b
    End Sub

    ''' <summary>
    ''' SetReportShowSeriesHeader and SetShowSeriesHeader share this body.
    ''' </summary>
    Friend Sub SetReportShowSeriesHeader(a As Object, b As Object)
        a.ShowSeriesHeader = b
    End Sub

    ''' <summary>
    ''' Writes TabItem1; SetReportTabPanel writes the panel attached to it.
    ''' </summary>
    Friend Sub SetReportTab(a As Object, b As Object)
        If TypeOf a Is ADXWordTaskPane_TableDetailEqualsTotal Then DirectCast(a, ADXWordTaskPane_TableDetailEqualsTotal).TabItem1 = b : Return
        Throw New InvalidCastException()
    End Sub

    Friend Sub SetReportTabPanel(a As Object, b As Object)
        If TypeOf a Is ADXWordTaskPane_TableDetailEqualsTotal Then DirectCast(a, ADXWordTaskPane_TableDetailEqualsTotal).TabControlPanel1 = b : Return
        Throw New InvalidCastException()
    End Sub

    Friend Sub SetReportText(a As Object, b As Object)
        a.Text = b
    End Sub

    ''' <summary>
    ''' Late-bound write of EnableGlass.
    ''' </summary>
    Friend Sub SetRibbonFormEnableGlass(a As Object, b As Object)
        a.EnableGlass = b
    End Sub

    Friend Sub SetRowCount(a As Object, b As Object)
        a.RowCount = b
    End Sub

    ''' <summary>
    ''' Writes GroupName of a row.
    ''' </summary>
    Friend Sub SetRowGroupName(a As Object, b As Object)
        a.GroupName = b
    End Sub

    Friend Sub SetRowHeight(a As Object, b As Object)
        a.Height = b
    End Sub

    ''' <summary>
    ''' Row counterpart of SetColumnSpan3: a must be a TableLayoutPanel, b a Control, and c at least
    ''' 1.
    ''' </summary>
    Friend Sub SetRowSpan2(a As Object, b As Object, c As Integer)
        DirectCast(a, TableLayoutPanel).SetRowSpan(DirectCast(b, Control), c)
    End Sub

    Friend Sub SetSaveReportItem(a As Object, b As Object)
        If TypeOf a Is ADXWordTaskPane_TableDetailEqualsTotal Then DirectCast(a, ADXWordTaskPane_TableDetailEqualsTotal).SaveReport = b : Return
        Throw New InvalidCastException()
    End Sub

    ''' <summary>
    ''' Writes ButtonItem2 of ADXWordTaskPane_EWdiff; SetSecondItemButton writes the field of the
    ''' same name on ADXWordTaskPane_TableDetailEqualsTotal.
    ''' </summary>
    Friend Sub SetSecondButtonItem(a As Object, b As Object)
        If TypeOf a Is ADXWordTaskPane_EWdiff Then DirectCast(a, ADXWordTaskPane_EWdiff).ButtonItem2 = b : Return
        Throw New InvalidCastException()
    End Sub

    Friend Sub SetSecondItemButton(a As Object, b As Object)
        If TypeOf a Is ADXWordTaskPane_TableDetailEqualsTotal Then DirectCast(a, ADXWordTaskPane_TableDetailEqualsTotal).ButtonItem2 = b : Return
        Throw New InvalidCastException()
    End Sub

    Friend Sub SetSecondLayout(a As Object, b As Object)
        If TypeOf a Is ADXWordTaskPane_TableDetailEqualsTotal Then DirectCast(a, ADXWordTaskPane_TableDetailEqualsTotal).TableLayoutPanel2 = b : Return
        Throw New InvalidCastException()
    End Sub

    ''' <summary>
    ''' Writes NavigationPane2 of ADXWordTaskPane_EWdiff.
    ''' </summary>
    Friend Sub SetSecondNavigationPane(a As Object, b As Object)
        If TypeOf a Is ADXWordTaskPane_EWdiff Then DirectCast(a, ADXWordTaskPane_EWdiff).NavigationPane2 = b : Return
        Throw New InvalidCastException()
    End Sub

    Friend Sub SetSecondNavigationPanePanel(a As Object, b As Object)
        If TypeOf a Is ADXWordTaskPane_EWdiff Then DirectCast(a, ADXWordTaskPane_EWdiff).NavigationPanePanel2 = b : Return
        Throw New InvalidCastException()
    End Sub

    Friend Sub SetSecondPanel(a As Object, b As Object)
        If TypeOf a Is ADXWordTaskPane_TableDetailEqualsTotal Then DirectCast(a, ADXWordTaskPane_TableDetailEqualsTotal).NavigationPanePanel2 = b : Return
        Throw New InvalidCastException()
    End Sub

    ''' <summary>
    ''' Writes Report2 of ADXWordTaskPane_TableDetailEqualsTotal.
    ''' </summary>
    Friend Sub SetSecondReport(a As Object, b As Object)
        If TypeOf a Is ADXWordTaskPane_TableDetailEqualsTotal Then DirectCast(a, ADXWordTaskPane_TableDetailEqualsTotal).Report2 = b : Return
        Throw New InvalidCastException()
    End Sub

    ''' <summary>
    ''' Writes SectionNavigation of FFormat_PageSet.
    ''' </summary>
    Friend Sub SetSectionNavigation(a As Object, b As Object)
        If TypeOf a Is FFormat_PageSet Then DirectCast(a, FFormat_PageSet).SectionNavigation = b : Return
        Throw New InvalidCastException()
    End Sub

    Friend Sub SetShowSeriesHeader(a As Object, b As Object)
        a.ShowSeriesHeader = b
    End Sub

    Friend Sub SetSize(a As Object, b As Object)
        a.Size = b
    End Sub

    ''' <summary>
    ''' Writes SplitChar of FFormat_PageSet.
    ''' </summary>
    Friend Sub SetSplitChar(a As Object, b As Object)
        If TypeOf a Is FFormat_PageSet Then DirectCast(a, FFormat_PageSet).SplitChar = b : Return
        Throw New InvalidCastException()
    End Sub

    Friend Sub SetStartPageNum(a As Object, b As Object)
        If TypeOf a Is FFormat_PageSet Then DirectCast(a, FFormat_PageSet).StartPageNum = b : Return
        Throw New InvalidCastException()
    End Sub

    Friend Sub SetStartSection(a As Object, b As Object)
        If TypeOf a Is FFormat_PageSet Then DirectCast(a, FFormat_PageSet).StartSection = b : Return
        Throw New InvalidCastException()
    End Sub

    ''' <summary>
    ''' Writes StyleSelect, while SetStyleLabel writes LabelX2 of the same pane.
    ''' </summary>
    Friend Sub SetStyleComboBox(a As Object, b As Object)
        If TypeOf a Is ADXWordTaskPane_TableDetailEqualsTotal Then DirectCast(a, ADXWordTaskPane_TableDetailEqualsTotal).StyleSelect = b : Return
        Throw New InvalidCastException()
    End Sub

    Friend Sub SetStyleLabel(a As Object, b As Object)
        If TypeOf a Is ADXWordTaskPane_TableDetailEqualsTotal Then DirectCast(a, ADXWordTaskPane_TableDetailEqualsTotal).LabelX2 = b : Return
        Throw New InvalidCastException()
    End Sub

    Friend Sub SetStyleManagerMetroColorParameters(a As Object, b As Object)
        a.MetroColorParameters = b
    End Sub

    Friend Sub SetStyleManagerStyle(a As Object, b As Object)
        a.ManagerStyle = b
    End Sub

    Friend Sub SetSubtitleLabel(a As Object, b As Object)
        If TypeOf a Is ADXWordTaskPane_TableDetailEqualsTotal Then DirectCast(a, ADXWordTaskPane_TableDetailEqualsTotal).LabelItem2 = b : Return
        Throw New InvalidCastException()
    End Sub

    ''' <summary>
    ''' Writes TabControl1 of ADXWordTaskPane_TableDetailEqualsTotal; SetTabControl1 writes the
    ''' FFormat_PageSet field.
    ''' </summary>
    Friend Sub SetTabControl(a As Object, b As Object)
        If TypeOf a Is ADXWordTaskPane_TableDetailEqualsTotal Then DirectCast(a, ADXWordTaskPane_TableDetailEqualsTotal).TabControl1 = b : Return
        Throw New InvalidCastException()
    End Sub

    Friend Sub SetTabControl1(a As Object, b As Object)
        If TypeOf a Is FFormat_PageSet Then DirectCast(a, FFormat_PageSet).TabControl1 = b : Return
        Throw New InvalidCastException()
    End Sub

    ''' <summary>
    ''' Writes TabAlignment; SetTabControlLayoutType writes TabLayoutType.
    ''' </summary>
    Friend Sub SetTabControlAlignment(a As Object, b As Object)
        a.TabAlignment = b
    End Sub

    Friend Sub SetTabControlBackColor(a As Object, b As Object)
        a.BackColor = b
    End Sub

    Friend Sub SetTabControlCanReorderTabs(a As Object, b As Object)
        a.CanReorderTabs = b
    End Sub

    Friend Sub SetTabControlForeColor(a As Object, b As Object)
        a.ForeColor = b
    End Sub

    Friend Sub SetTabControlLayoutType(a As Object, b As Object)
        a.TabLayoutType = b
    End Sub

    Friend Sub SetTabControlPadding(a As Object, b As Object)
        a.Padding = b
    End Sub

    Friend Sub SetTabControlPaddingEdgesSize(a As Object, b As Object)
        a.PaddingEdgesSize = b
    End Sub

    ''' <summary>
    ''' Three ways to pick a tab: SelectedIndex by position, SelectedTabIndex on controls named that
    ''' way, and SelectedTab by the tab object itself.
    ''' </summary>
    Friend Sub SetTabControlSelectedIndex(a As Object, b As Object)
        a.SelectedIndex = b
    End Sub

    Friend Sub SetTabControlSelectedTab(a As Object, b As Object)
        a.SelectedTab = b
    End Sub

    Friend Sub SetTabControlSelectedTabFont(a As Object, b As Object)
        a.SelectedTabFont = b
    End Sub

    Friend Sub SetTabControlSelectedTabIndex(a As Object, b As Object)
        a.SelectedTabIndex = b
    End Sub

    ''' <summary>
    ''' Late-bound write of ShowButton.
    ''' </summary>
    Friend Sub SetTabControlShowButton(a As Object, b As Object)
        a.ShowButton = b
    End Sub

    Friend Sub SetTabControlStyle(a As Object, b As Object)
        a.Style = b
    End Sub

    Friend Sub SetTabIndex(a As Object, b As Object)
        a.TabIndex = b
    End Sub

    ''' <summary>
    ''' Links a tab item to its panel; SetTabPanelTabItem sets the other direction of the same link.
    ''' </summary>
    Friend Sub SetTabItemAttachedControl(a As Object, b As Object)
        a.AttachedControl = b
    End Sub

    Friend Sub SetTabItemName(a As Object, b As Object)
        a.Name = b
    End Sub

    Friend Sub SetTabItemText(a As Object, b As Object)
        a.Text = b
    End Sub

    ''' <summary>
    ''' Writes TableLayoutPanel2 of FFormat_PageSet; panel 1 of that form goes through
    ''' AssignTableLayoutPanel.
    ''' </summary>
    Friend Sub SetTableLayoutPanel2(a As Object, b As Object)
        If TypeOf a Is FFormat_PageSet Then DirectCast(a, FFormat_PageSet).TableLayoutPanel2 = b : Return
        Throw New InvalidCastException()
    End Sub

    Friend Sub SetTableLayoutPanel3(a As Object, b As Object)
        If TypeOf a Is FFormat_PageSet Then DirectCast(a, FFormat_PageSet).TableLayoutPanel3 = b : Return
        Throw New InvalidCastException()
    End Sub

    Friend Sub SetTableLayoutPanel4(a As Object, b As Object)
        If TypeOf a Is FFormat_PageSet Then DirectCast(a, FFormat_PageSet).TableLayoutPanel4 = b : Return
        Throw New InvalidCastException()
    End Sub

    Friend Sub SetTableLayoutPanel5(a As Object, b As Object)
        If TypeOf a Is FFormat_PageSet Then DirectCast(a, FFormat_PageSet).TableLayoutPanel5 = b : Return
        Throw New InvalidCastException()
    End Sub

    ''' <summary>
    ''' Writes TabPage1 of FFormat_PageSet.
    ''' </summary>
    Friend Sub SetTabPage1(a As Object, b As Object)
        If TypeOf a Is FFormat_PageSet Then DirectCast(a, FFormat_PageSet).TabPage1 = b : Return
        Throw New InvalidCastException()
    End Sub

    Friend Sub SetTabPage2(a As Object, b As Object)
        If TypeOf a Is FFormat_PageSet Then DirectCast(a, FFormat_PageSet).TabPage2 = b : Return
        Throw New InvalidCastException()
    End Sub

    Friend Sub SetTabPage3(a As Object, b As Object)
        If TypeOf a Is FFormat_PageSet Then DirectCast(a, FFormat_PageSet).TabPage3 = b : Return
        Throw New InvalidCastException()
    End Sub

    ''' <summary>
    ''' b is converted to Boolean at run time, and False or Nothing leaves the selection unchanged,
    ''' so this can select a page but never deselect one. a.Parent must be the tab control that owns
    ''' a.
    ''' </summary>
    Friend Sub SetTabPageSelected(a As Object, b As Object)
        ' A Norneto page is selected through its tab control.
        If b Then a.Parent.SelectedTab = a
    End Sub

    Friend Sub SetTabPageSize(a As Object, b As Object)
        a.Size = b
    End Sub

    ''' <summary>
    ''' Late-bound write of Title on a tab page.
    ''' </summary>
    Friend Sub SetTabPageTitle(a As Object, b As Object)
        a.Title = b
    End Sub

    Friend Sub SetTabPanelDock(a As Object, b As Object)
        a.Dock = b
    End Sub

    Friend Sub SetTabPanelTabItem(a As Object, b As Object)
        a.TabItem = b
    End Sub

    Friend Sub SetText(a As Object, b As Object)
        a.Text = b
    End Sub

    Friend Sub SetTextAfter(a As Object, b As Object)
        If TypeOf a Is FFormat_PageSet Then DirectCast(a, FFormat_PageSet).TextAfter = b : Return
        Throw New InvalidCastException()
    End Sub

    Friend Sub SetTextBefore(a As Object, b As Object)
        If TypeOf a Is FFormat_PageSet Then DirectCast(a, FFormat_PageSet).TextBefore = b : Return
        Throw New InvalidCastException()
    End Sub

    ''' <summary>
    ''' Late-bound write of BackColor; SetTextBoxForeColor and SetTextBoxDisabledBackColor set the
    ''' other colors.
    ''' </summary>
    Friend Sub SetTextBoxBackColor(a As Object, b As Object)
        a.BackColor = b
    End Sub

    Friend Sub SetTextBoxDisabledBackColor(a As Object, b As Object)
        a.DisabledBackColor = b
    End Sub

    Friend Sub SetTextBoxForeColor(a As Object, b As Object)
        a.ForeColor = b
    End Sub

    ''' <summary>
    ''' Late-bound write of Multiline.
    ''' </summary>
    Friend Sub SetTextBoxMultiline(a As Object, b As Object)
        a.Multiline = b
    End Sub

    ''' <summary>
    ''' Late-bound write of PreventEnterBeep.
    ''' </summary>
    Friend Sub SetTextBoxPreventEnterBeep(a As Object, b As Object)
        a.PreventEnterBeep = b
    End Sub

    ''' <summary>
    ''' SetTextBoxReadOnly, SetReportReadOnly and SetCellReadOnly share this body.
    ''' </summary>
    Friend Sub SetTextBoxReadOnly(a As Object, b As Object)
        a.ReadOnly = b
    End Sub

    ''' <summary>
    ''' Late-bound write of WatermarkText.
    ''' </summary>
    Friend Sub SetTextBoxWatermarkText(a As Object, b As Object)
        a.WatermarkText = b
    End Sub

    ''' <summary>
    ''' Writes TextBoxX1 of FFormat_PageSet.
    ''' </summary>
    Friend Sub SetTextBoxX1(a As Object, b As Object)
        If TypeOf a Is FFormat_PageSet Then DirectCast(a, FFormat_PageSet).TextBoxX1 = b : Return
        Throw New InvalidCastException()
    End Sub

    Friend Sub SetThirdButtonItem(a As Object, b As Object)
        If TypeOf a Is ADXWordTaskPane_EWdiff Then DirectCast(a, ADXWordTaskPane_EWdiff).ButtonItem3 = b : Return
        Throw New InvalidCastException()
    End Sub

    Friend Sub SetThirdLayout(a As Object, b As Object)
        If TypeOf a Is ADXWordTaskPane_TableDetailEqualsTotal Then DirectCast(a, ADXWordTaskPane_TableDetailEqualsTotal).TableLayoutPanel3 = b : Return
        Throw New InvalidCastException()
    End Sub

    Friend Sub SetThirdNavigationPanePanel(a As Object, b As Object)
        If TypeOf a Is ADXWordTaskPane_EWdiff Then DirectCast(a, ADXWordTaskPane_EWdiff).NavigationPanePanel3 = b : Return
        Throw New InvalidCastException()
    End Sub

    ''' <summary>
    ''' Accepts only FFormat_PageSet, while GetTip also reads FAduitTools_PdfMergeAndSplit.
    ''' </summary>
    Friend Sub SetTip(a As Object, b As Object)
        If TypeOf a Is FFormat_PageSet Then DirectCast(a, FFormat_PageSet).Tip = b : Return
        Throw New InvalidCastException()
    End Sub

    Friend Sub SetTitleLabel(a As Object, b As Object)
        If TypeOf a Is ADXWordTaskPane_TableDetailEqualsTotal Then DirectCast(a, ADXWordTaskPane_TableDetailEqualsTotal).LabelItem1 = b : Return
        Throw New InvalidCastException()
    End Sub

    ''' <summary>
    ''' Serves both panes; the first type that matches wins.
    ''' </summary>
    Friend Sub SetToolBar(a As Object, b As Object)
        If TypeOf a Is ADXWordTaskPane_EWdiff Then DirectCast(a, ADXWordTaskPane_EWdiff).Bar1 = b : Return
        If TypeOf a Is ADXWordTaskPane_TableDetailEqualsTotal Then DirectCast(a, ADXWordTaskPane_TableDetailEqualsTotal).Bar1 = b : Return
        Throw New InvalidCastException()
    End Sub

    Friend Sub SetToolStripDropDownFont(a As Object, b As Object)
        a.Font = b
    End Sub

    ''' <summary>
    ''' Late-bound write of ImageScalingSize.
    ''' </summary>
    Friend Sub SetToolStripImageScalingSize(a As Object, b As Object)
        a.ImageScalingSize = b
    End Sub

    Friend Sub SetToolStripItemImage(a As Object, b As Object)
        a.Image = b
    End Sub

    Friend Sub SetToolStripItemName(a As Object, b As Object)
        a.Name = b
    End Sub

    Friend Sub SetToolStripItemSize(a As Object, b As Object)
        a.Size = b
    End Sub

    Friend Sub SetToolStripItemText(a As Object, b As Object)
        a.Text = b
    End Sub

    ''' <summary>
    ''' Writes Report3, the report that GetTotalReport reads.
    ''' </summary>
    Friend Sub SetTotalReport(a As Object, b As Object)
        If TypeOf a Is ADXWordTaskPane_TableDetailEqualsTotal Then DirectCast(a, ADXWordTaskPane_TableDetailEqualsTotal).Report3 = b : Return
        Throw New InvalidCastException()
    End Sub

    ''' <summary>
    ''' Writes UpdateDiffTable of ADXWordTaskPane_EWdiff.
    ''' </summary>
    Friend Sub SetUpdateDiffTable(a As Object, b As Object)
        If TypeOf a Is ADXWordTaskPane_EWdiff Then DirectCast(a, ADXWordTaskPane_EWdiff).UpdateDiffTable = b : Return
        Throw New InvalidCastException()
    End Sub

    ''' <summary>
    ''' Writes WordNoHave of ADXWordTaskPane_EWdiff.
    ''' </summary>
    Friend Sub SetWordOnlyReport(a As Object, b As Object)
        If TypeOf a Is ADXWordTaskPane_EWdiff Then DirectCast(a, ADXWordTaskPane_EWdiff).WordNoHave = b : Return
        Throw New InvalidCastException()
    End Sub

    ''' <summary>
    ''' Each call raises the control's layout-suspend count by one. Layout stays deferred until one
    ''' of the Resume helpers has been called on the same control as many times.
    ''' </summary>
    Friend Sub SuspendControlLayout(a As Object)
        DirectCast(a, Control).SuspendLayout()
    End Sub

    ''' <summary>
    ''' The body is the same as SuspendControlLayout.
    ''' </summary>
    Friend Sub SuspendControlLayoutAlt(a As Object)
        DirectCast(a, Control).SuspendLayout()
    End Sub

    ''' <summary>
    ''' The body is the same as SuspendControlLayout.
    ''' </summary>
    Friend Sub SuspendHostLayout(a As Object)
        DirectCast(a, Control).SuspendLayout()
    End Sub

    ''' <summary>
    ''' The body is the same as SuspendControlLayout.
    ''' </summary>
    Friend Sub SuspendNavigationPaneLayout(a As Object)
        DirectCast(a, Control).SuspendLayout()
    End Sub

    ''' <summary>
    ''' The body is the same as SuspendControlLayout; a must be a Control or the cast throws.
    ''' </summary>
    Friend Sub SuspendPaneLayout(a As Object)
        DirectCast(a, Control).SuspendLayout()
    End Sub

End Module
