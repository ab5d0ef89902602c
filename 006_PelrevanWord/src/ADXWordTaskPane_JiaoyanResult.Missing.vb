Imports Microsoft.VisualBasic.CompilerServices
Imports SqlSugar

' The members of the JiaoyanResult pane its code calls and no file declares: the Object-typed
' helpers in the shape of those of the other panes, the connection and class names of the check
' scheme, and the import runner's tasks.
Partial Public Class ADXWordTaskPane_JiaoyanResult

    ''' <summary>The connection id of the check database (CCheck.db).</summary>
    Private Const ConfigDbUse As String = "Jiaoyan"

    ''' <summary>
    ''' The eight report classes of a check scheme, in the order of the import (ClassName values
    ''' the Excel import numbers 一 to 八), and the item names of a class's basic settings.
    ''' </summary>
    Private NotInheritable Class CInnerClass
        ''' <summary>
        ''' Each constant is the literal ClassName text that the import numbers, so a report class
        ''' is matched by string equality. Changing a value stops that class from matching rows
        ''' already stored under the old text.
        ''' </summary>
        Public Const DataBand As String = "一"
        Public Const RowItemBand As String = "二"
        Public Const RepeatedHeaderBand As String = "三"
        Public Const MultiHeaderBand As String = "四"
        Public Const DetailsSplitBand As String = "五"
        Public Const SubtotalBand As String = "六"
        Public Const TitleTypeBand As String = "七"
        Public Const RowSplitBand As String = "八"
        ''' <summary>
        ''' Item names of a class's basic settings, in two pairs: an area (ItemArea, DataArea) and
        ''' the sheet that area lies on (ItemAreaSheetName, DataAreaSheetName). A lookup needs both
        ''' members of a pair to find the cells.
        ''' </summary>
        Public Const ItemArea As String = "ItemArea"
        Public Const ItemAreaSheetName As String = "ItemAreaSheetName"
        Public Const DataArea As String = "DataArea"
        Public Const DataAreaSheetName As String = "DataAreaSheetName"
    End Class

    Partial Friend NotInheritable Class ExcelImportRunner
        ''' <summary>
        ''' The workbook entry chosen in the list; SaveExcelItems reads the workbook name from its
        ''' ToString, so it must be set before StartTasks.
        ''' </summary>
        Public SelectedItem As DevComponents.DotNetBar.ListBoxItem
        ''' <summary>
        ''' Kept in fields so a caller can wait on both reads; each StartTasks call overwrites them,
        ''' so only the latest pair can be awaited.
        ''' </summary>
        Public ImportTask As Task
        Public FollowUpTask As Task

        ''' <summary>Starts reading the Excel items and the Word items side by side.</summary>
        Friend Sub StartTasks()
            ' Task.Run queues both methods on the thread pool at once, with no order between them;
            ' anything that needs both item sets must wait on both tasks.
            ImportTask = Task.Run(AddressOf SaveExcelItems)
            FollowUpTask = Task.Run(AddressOf SaveWordItems)
        End Sub

        ''' <summary>
        ''' Reads the report items of the selected workbook for the scheme and stores them under
        ''' the document's name, replacing those of an earlier run.
        ''' </summary>
        Friend Sub SaveExcelItems()
            ' When no report sets can be built, the method returns before touching the database,
            ' so items from an earlier run stay as they were.
            Dim sets As List(Of CExcelBaobiaoSet) = Owner.BuildReportSets(FangAnName)
            If sets Is Nothing Then Return
            Dim items As List(Of CSystem_Table.CJiaoyanExcelItem) = ReportValidation.FormulaReportService.ReadExcelItems(SelectedItem.ToString(), sets, SaveDataName2)
            Dim db As SqlSugarProvider = WordAddin.AppGlobals.SqlClient.GetConnection(ConfigDbUse)
            ' The delete runs before the insert so a rerun under the same name replaces the stored
            ' items instead of adding a second copy; the name is passed as the @FangAnName
            ' parameter through an anonymous object.
            db.Deleteable(Of CSystem_Table.CJiaoyanExcelItems_Data)().Where("FangAnName=@FangAnName", New With {.FangAnName = SaveDataName2}).ExecuteCommand()
            ' AS sends the rows to the table named here, whatever table CJiaoyanExcelItem maps to
            ' by default.
            db.Insertable(Of CSystem_Table.CJiaoyanExcelItem)(items).AS("JiaoyanExcelItems_Data").ExecuteCommand()
            db = Nothing
        End Sub
    End Class

    ''' <summary>
    ''' The getters below cast the Object to the pane and return one of its controls; any other type
    ''' throws InvalidCastException, and Nothing throws NullReferenceException on the member access.
    ''' </summary>
    Friend Shared Function GetSaveDataName(a As Object) As Object
        Return DirectCast(a, ADXWordTaskPane_JiaoyanResult).SaveDataName
    End Function

    Friend Shared Function GetFangAnNameSelect(a As Object) As Object
        Return DirectCast(a, ADXWordTaskPane_JiaoyanResult).FangAnNameSelect
    End Function

    Friend Shared Function GetEnableMenuItem(a As Object) As Object
        Return DirectCast(a, ADXWordTaskPane_JiaoyanResult).启用ToolStripMenuItem1
    End Function

    Friend Shared Function GetFormulaReport(a As Object) As Object
        Return DirectCast(a, ADXWordTaskPane_JiaoyanResult).FormulaReport
    End Function

    Friend Shared Function GetExplainFormulaOrArgumentReport(a As Object) As Object
        Return DirectCast(a, ADXWordTaskPane_JiaoyanResult).ExplainFormulaOrArgumentReport
    End Function

    Friend Shared Function GetSearchFormulaStr(a As Object) As Object
        Return DirectCast(a, ADXWordTaskPane_JiaoyanResult).SearchFormulaStr
    End Function

    Friend Shared Function GetComboBoxText(a As Object) As Object
        Return DirectCast(a, ComboBox).Text
    End Function

    ''' <summary>
    ''' ComboBox.ObjectCollection.Remove does nothing when the item isn't in the list.
    ''' </summary>
    Friend Shared Sub RemoveComboItem(a As Object, b As Object)
        DirectCast(a, ComboBox.ObjectCollection).Remove(b)
    End Sub

    Friend Shared Sub SetTextBoxText(a As Object, b As Object)
        DirectCast(a, Control).Text = DirectCast(b, String)
    End Sub

    Friend Shared Function IsToolStripMenuItemChecked(a As Object) As Boolean
        Return DirectCast(a, ToolStripMenuItem).Checked
    End Function

    ''' <summary>
    ''' A string of spaces such as "  " is not null or empty here, but IsStringWhiteSpace returns
    ''' True for it.
    ''' </summary>
    Friend Shared Function IsStringNullOrEmpty(a As Object) As Boolean
        Return String.IsNullOrEmpty(DirectCast(a, String))
    End Function

    Friend Shared Function IsStringWhiteSpace(a As Object) As Boolean
        Return String.IsNullOrWhiteSpace(DirectCast(a, String))
    End Function

    ''' <summary>
    ''' The comparison is ordinal and case-sensitive; two Nothing values count as equal.
    ''' </summary>
    Friend Shared Function StringEquals(a As Object, b As Object) As Boolean
        Return String.Equals(DirectCast(a, String), DirectCast(b, String))
    End Function

    ''' <summary>
    ''' Fills {0}, e.g. "Row {0}" with 3 gives "Row 3"; FormatStringTriple also fills {1}.
    ''' </summary>
    Friend Shared Function FormatStringPair(a As Object, b As Object) As Object
        Return String.Format(DirectCast(a, String), b)
    End Function

    Friend Shared Function FormatStringTriple(a As Object, b As Object, c As Object) As Object
        Return String.Format(DirectCast(a, String), b, c)
    End Function

    ''' <summary>
    ''' Uses the same runtime conversion as CStr.
    ''' </summary>
    Friend Shared Function ConvertToString(a As Object) As String
        Return Conversions.ToString(a)
    End Function

    ''' <summary>
    ''' Follows CInt rules: Nothing gives 0, and fractions round to even, so "2.5" gives 2 and "3.5"
    ''' gives 4.
    ''' </summary>
    Friend Shared Function ConvertToInt(a As Object) As Integer
        Return Conversions.ToInteger(a)
    End Function

    ''' <summary>
    ''' Stricter than ConvertToInt: "2.5" throws FormatException and Nothing throws
    ''' ArgumentNullException.
    ''' </summary>
    Friend Shared Function ParseStringToInt(a As Object) As Integer
        Return Integer.Parse(DirectCast(a, String))
    End Function

    ''' <summary>
    ''' start is 1-based and the result begins at start, dropping the earlier characters: replacing
    ''' "a" with "x" in "abcabc" from 3 with count -1 gives "cxbc". CompareMethod.Text matches
    ''' case-insensitively.
    ''' </summary>
    Friend Shared Function ReplaceString(text As Object, find As Object, replacement As Object, start As Integer, count As Integer, compare As CompareMethod) As Object
        Return Strings.Replace(DirectCast(text, String), DirectCast(find, String), DirectCast(replacement, String), start, count, compare)
    End Function

    ''' <summary>
    ''' Ordinal and case-sensitive, and it replaces every occurrence.
    ''' </summary>
    Friend Shared Function ReplaceStringText(a As Object, b As Object, c As Object) As String
        Return DirectCast(a, String).Replace(DirectCast(b, String), DirectCast(c, String))
    End Function

    ''' <summary>
    ''' A limit of -1 splits at every delimiter; with limit 2, "a,b,c" split on "," gives "a" and
    ''' "b,c".
    ''' </summary>
    Friend Shared Function SplitText(text As Object, delimiter As Object, limit As Integer, compare As CompareMethod) As Object
        Return Strings.Split(DirectCast(text, String), DirectCast(delimiter, String), limit, compare)
    End Function

    ''' <summary>
    ''' Resolves the member by name at run time; copyBack marks the arguments whose ByRef results
    ''' are written back into the arguments array.
    ''' </summary>
    Friend Shared Function LateGetProperty(instance As Object, type As System.Type, memberName As Object, arguments As Object(), argumentNames As String(), typeArguments As System.Type(), copyBack As Boolean()) As Object
        Return NewLateBinding.LateGet(instance, type, DirectCast(memberName, String), arguments, argumentNames, typeArguments, copyBack)
    End Function

    Friend Shared Function GetMySettings() As My.MySettings
        Return My.Settings
    End Function

    Friend Shared Function GetTableCalculateShowFormulaStyle(a As Object) As String
        Return DirectCast(a, My.MySettings).TableCalculateShowFormulaStyle
    End Function

    Friend Shared Function GetTableCalculateShowYiqiYongFormulas(a As Object) As Boolean
        Return DirectCast(a, My.MySettings).TableCalculateShowYiqiYongFormulas
    End Function

    Friend Shared Sub SetShowYiqiYongFormulas(a As Object, b As Boolean)
        DirectCast(a, My.MySettings).TableCalculateShowYiqiYongFormulas = b
    End Sub

    ''' <summary>
    ''' Looks the setting up by name, so an unknown name throws SettingsPropertyNotFoundException;
    ''' the value is kept only in memory until SaveSettings runs.
    ''' </summary>
    Friend Shared Sub SetSettingValue(a As Object, name As Object, value As Object)
        DirectCast(a, My.MySettings)(DirectCast(name, String)) = value
    End Sub

    ''' <summary>
    ''' Persists the current setting values, including those changed through the setters above.
    ''' </summary>
    Friend Shared Sub SaveSettings(a As Object)
        DirectCast(a, System.Configuration.ApplicationSettingsBase).Save()
    End Sub

    Friend Shared Sub SetFlag(name As Object, value As Boolean)
        ReportOptions.TaskPaneHelper.StoreTaskPaneVisibility(name, value)
    End Sub

    ''' <summary>
    ''' b is a configured connection id, such as ConfigDbUse for the check database.
    ''' </summary>
    Friend Shared Function GetSqlSugarConnection(a As Object, b As Object) As SqlSugarProvider
        Return DirectCast(a, SqlSugarClient).GetConnection(b)
    End Function

    ''' <summary>
    ''' Each delete runs the Deleteable it is given, with whatever Where it already carries, and
    ''' returns the number of rows removed.
    ''' </summary>
    Friend Shared Function DeleteExcelItems(a As Object) As Integer
        Return DirectCast(a, Deleteable(Of CSystem_Table.CJiaoyanExcelItems_Data)).ExecuteCommand()
    End Function

    Friend Shared Function DeleteWordItems(a As Object) As Integer
        Return DirectCast(a, Deleteable(Of CSystem_Table.CJiaoyanWordItems_Data)).ExecuteCommand()
    End Function

    Friend Shared Function DeleteResult(a As Object) As Integer
        Return DirectCast(a, Deleteable(Of CSystem_Table.CJiaoyanResult)).ExecuteCommand()
    End Function

    ''' <summary>
    ''' GetWordItemErrorCount and GetGroupNodeCount run the same code: the Count of any ICollection.
    ''' </summary>
    Friend Shared Function GetWordItemErrorCount(a As Object) As Integer
        Return DirectCast(a, System.Collections.ICollection).Count
    End Function

    Friend Shared Function GetGroupNodeCount(a As Object) As Integer
        Return DirectCast(a, System.Collections.ICollection).Count
    End Function

    ''' <summary>
    ''' These getters lead from a grid event to its cell, then to the cell's row and band, or to the
    ''' cell's row index.
    ''' </summary>
    Friend Shared Function GetCellEventArgsCell(a As Object) As Object
        Return DirectCast(a, Reporting.CellEventArgs).Cell
    End Function

    Friend Shared Function GetCellOwningRow(a As Object) As Object
        Return DirectCast(a, Reporting.Cell).OwningRow
    End Function

    Friend Shared Function GetRowBand(a As Object) As Reporting.Band
        Return DirectCast(a, Reporting.Row).Band
    End Function

    Friend Shared Function GetCellRowIndex(a As Object) As Integer
        Return DirectCast(a, Reporting.Cell).RowIndex
    End Function

    ''' <summary>
    ''' Returns what the report's Cells indexer gives for that position; GetCellValue reads the
    ''' Value of a cell.
    ''' </summary>
    Friend Shared Function GetReportCellValue(a As Object, row As Integer, col As Integer) As Object
        Return DirectCast(a, Reporting.Report).Cells(row, col)
    End Function

    Friend Shared Function GetCellValue(a As Object) As Object
        Return DirectCast(a, Reporting.Cell).Value
    End Function

    Friend Shared Sub OpenGyrFile2(a As Object, b As Object)
        DirectCast(a, Reporting.Report).OpenGyrFile(DirectCast(b, String))
    End Sub

    Friend Shared Sub DataBindReport(a As Object, b As Object)
        DirectCast(a, Reporting.Report).DataBind(b)
    End Sub

    Friend Shared Sub ExpandReportGroup(a As Object, level As Integer, expanded As Boolean)
        DirectCast(a, Reporting.Report).ExpandedGroup(level, expanded)
    End Sub

    ''' <summary>Writes the grid back to the table it was bound from (BindObjtoReport keeps the connection).</summary>
    Friend Shared Sub SaveSqlitToDatabase(a As Object)
        DirectCast(a, Reporting.Report).SaveToSqlite()
    End Sub

    ''' <summary>Removes the row of the grid's current cell.</summary>
    Friend Shared Sub DeleteReportRows(a As Object)
        Dim report As Reporting.Report = DirectCast(a, Reporting.Report)
        ' Without a current cell nothing happens; only the current cell's row is removed, whatever
        ' else is selected.
        If report.CurrentCell IsNot Nothing Then report.RemoveRow(report.CurrentCell.RowIndex)
    End Sub

    Friend Shared Sub BindObjectToReport(a As Object, connection As Object, sql As Object, updateTable As Object)
        ' The connection, query and update table are cast to String; the update table is where
        ' SaveSqlitToDatabase later writes.
        CToolUtils.BindObjtoReport(DirectCast(a, Reporting.Report), DirectCast(connection, String), DirectCast(sql, String), DirectCast(updateTable, String))
    End Sub

    Friend Shared Function GetSqliteConnectionString() As String
        Return Pelrevan.Tools.CSqlconfig.Sqlite_JiaoyanSetConnstr
    End Function

    ''' <summary>Marks an edited row of a grid.</summary>
    Friend Shared Sub SetRowColor(a As Object)
        ' Sets every cell of the row; nothing in this method resets the colour.
        For Each cell As Reporting.Cell In DirectCast(a, Reporting.Row).Cells
            cell.BackColor = System.Drawing.Color.LightYellow
        Next
    End Sub

    ''' <summary>The Word table of the formula's first item (-1 when none), as the formula grid shows it.</summary>
    Friend Shared Function DispatchCall(formula As Object, fangAnName As Object) As Object
        ' Forwards both arguments unchanged to ResolveWordValue.
        Return ReportValidation.FormulaReportService.ResolveWordValue(formula, fangAnName)
    End Function

    Friend Shared Sub AddWordRangeComment(a As Object, b As Object)
        Dim range As Microsoft.Office.Interop.Word.Range = DirectCast(a, Microsoft.Office.Interop.Word.Range)
        ' The comment is anchored to the whole range, so it spans all the text the range covers.
        range.Comments.Add(range, DirectCast(b, String))
    End Sub

    Friend Shared Function GetWordActiveDocument(a As Object) As Object
        Return DirectCast(a, Microsoft.Office.Interop.Word.Application).ActiveDocument
    End Function

    Friend Shared Function GetDocumentTables(a As Object) As Object
        Return DirectCast(a, Microsoft.Office.Interop.Word.Document).Tables
    End Function

    Friend Shared Function GetTableAt(a As Object, b As Integer) As Object
        ' Word collections are 1-based: index 1 is the document's first table, and an index beyond
        ' Count throws.
        Return DirectCast(a, Microsoft.Office.Interop.Word.Tables).Item(b)
    End Function

    Friend Shared Function GetTableCell(a As Object, row As Integer, col As Integer) As Object
        ' Row and column are 1-based; in tables with merged cells a position can have no cell, and
        ' the call then throws.
        Return DirectCast(a, Microsoft.Office.Interop.Word.Table).Cell(row, col)
    End Function

    Friend Shared Function GetWordCellRange(a As Object) As Object
        Return DirectCast(a, Microsoft.Office.Interop.Word.Cell).Range
    End Function

    Friend Shared Sub SelectRange(a As Object)
        ' Moves the document's selection to the range.
        DirectCast(a, Microsoft.Office.Interop.Word.Range).Select()
    End Sub
    ''' <summary>
    ''' Builds the pane (its designer file declares the controls but lost their creation): the
    ''' tool bar, the navigation pane with the results page and the settings page (tabs 报告模板,
    ''' 校验批注, 校验结果), the dock bar with the Excel, Word and search grids, and the grids'
    ''' context menu. Texts the code compares come from the same hidden lookups the code uses.
    ''' </summary>
    Private Sub InitializeComponent()
        Me._components = New System.ComponentModel.Container()
        Me.StyleManager1 = New DevComponents.DotNetBar.StyleManager(Me._components)
        Me.DotNetBarManager1 = New DevComponents.DotNetBar.DotNetBarManager(Me._components)
        Me.DockSite1 = New DevComponents.DotNetBar.DockSite() : Me.DockSite2 = New DevComponents.DotNetBar.DockSite()
        Me.DockSite3 = New DevComponents.DotNetBar.DockSite() : Me.DockSite4 = New DevComponents.DotNetBar.DockSite()
        Me.DockSite5 = New DevComponents.DotNetBar.DockSite() : Me.DockSite6 = New DevComponents.DotNetBar.DockSite()
        Me.DockSite7 = New DevComponents.DotNetBar.DockSite() : Me.DockSite8 = New DevComponents.DotNetBar.DockSite()
        Me.DotNetBarManager1.BottomDockSite = Me.DockSite4 : Me.DotNetBarManager1.LeftDockSite = Me.DockSite1
        Me.DotNetBarManager1.RightDockSite = Me.DockSite2 : Me.DotNetBarManager1.TopDockSite = Me.DockSite3
        Me.DotNetBarManager1.ToolbarBottomDockSite = Me.DockSite8 : Me.DotNetBarManager1.ToolbarLeftDockSite = Me.DockSite5
        Me.DotNetBarManager1.ToolbarRightDockSite = Me.DockSite6 : Me.DotNetBarManager1.ToolbarTopDockSite = Me.DockSite7

        ' Tool bar
        Me.Bar1 = New DevComponents.DotNetBar.Bar()
        Me.StartJiaoYan = New DevComponents.DotNetBar.ButtonItem("StartJiaoYan", "校验")
        Me.CheckTableTitleOnly = New DevComponents.DotNetBar.ButtonItem("CheckTableTitleOnly", "表格标题")
        Me.HaveErroinfo = New DevComponents.DotNetBar.ButtonItem("HaveErroinfo", "错误信息")
        Me.OutToExcel = New DevComponents.DotNetBar.ButtonItem("OutToExcel", "导出")
        Me.Save = New DevComponents.DotNetBar.ButtonItem("Save", "保存")
        Me.AddRow = New DevComponents.DotNetBar.ButtonItem("AddRow", "添加行")
        Me.DeleteRow = New DevComponents.DotNetBar.ButtonItem("DeleteRow", "删除行")
        Me.CreateExcelItems = New DevComponents.DotNetBar.ButtonItem("CreateExcelItems", "Excel项目")
        Me.CreateWordItems = New DevComponents.DotNetBar.ButtonItem("CreateWordItems", "Word项目")
        Me.AutoCreateFormulas = New DevComponents.DotNetBar.ButtonItem("AutoCreateFormulas", "生成公式")
        Me.LabelItem1 = New DevComponents.DotNetBar.LabelItem()
        Me.Bar1.Dock = DockStyle.Top
        Me.Bar1.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.StartJiaoYan, Me.CheckTableTitleOnly, Me.HaveErroinfo, Me.OutToExcel, Me.LabelItem1, Me.Save, Me.AddRow, Me.DeleteRow, Me.CreateExcelItems, Me.CreateWordItems, Me.AutoCreateFormulas})

        ' Context menu of the grids
        Me.ContextMenuStrip1 = New ContextMenuStrip(Me._components)
        Me.展开ToolStripMenuItem = New ToolStripMenuItem(CStr(ResourceLookup.ResourceStrings.BoxInt(58508)))
        Me.收缩ToolStripMenuItem = New ToolStripMenuItem(CStr(ResourceLookup.ResourceStrings.BoxInt(58468)))
        Me.批注ToolStripMenuItem = New ToolStripMenuItem(CStr(ResourceLookup.ResourceStrings.BoxInt(58574)))
        Me.错误ToolStripMenuItem = New ToolStripMenuItem(CStr(ResourceLookup.ResourceStrings.BoxInt(13264))) With {.CheckOnClick = True}
        Me.筛选ToolStripMenuItem = New ToolStripMenuItem("筛选")
        Me.自动公式ToolStripMenuItem = New ToolStripMenuItem("自动公式")
        Me.特殊公式ToolStripMenuItem = New ToolStripMenuItem("特殊公式")
        Me.自定义公式ToolStripMenuItem = New ToolStripMenuItem("自定义公式")
        Me.全部ToolStripMenuItem = New ToolStripMenuItem(CStr(ResourceLookup.ResourceStrings.BoxInt(66272)))
        Me.启用ToolStripMenuItem1 = New ToolStripMenuItem("启用") With {.CheckOnClick = True}
        Me.ToolStripSeparator1 = New ToolStripSeparator()
        Me.筛选ToolStripMenuItem.DropDownItems.AddRange(New ToolStripItem() {Me.自动公式ToolStripMenuItem, Me.特殊公式ToolStripMenuItem, Me.自定义公式ToolStripMenuItem, Me.全部ToolStripMenuItem, Me.ToolStripSeparator1, Me.启用ToolStripMenuItem1})
        Me.ContextMenuStrip1.Items.AddRange(New ToolStripItem() {Me.展开ToolStripMenuItem, Me.收缩ToolStripMenuItem, Me.批注ToolStripMenuItem, Me.错误ToolStripMenuItem, Me.筛选ToolStripMenuItem})

        ' Results page: the check grid, its note and the saved results
        Me.JiaoyanReport = New Reporting.Report() With {.Dock = DockStyle.Fill, .ContextMenuStrip = Me.ContextMenuStrip1}
        Me.ExpandableSplitter3 = New DevComponents.DotNetBar.ExpandableSplitter() With {.Dock = DockStyle.Bottom}
        Me.JianyanNoteText = New DevComponents.DotNetBar.Controls.TextBoxX() With {.Dock = DockStyle.Bottom, .Multiline = True, .Height = 60}
        Me.LabelX6 = New DevComponents.DotNetBar.LabelX() With {.Text = "结果", .AutoSize = True}
        Me.SaveDataName = New ComboBox() With {.Dock = DockStyle.Fill}
        Me.DeleteSaveName = New DevComponents.DotNetBar.ButtonX() With {.Text = "删除", .AutoSize = True}
        Me.TableLayoutPanel3 = New TableLayoutPanel() With {.Dock = DockStyle.Top, .ColumnCount = 3, .RowCount = 1, .Height = 30}
        Me.TableLayoutPanel3.ColumnStyles.Add(New ColumnStyle(SizeType.AutoSize))
        Me.TableLayoutPanel3.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 100.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New ColumnStyle(SizeType.AutoSize))
        Me.TableLayoutPanel3.Controls.Add(Me.LabelX6, 0, 0) : Me.TableLayoutPanel3.Controls.Add(Me.SaveDataName, 1, 0) : Me.TableLayoutPanel3.Controls.Add(Me.DeleteSaveName, 2, 0)
        Me.JiaoyanPanel = New DevComponents.DotNetBar.NavigationPanePanel() With {.Name = "NavigationPanePanel2", .Dock = DockStyle.Fill}
        Me.JiaoyanPanel.Controls.AddRange(New Control() {Me.JiaoyanReport, Me.ExpandableSplitter3, Me.JianyanNoteText, Me.TableLayoutPanel3})

        ' Settings page, tab 报告模板: scheme, workbook list and the three setting grids
        Me.LabelX3 = New DevComponents.DotNetBar.LabelX() With {.Text = "方案", .AutoSize = True}
        Me.FangAnNameSelect = New ComboBox() With {.Dock = DockStyle.Fill}
        Me.AddNewFangAn = New DevComponents.DotNetBar.ButtonX() With {.Text = "新建", .AutoSize = True}
        Me.DeleteFangan = New DevComponents.DotNetBar.ButtonX() With {.Text = "删除", .AutoSize = True}
        Me.TableLayoutPanel1 = New TableLayoutPanel() With {.Dock = DockStyle.Top, .ColumnCount = 4, .RowCount = 1, .Height = 30}
        Me.TableLayoutPanel1.ColumnStyles.Add(New ColumnStyle(SizeType.AutoSize))
        Me.TableLayoutPanel1.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New ColumnStyle(SizeType.AutoSize))
        Me.TableLayoutPanel1.ColumnStyles.Add(New ColumnStyle(SizeType.AutoSize))
        Me.TableLayoutPanel1.Controls.Add(Me.LabelX3, 0, 0) : Me.TableLayoutPanel1.Controls.Add(Me.FangAnNameSelect, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.AddNewFangAn, 2, 0) : Me.TableLayoutPanel1.Controls.Add(Me.DeleteFangan, 3, 0)
        Me.ExcelListLabel = New DevComponents.DotNetBar.LabelX() With {.Text = "Excel", .AutoSize = True}
        Me.ExcelListBox = New DevComponents.DotNetBar.ListBoxAdv() With {.Dock = DockStyle.Fill}
        Me.LabelX4 = New DevComponents.DotNetBar.LabelX() With {.Text = "基础设置", .AutoSize = True}
        Me.BasicSet = New Reporting.Report() With {.Dock = DockStyle.Fill}
        Me.LabelX5 = New DevComponents.DotNetBar.LabelX() With {.Text = "时点对应", .AutoSize = True}
        Me.Shidianduiying = New Reporting.Report() With {.Dock = DockStyle.Fill}
        Me.LabelX7 = New DevComponents.DotNetBar.LabelX() With {.Text = "行项目", .AutoSize = True}
        Me.RowItems = New Reporting.Report() With {.Dock = DockStyle.Fill}
        Me.StepOne = New TableLayoutPanel() With {.Dock = DockStyle.Fill, .ColumnCount = 1, .RowCount = 8}
        Me.StepOne.Controls.AddRange(New Control() {Me.ExcelListLabel, Me.ExcelListBox, Me.LabelX4, Me.BasicSet, Me.LabelX5, Me.Shidianduiying, Me.LabelX7, Me.RowItems})
        Me.TabControl1 = New DevComponents.DotNetBar.TabControl() With {.Dock = DockStyle.Fill}
        Me.TabItem1 = New DevComponents.DotNetBar.TabItem(Me._components) With {.Name = "TabItem1"}
        Me.TabControlPanel1 = New DevComponents.DotNetBar.TabControlPanel() With {.TabItem = Me.TabItem1}
        Me.TabItem1.Text = "报告模板"
        Me.TabControlPanel1.Controls.Add(Me.StepOne)

        ' Settings page, tab 校验批注: the formula grid, its note and the formula editor
        Me.FormulaReport = New Reporting.Report() With {.Dock = DockStyle.Fill, .ContextMenuStrip = Me.ContextMenuStrip1}
        Me.ExpandableSplitter1 = New DevComponents.DotNetBar.ExpandableSplitter() With {.Dock = DockStyle.Bottom}
        Me.FormulaNoteTextBox = New DevComponents.DotNetBar.Controls.TextBoxX() With {.Dock = DockStyle.Bottom, .Multiline = True, .Height = 60}
        Me.LabelX8 = New DevComponents.DotNetBar.LabelX() With {.Text = "序号/科目", .AutoSize = True}
        Me.ItemIndex = New DevComponents.DotNetBar.Controls.TextBoxX() With {.Dock = DockStyle.Fill}
        Me.FormulaCustomAccount = New DevComponents.DotNetBar.Controls.TextBoxX() With {.Dock = DockStyle.Fill}
        Me.LabelX10 = New DevComponents.DotNetBar.LabelX() With {.Text = "公式", .AutoSize = True}
        Me.AddFormulaText = New DevComponents.DotNetBar.Controls.TextBoxX() With {.Dock = DockStyle.Fill}
        Me.LabelX11 = New DevComponents.DotNetBar.LabelX() With {.Text = "公式说明", .AutoSize = True}
        Me.AddFormula_FormulaString = New DevComponents.DotNetBar.Controls.TextBoxX() With {.Dock = DockStyle.Fill}
        Me.JiaButton = New DevComponents.DotNetBar.ButtonX() With {.Text = "+", .Width = 28}
        Me.JianButton = New DevComponents.DotNetBar.ButtonX() With {.Text = "-", .Width = 28}
        Me.ChengButton = New DevComponents.DotNetBar.ButtonX() With {.Text = "*", .Width = 28}
        Me.ChuButton = New DevComponents.DotNetBar.ButtonX() With {.Text = "/", .Width = 28}
        Me.DengButton = New DevComponents.DotNetBar.ButtonX() With {.Text = "==", .Width = 28}
        Me.DaYuButton = New DevComponents.DotNetBar.ButtonX() With {.Text = ">", .Width = 28}
        Me.XiaoYuButton = New DevComponents.DotNetBar.ButtonX() With {.Text = "<", .Width = 28}
        Me.DaandDengButton = New DevComponents.DotNetBar.ButtonX() With {.Text = ">=", .Width = 28}
        Me.XiaAndDengButton = New DevComponents.DotNetBar.ButtonX() With {.Text = "<=", .Width = 28}
        Me.KuoHaoButton = New DevComponents.DotNetBar.ButtonX() With {.Text = "()", .Width = 28}
        Me.Panel2 = New Panel() With {.Dock = DockStyle.Fill, .Height = 30}
        Dim operatorButtons As Control() = {Me.JiaButton, Me.JianButton, Me.ChengButton, Me.ChuButton, Me.DengButton, Me.DaYuButton, Me.XiaoYuButton, Me.DaandDengButton, Me.XiaAndDengButton, Me.KuoHaoButton}
        For i As Integer = 0 To operatorButtons.Length - 1
            operatorButtons(i).Left = i * 30
            Me.Panel2.Controls.Add(operatorButtons(i))
        Next
        Me.TableLayoutPanel2 = New TableLayoutPanel() With {.Dock = DockStyle.Fill, .ColumnCount = 3, .RowCount = 4}
        Me.TableLayoutPanel2.Controls.Add(Me.LabelX8, 0, 0) : Me.TableLayoutPanel2.Controls.Add(Me.ItemIndex, 1, 0) : Me.TableLayoutPanel2.Controls.Add(Me.FormulaCustomAccount, 2, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.LabelX10, 0, 1) : Me.TableLayoutPanel2.Controls.Add(Me.AddFormulaText, 1, 1) : Me.TableLayoutPanel2.SetColumnSpan(Me.AddFormulaText, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.LabelX11, 0, 2) : Me.TableLayoutPanel2.Controls.Add(Me.AddFormula_FormulaString, 1, 2) : Me.TableLayoutPanel2.SetColumnSpan(Me.AddFormula_FormulaString, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.Panel2, 0, 3) : Me.TableLayoutPanel2.SetColumnSpan(Me.Panel2, 3)
        Me.ExpandablePanel1 = New DevComponents.DotNetBar.ExpandablePanel() With {.Dock = DockStyle.Top, .Height = 150, .TitleText = "编辑公式"}
        Me.ExpandablePanel1.Controls.Add(Me.TableLayoutPanel2)
        Me.TabItem2 = New DevComponents.DotNetBar.TabItem(Me._components) With {.Name = "TabItem2"}
        Me.TabControlPanel2 = New DevComponents.DotNetBar.TabControlPanel() With {.TabItem = Me.TabItem2}
        Me.TabItem2.Text = "校验批注"
        Me.TabControlPanel2.Controls.AddRange(New Control() {Me.FormulaReport, Me.ExpandableSplitter1, Me.FormulaNoteTextBox, Me.ExpandablePanel1})

        ' Settings page, tab 校验结果: the special items
        Me.SpecialItemReport = New Reporting.Report() With {.Dock = DockStyle.Fill}
        Me.TabItem3 = New DevComponents.DotNetBar.TabItem(Me._components) With {.Name = "TabItem3"}
        Me.TabControlPanel3 = New DevComponents.DotNetBar.TabControlPanel() With {.TabItem = Me.TabItem3}
        Me.TabItem3.Text = "校验结果"
        Me.TabControlPanel3.Controls.Add(Me.SpecialItemReport)
        Me.TabControl1.Controls.AddRange(New Control() {Me.TabControlPanel1, Me.TabControlPanel2, Me.TabControlPanel3})
        Me.JiaoYanSetPanel = New DevComponents.DotNetBar.NavigationPanePanel() With {.Name = "NavigationPanePanel1", .Dock = DockStyle.Fill}
        Me.JiaoYanSetPanel.Controls.AddRange(New Control() {Me.TabControl1, Me.TableLayoutPanel1})

        ' Navigation pane: a button per page
        Me.SetButton = New DevComponents.DotNetBar.ButtonItem("SetButton", "校验设置")
        Me.VerificationItem = New DevComponents.DotNetBar.ButtonItem("VerificationItem", "校验结果")
        Me.JiaoYanSetPanel.ParentItem = Me.SetButton
        Me.JiaoyanPanel.ParentItem = Me.VerificationItem
        Me.NavigationPane1 = New DevComponents.DotNetBar.NavigationPane() With {.Dock = DockStyle.Fill}
        Me.NavigationPane1.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.SetButton, Me.VerificationItem})
        Me.NavigationPane1.Controls.Add(Me.JiaoYanSetPanel)
        Me.NavigationPane1.Controls.Add(Me.JiaoyanPanel)

        ' Dock bar: the Excel items, the Word items and the formula search
        Me.Excelitems = New Reporting.Report() With {.Dock = DockStyle.Fill, .ContextMenuStrip = Me.ContextMenuStrip1}
        Me.PanelDockContainer1 = New DevComponents.DotNetBar.PanelDockContainer() With {.Dock = DockStyle.Fill}
        Me.PanelDockContainer1.Controls.Add(Me.Excelitems)
        Me.WordItems = New Reporting.Report() With {.Dock = DockStyle.Fill, .ContextMenuStrip = Me.ContextMenuStrip1}
        Me.ExpandableSplitter2 = New DevComponents.DotNetBar.ExpandableSplitter() With {.Dock = DockStyle.Bottom}
        Me.WordItemsNoteTextBox = New DevComponents.DotNetBar.Controls.TextBoxX() With {.Dock = DockStyle.Bottom, .Multiline = True, .Height = 60}
        Me.PanelDockContainer2 = New DevComponents.DotNetBar.PanelDockContainer() With {.Dock = DockStyle.Fill}
        Me.PanelDockContainer2.Controls.AddRange(New Control() {Me.WordItems, Me.ExpandableSplitter2, Me.WordItemsNoteTextBox})
        Me.SearchTextBox = New DevComponents.DotNetBar.Controls.TextBoxX() With {.Dock = DockStyle.Top}
        Me.ArgumentAllFormulaReport = New Reporting.Report() With {.Dock = DockStyle.Top, .Height = 200}
        Me.ExpandableSplitter4 = New DevComponents.DotNetBar.ExpandableSplitter() With {.Dock = DockStyle.Top}
        Me.ExplainFormulaOrArgumentReport = New Reporting.Report() With {.Dock = DockStyle.Fill}
        Me.ExpandableSplitter5 = New DevComponents.DotNetBar.ExpandableSplitter() With {.Dock = DockStyle.Bottom}
        Me.SearchFormulaStr = New DevComponents.DotNetBar.Controls.TextBoxX() With {.Dock = DockStyle.Bottom, .Multiline = True, .Height = 60}
        Me.PanelDockContainer3 = New DevComponents.DotNetBar.PanelDockContainer() With {.Dock = DockStyle.Fill}
        Me.PanelDockContainer3.Controls.AddRange(New Control() {Me.ExplainFormulaOrArgumentReport, Me.ExpandableSplitter4, Me.ArgumentAllFormulaReport, Me.SearchTextBox, Me.ExpandableSplitter5, Me.SearchFormulaStr})
        Me.ExcelContainerItem = New DevComponents.DotNetBar.DockContainerItem("ExcelContainerItem", "Excel") With {.Control = Me.PanelDockContainer1}
        Me.WordContainerItem = New DevComponents.DotNetBar.DockContainerItem("WordContainerItem", "Word") With {.Control = Me.PanelDockContainer2}
        Me.SearchDockContainerItem = New DevComponents.DotNetBar.DockContainerItem("SearchDockContainerItem", "搜索") With {.Control = Me.PanelDockContainer3}
        Me.Bar3 = New DevComponents.DotNetBar.Bar() With {.Dock = DockStyle.Bottom}
        Me.Bar3.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.ExcelContainerItem, Me.WordContainerItem, Me.SearchDockContainerItem})
        Me.DockSite4.Dock = DockStyle.Bottom
        Me.DockSite4.Height = 260
        Me.DockSite4.Controls.AddRange(New Control() {Me.PanelDockContainer3, Me.PanelDockContainer2, Me.PanelDockContainer1, Me.Bar3})

        ' The pane
        Me.Controls.AddRange(New Control() {Me.NavigationPane1, Me.DockSite4, Me.Bar1})
        Me.Name = "ADXWordTaskPane_JiaoyanResult"
        Me.Text = "校验"
    End Sub

End Class
