Imports System.IO
Imports System.Reflection
Imports System.Text.RegularExpressions
Imports SqlSugar
Imports MSWord = Microsoft.Office.Interop.Word

' The members of FFormat_ParFormatCustomSet that its code calls and no file declared: the
' accessors of its controls, the late-bound wrappers its rebuilt code calls unqualified (in the
' shape of WordAutomation/WordInteropHelpers.vb), and the few steps of the form itself.
Partial Public Class FFormat_ParFormatCustomSet
    Inherits DevComponents.DotNetBar.Office2007Form

#Region "Control fields"
    ''' <summary>
    ''' These accessors hand each control to the rest of the class typed as Object. The callers then
    ''' reach its members through the late-bound wrappers below, so a control of the wrong kind
    ''' fails only at run time, when the member is used.
    ''' </summary>
    Private Shared Function ReadTip(f As FFormat_ParFormatCustomSet) As Object
        Return f.Tip
    End Function
    Private Shared Function GetChineseFontName(f As FFormat_ParFormatCustomSet) As Object
        Return f.ChineseFont
    End Function
    Private Shared Function GetEnglishFontName(f As FFormat_ParFormatCustomSet) As Object
        Return f.EnglishFont
    End Function
    Private Shared Function GetFontSizeValue(f As FFormat_ParFormatCustomSet) As Object
        Return f.FontSize
    End Function
    Private Shared Function GetFontBoldValue(f As FFormat_ParFormatCustomSet) As Object
        Return f.FontBold
    End Function
    Private Shared Function GetTextAlignmentValue(f As FFormat_ParFormatCustomSet) As Object
        Return f.TextAligment
    End Function
    Private Shared Function GetIndentCharValue(f As FFormat_ParFormatCustomSet) As Object
        Return f.indentChar
    End Function
    Private Shared Function GetFirstIndentCharValue(f As FFormat_ParFormatCustomSet) As Object
        Return f.FirstIndentChar
    End Function
    Private Shared Function GetSpaceCharValue(f As FFormat_ParFormatCustomSet) As Object
        Return f.SpaceChar
    End Function
    Private Shared Function GetLineSpacingRuleValue(f As FFormat_ParFormatCustomSet) As Object
        Return f.LineSpacingRule
    End Function
    Private Shared Function GetLineSpacingCharacter(f As FFormat_ParFormatCustomSet) As Object
        Return f.LineSpacingChar
    End Function
    Private Shared Function GetListNumberStyleValue(f As FFormat_ParFormatCustomSet) As Object
        Return f.ListNumberStyle
    End Function
    Private Shared Function GetAliGridValue(f As FFormat_ParFormatCustomSet) As Object
        Return f.AliGrid
    End Function
    Private Shared Function GetSelectAllLevelValue(f As FFormat_ParFormatCustomSet) As Object
        Return f.SelectAllLevel
    End Function
    Private Shared Function GetTitleLevelValue(f As FFormat_ParFormatCustomSet) As Object
        Return f.TitleLevel
    End Function
    ''' <summary>
    ''' This returns the tray icon. OpenWordDocument casts it to NotifyIcon and shows its
    ''' missing-file warning through it.
    ''' </summary>
    Private Shared Function GetDefaultFormatValue(f As FFormat_ParFormatCustomSet) As Object
        Return f.TrayIcon
    End Function
    Private Shared Function ReadLeftIndent(f As FFormat_ParFormatCustomSet) As Object
        Return f.LeftIndent
    End Function
    Private Shared Function ReadRightIndent(f As FFormat_ParFormatCustomSet) As Object
        Return f.RightIndent
    End Function
    Private Shared Function ReadFirstLineIndent(f As FFormat_ParFormatCustomSet) As Object
        Return f.FirstLineIndent
    End Function
    Private Shared Function ReadSpaceBefore(f As FFormat_ParFormatCustomSet) As Object
        Return f.SpaceBefore
    End Function
    Private Shared Function ReadSpaceAfter(f As FFormat_ParFormatCustomSet) As Object
        Return f.SpaceAfter
    End Function
    Private Shared Function ReadLineSpacing(f As FFormat_ParFormatCustomSet) As Object
        Return f.LineSpacing
    End Function
    Private Shared Function ReadTopMargin(f As FFormat_ParFormatCustomSet) As Object
        Return f.TopMargin
    End Function
    Private Shared Function ReadBottomMargin(f As FFormat_ParFormatCustomSet) As Object
        Return f.BottomMargin
    End Function
    Private Shared Function ReadLeftMargin(f As FFormat_ParFormatCustomSet) As Object
        Return f.LeftMargin
    End Function
    Private Shared Function ReadRightMargin(f As FFormat_ParFormatCustomSet) As Object
        Return f.RightMargin
    End Function
    Private Shared Function ReadHeaderDistance(f As FFormat_ParFormatCustomSet) As Object
        Return f.HeaderDistance
    End Function
    Private Shared Function ReadFooterDistance(f As FFormat_ParFormatCustomSet) As Object
        Return f.FooterDistance
    End Function
    Private Shared Function ReadPicPath(f As FFormat_ParFormatCustomSet) As Object
        Return f.PicPath
    End Function
    Private Shared Function ReadStyleName(f As FFormat_ParFormatCustomSet) As Object
        Return f.StyleName
    End Function
    Private Shared Function ReadListNumReport(f As FFormat_ParFormatCustomSet) As Object
        Return f.ListNumReport
    End Function
#End Region

#Region "Control wrappers"
    ''' <summary>
    ''' Each wrapper from here down binds late: a member that the passed object lacks raises
    ''' MissingMemberException when the call runs, not when the code is compiled.
    ''' </summary>
    Private Shared Function GetComboBoxText(a As Object) As Object
        Return a.Text
    End Function
    Private Shared Sub SetComboBoxText(a As Object, b As Object)
        a.Text = b
    End Sub
    Private Shared Function GetComboBoxSelectedIndex(a As Object) As Integer
        Return a.SelectedIndex
    End Function
    Private Shared Sub SetComboBoxSelectedIndex(a As Object, b As Integer)
        a.SelectedIndex = b
    End Sub
    Private Shared Sub SetComboBoxDataSource(a As Object, b As Object)
        a.DataSource = b
    End Sub
    Private Shared Sub SetListDisplayMember(a As Object, b As Object)
        a.DisplayMember = b
    End Sub
    Private Shared Sub SetListValueMember(a As Object, b As Object)
        a.ValueMember = b
    End Sub
    Private Shared Function GetListControlSelectedValue(a As Object) As Object
        Return a.SelectedValue
    End Function
    ''' <summary>
    ''' The late-bound Checked value is converted to Boolean on return. SaveParFormat then turns it
    ''' into -1 or 0 with CInt.
    ''' </summary>
    Private Shared Function GetCheckBoxChecked(a As Object) As Boolean
        Return a.Checked
    End Function
    Private Shared Sub SetCheckBoxChecked(a As Object, b As Boolean)
        a.Checked = b
    End Sub
    ''' <summary>
    ''' A blank input whose Value cannot convert to Double throws here, and SaveParFormat's catch
    ''' turns that into a message box.
    ''' </summary>
    Private Shared Function GetDoubleInputValue(a As Object) As Double
        Return a.Value
    End Function
    Private Shared Sub SetDoubleInputValue(a As Object, b As Double)
        a.Value = b
    End Sub
    Private Shared Sub SetDoubleInputText(a As Object, b As Object)
        a.Text = b
    End Sub
    Private Shared Function GetLabelXText(a As Object) As Object
        Return a.Text
    End Function
    Private Shared Function GetCheckedListBoxItems(a As Object) As Object
        Return a.Items
    End Function
    ''' <summary>
    ''' SetItemsEnabled passes its Byte loop counter, which widens to this Integer index without
    ''' loss.
    ''' </summary>
    Private Shared Sub SetCheckedListBoxItemChecked(a As Object, index As Integer, value As Boolean)
        a.SetItemChecked(index, value)
    End Sub
    Private Shared Function GetListBoxItemCount(items As Object) As Integer
        Return items.Count
    End Function
    Private Shared Function GetListBoxItem(items As Object, index As Integer) As Object
        Return items(index)
    End Function
    Private Shared Function GetListBoxSelectedItem(a As Object) As Object
        Return a.SelectedItem
    End Function
    ''' <summary>
    ''' OnFormLoad2 and OnApplyClick store this index as text in _emptyPrefixItems(2). OnApplyClick
    ''' only saves when that stored value is greater than -1.
    ''' </summary>
    Private Shared Function GetListBoxSelectedIndex(a As Object) As Integer
        Return a.SelectedIndex
    End Function
    Private Shared Sub SetListBoxSelectedIndex(a As Object, b As Integer)
        a.SelectedIndex = b
    End Sub
    Private Shared Function GetToolStripControlHostText(a As Object) As Object
        Return a.Text
    End Function
    Private Shared Function GetToolStripItemTag(a As Object) As Object
        Return a.Tag
    End Function
    Private Shared Sub SetToolStripItemTag(a As Object, b As Object)
        a.Tag = b
    End Sub
    Private Shared Sub WriteToolStripItemToolTipText(a As Object, b As Object)
        a.ToolTipText = b
    End Sub
    Private Shared Sub SetToolStripItemBackgroundImage(a As Object, b As Object)
        a.BackgroundImage = b
    End Sub
    ''' <summary>
    ''' DirectCast throws InvalidCastException unless the control really is a Reporting.Report.
    ''' UpdateStatusBar passes the list-number grid here.
    ''' </summary>
    Private Shared Sub BindObjectToReport(report As Object, data As Object)
        DirectCast(report, Reporting.Report).DataBind(data)
    End Sub
#End Region

#Region "Data, text and file wrappers"
    Private Shared Function GetDataTableColumns(a As Object) As Object
        Return DirectCast(a, DataTable).Columns
    End Function
    Private Shared Function GetDataTableRows(a As Object) As Object
        Return DirectCast(a, DataTable).Rows
    End Function
    Private Shared Sub AddDataColumnRange(cols As Object, b As DataColumn())
        DirectCast(cols, DataColumnCollection).AddRange(b)
    End Sub
    Private Shared Sub AddDataRow(rows As Object, values As Object())
        DirectCast(rows, DataRowCollection).Add(values)
    End Sub
    Private Shared Function GetDataRowCount(rows As Object) As Integer
        Return DirectCast(rows, DataRowCollection).Count
    End Function
    Private Shared Function GetDataRowAt(rows As Object, index As Integer) As DataRow
        Return DirectCast(rows, DataRowCollection)(index)
    End Function
    Private Shared Function GetDataRowValue(row As Object, column As Object) As Object
        ' The column is converted to a string, so the cell is looked up by column name and not by
        ' position.
        Return DirectCast(row, DataRow)(CStr(column))
    End Function
    ''' <summary>Runs the SQL on the settings database of the given config id.</summary>
    Private Shared Function QueryDataTable(sql As Object, configId As Integer) As DataTable
        ' UpdateStatusBar queries with config id 1, the same id SaveParFormat and TrySaveListStyle
        ' use when they write.
        Return Pelrevan.Tools.CDoSql.QueryDbToDT(CStr(sql), configId)
    End Function
    Private Shared Sub SaveDataTableToSqlite(tableName As String, table As DataTable)
        Pelrevan.Tools.CDoSql.SaveSqliteDTtoDb(tableName, table)
    End Sub
    ''' <summary>
    ''' CStr of Nothing reads as an empty length, so a Nothing or blank style name gives 0. For "
    ''' ", TrimText gives "" and Len gives 0, and SaveParFormat exits before touching the database.
    ''' </summary>
    Private Shared Function GetTextLength(a As Object) As Integer
        Return Len(CStr(a))
    End Function
    Private Shared Function TrimText(a As Object) As Object
        Return Trim(CStr(a))
    End Function
    ''' <summary>
    ''' With the &amp; operator a Nothing part joins as empty text, so the file name is just the
    ''' suffix when the style name is Nothing.
    ''' </summary>
    Private Shared Function ConcatStrings(a As Object, b As Object) As Object
        Return CStr(a) & CStr(b)
    End Function
    Private Shared Function FormatTextWithValue(fmt As Object, a As Object) As Object
        Return String.Format(CStr(fmt), a)
    End Function
    Private Shared Function FormatTextWithTwoArgs(fmt As Object, a As Object, b As Object) As Object
        Return String.Format(CStr(fmt), a, b)
    End Function
    ''' <summary>
    ''' The array fills the placeholders in order, so the nine values SaveParFormat passes land in
    ''' {0} through {8}. If the format holds a placeholder past the array's end, FormatException is
    ''' thrown.
    ''' </summary>
    Private Shared Function FormatTextWithArray(fmt As Object, args As Object()) As Object
        Return String.Format(CStr(fmt), args)
    End Function
    ''' <summary>
    ''' The separator goes only between elements, so {"a","b"} with "," gives "a,b" and an empty
    ''' list gives "". SaveParFormat relies on this to build the plan text from the grid lines.
    ''' </summary>
    Private Shared Function JoinStrings(separator As Object, values As String()) As Object
        Return String.Join(CStr(separator), values)
    End Function
    Private Shared Function JoinStringArrayVisualBasic(values As String(), separator As Object) As Object
        Return Join(values, CStr(separator))
    End Function
    Private Shared Function JoinObjectArrayVisualBasic(values As Object(), separator As Object) As Object
        Return Join(values, CStr(separator))
    End Function
    Private Shared Function ToStringArray(a As List(Of String)) As String()
        Return a.ToArray()
    End Function
    Private Shared Function ParseDouble(a As Object) As Double
        Return CDbl(a)
    End Function
    ''' <summary>
    ''' CByte accepts 0 through 255 and rounds fractional text to even, so "2.5" gives 2. "-1" or
    ''' "256" throws OverflowException.
    ''' </summary>
    Private Shared Function ParseByte(a As Object) As Byte
        Return CByte(a)
    End Function
    Private Shared Function ParseBoolean(a As Object) As Boolean
        Return CBool(a)
    End Function
    Private Shared Function ToBooleanValue(a As Object) As Boolean
        Return CBool(a)
    End Function
    Private Shared Function ToDoubleValue(a As Object) As Double
        Return CDbl(a)
    End Function
    Private Shared Function ConvertToInteger(a As Object) As Integer
        Return CInt(a)
    End Function
    ''' <summary>
    ''' The index is turned into plain digits, with a minus sign for -1. ParseInteger and ParseByte
    ''' read it back later.
    ''' </summary>
    Private Shared Function IntToText(a As Integer) As Object
        Return CStr(a)
    End Function
    ''' <summary>
    ''' Math.Round rounds an exact midpoint to the even digit by default. 2.125 is stored exactly in
    ''' binary and rounds to 2.12, while 2.546 rounds to 2.55.
    ''' </summary>
    Private Shared Function RoundValue(a As Double, digits As Integer) As Double
        Return Math.Round(a, digits)
    End Function
    ''' <summary>
    ''' Path.Combine drops every earlier part once a later part is rooted. A style name holding a
    ''' full path therefore replaces the processed folder and the subfolder.
    ''' </summary>
    Private Shared Function CombinePathParts(a As Object, b As Object, c As Object) As Object
        Return Path.Combine(CStr(a), CStr(b), CStr(c))
    End Function
    Private Shared Function CombinePathPair(a As Object, b As Object) As Object
        Return Path.Combine(CStr(a), CStr(b))
    End Function
    Private Shared Function GetFileNameFromPath(a As Object) As Object
        Return Path.GetFileName(CStr(a))
    End Function
    ''' <summary>
    ''' Image.FromFile keeps the picture file open for as long as the returned image exists, and
    ''' OnBrowseFileClick keeps it as the button background.
    ''' </summary>
    Private Shared Function LoadImageFromFile(a As Object) As Object
        Return Image.FromFile(CStr(a))
    End Function
    Private Shared Sub StartProcess(a As Object)
        Process.Start(CStr(a))
    End Sub
    Private Shared Function IsFileOpened(a As Object) As Boolean
        Return Pelrevan.Common.CToolUtils.isOpened(CStr(a))
    End Function
    ''' <summary>
    ''' With no class name, GetObject binds to the running object that has this file open, or lets
    ''' the file's registered server open it. OnOpenWorkbookClick uses this to reach a workbook that
    ''' is already open.
    ''' </summary>
    Private Shared Function GetComObject(path As Object, cls As Object) As Object
        Return If(cls Is Nothing, GetObject(CStr(path)), GetObject(CStr(path), CStr(cls)))
    End Function
    ''' <summary>
    ''' The cast goes to _Workbook because on Workbook the name Activate also denotes an event,
    ''' which makes the method call ambiguous.
    ''' </summary>
    Private Shared Sub ActivateWorkbook(a As Object)
        DirectCast(a, Microsoft.Office.Interop.Excel._Workbook).Activate()
    End Sub
#End Region

#Region "Word wrappers"
    Private Shared Function GetApplicationSelection(app As Object) As Object
        Return DirectCast(app, MSWord._Application).Selection
    End Function
    Private Shared Function GetSelectionInformation(sel As Object, info As MSWord.WdInformation) As Object
        Return DirectCast(sel, MSWord.Selection).Information(info)
    End Function
    Private Shared Function GetDocumentSections(doc As Object) As Object
        Return DirectCast(doc, MSWord._Document).Sections
    End Function
    Private Shared Function GetSectionAt(sections As Object, index As Integer) As Object
        Return DirectCast(sections, MSWord.Sections)(index)
    End Function
    Private Shared Function GetSectionPageSetup(section As Object) As Object
        Return DirectCast(section, MSWord.Section).PageSetup
    End Function
    Private Shared Function GetWordDocuments(app As Object) As Object
        Return DirectCast(app, MSWord._Application).Documents
    End Function
    ''' <summary>
    ''' Word's PageSetup margins and distances are in points, so they go through this conversion
    ''' before they are shown in centimeters.
    ''' </summary>
    Private Shared Function ConvertPointsToCentimeters(app As Object, points As Single) As Single
        Return DirectCast(app, MSWord._Application).PointsToCentimeters(points)
    End Function
    Private Shared Function GetPageSetupTopMargin(ps As Object) As Single
        Return DirectCast(ps, MSWord.PageSetup).TopMargin
    End Function
    Private Shared Function GetPageSetupBottomMargin(ps As Object) As Single
        Return DirectCast(ps, MSWord.PageSetup).BottomMargin
    End Function
    Private Shared Function GetPageSetupLeftMargin(ps As Object) As Single
        Return DirectCast(ps, MSWord.PageSetup).LeftMargin
    End Function
    Private Shared Function GetPageSetupRightMargin(ps As Object) As Single
        Return DirectCast(ps, MSWord.PageSetup).RightMargin
    End Function
    Private Shared Function GetWordHeaderDistance(ps As Object) As Single
        Return DirectCast(ps, MSWord.PageSetup).HeaderDistance
    End Function
    Private Shared Function GetWordFooterDistance(ps As Object) As Single
        Return DirectCast(ps, MSWord.PageSetup).FooterDistance
    End Function
    ''' <summary>
    ''' These setters take Single, while the form's inputs hold Double. ApplyPageSetup and
    ''' ImportExcelListTemplates read the values from the CPageSetup that BuildPageSetup returns.
    ''' </summary>
    Private Shared Sub SetReportPageSetupTopMargin(ps As CReportFormat.CPageSetup, v As Single)
        ps.TopMargin = v
    End Sub
    Private Shared Sub SetReportPageSetupBottomMargin(ps As CReportFormat.CPageSetup, v As Single)
        ps.BottomMargin = v
    End Sub
    Private Shared Sub SetReportPageSetupLeftMargin(ps As CReportFormat.CPageSetup, v As Single)
        ps.LeftMargin = v
    End Sub
    Private Shared Sub SetReportPageSetupRightMargin(ps As CReportFormat.CPageSetup, v As Single)
        ps.RightMargin = v
    End Sub
    Private Shared Sub SetReportHeaderDistance(ps As CReportFormat.CPageSetup, v As Single)
        ps.HeaderDistance = v
    End Sub
    Private Shared Sub SetReportFooterDistance(ps As CReportFormat.CPageSetup, v As Single)
        ps.FooterDistance = v
    End Sub
#End Region

#Region "CParStyle wrappers"
    ''' <summary>
    ''' Each text setter stores CStr of its value, so a Nothing value reaches the saved style as
    ''' Nothing. FormatPropertyValue then writes it as the empty literal ''.
    ''' </summary>
    Private Shared Sub SetParStyleName(s As CParStyle, v As Object)
        s.StyleName = CStr(v)
    End Sub
    Private Shared Sub SetParStyleTitleLevel(s As CParStyle, v As Object)
        s.TitleLevel = CStr(v)
    End Sub
    Private Shared Sub SetParStyleChineseFont(s As CParStyle, v As Object)
        s.ChineseFont = CStr(v)
    End Sub
    Private Shared Sub SetParStyleEnglishFont(s As CParStyle, v As Object)
        s.EnglishFont = CStr(v)
    End Sub
    Private Shared Sub SetParStyleFontSize(s As CParStyle, v As Double)
        s.FontSize = v
    End Sub
    ''' <summary>
    ''' The value is -1 or 0, and ReWriteparfmt later assigns it back to Word's Font.Bold as it
    ''' stands.
    ''' </summary>
    Private Shared Sub SetParStyleFontBold(s As CParStyle, v As Integer)
        s.FontBold = v
    End Sub
    Private Shared Sub SetParStyleLeftIndent(s As CParStyle, v As Double)
        s.LeftIndent = v
    End Sub
    Private Shared Sub SetParStyleRightIndent(s As CParStyle, v As Double)
        s.RightIndent = v
    End Sub
    Private Shared Sub SetParStyleIndentChar(s As CParStyle, v As Object)
        s.IndentChar = CStr(v)
    End Sub
    Private Shared Sub SetParStyleFirstIndentChar(s As CParStyle, v As Object)
        s.FirstIndentChar = CStr(v)
    End Sub
    Private Shared Sub SetParStyleFirstLineIndent(s As CParStyle, v As Double)
        s.FirstLineIndent = v
    End Sub
    Private Shared Sub SetParStyleSpaceChar(s As CParStyle, v As Object)
        s.SpaceChar = CStr(v)
    End Sub
    Private Shared Sub SetParStyleSpaceBefore(s As CParStyle, v As Double)
        s.SpaceBefore = v
    End Sub
    Private Shared Sub SetParStyleSpaceAfter(s As CParStyle, v As Double)
        s.SpaceAfter = v
    End Sub
    Private Shared Sub SetParStyleLineSpacingRuleChar(s As CParStyle, v As Object)
        s.LineSpacingRuleChar = CStr(v)
    End Sub
    Private Shared Sub SetParStyleLineSpacingChar(s As CParStyle, v As Object)
        s.LineSpacingChar = CStr(v)
    End Sub
    Private Shared Sub SetParStyleLineSpacing(s As CParStyle, v As Double)
        s.LineSpacing = v
    End Sub
    ''' <summary>
    ''' The combo's SelectedIndex is stored as the alignment number. ReWriteparfmt casts it to
    ''' WdParagraphAlignment, so the combo's item order decides the alignment: index 1 becomes
    ''' wdAlignParagraphCenter.
    ''' </summary>
    Private Shared Sub SetParStyleTextAlignment(s As CParStyle, v As Integer)
        s.TextAligment = v
    End Sub
    Private Shared Sub SetParStyleAlignGrid(s As CParStyle, v As Integer)
        s.AliGrid = v
    End Sub
    Private Shared Sub SetParStyleLeftMargin(s As CParStyle, v As Double)
        s.LeftMargin = v
    End Sub
    Private Shared Sub SetParStyleRightMargin(s As CParStyle, v As Double)
        s.RightMargin = v
    End Sub
    Private Shared Sub SetParStyleTopMargin(s As CParStyle, v As Double)
        s.TopMargin = v
    End Sub
    Private Shared Sub SetParStyleBottomMargin(s As CParStyle, v As Double)
        s.BottomMargin = v
    End Sub
    Private Shared Sub SetParStyleHeaderDistance(s As CParStyle, v As Double)
        s.HeaderDistance = v
    End Sub
    Private Shared Sub SetParStyleFooterDistance(s As CParStyle, v As Double)
        s.FooterDistance = v
    End Sub
    Private Shared Sub SetParStyleListNumberStyle(s As CParStyle, v As Object)
        s.ListNumberStyle = CStr(v)
    End Sub
    ''' <summary>
    ''' ReWriteparfmt sorts the saved levels by this index, and the level with the lowest index
    ''' supplies the page setup.
    ''' </summary>
    Private Shared Sub SetParStyleOrderIndex(s As CParStyle, v As Integer)
        s.OrderIndex = v
    End Sub
    Private Shared Sub SetParStylePic(s As CParStyle, v As Object)
        s.Pic = CStr(v)
    End Sub
    Private Shared Function GetParStyleName(s As CParStyle) As Object
        Return s.StyleName
    End Function
    Private Shared Function GetParStyleListNumberStyle(s As CParStyle) As Object
        Return s.ListNumberStyle
    End Function
    Private Shared Function GetParStylePic(s As CParStyle) As Object
        Return s.Pic
    End Function
    ''' <summary>
    ''' The margin getters return the Double boxed as Object, so FormatTextWithArray formats each
    ''' one through String.Format.
    ''' </summary>
    Private Shared Function GetParStyleTopMargin(s As CParStyle) As Object
        Return s.TopMargin
    End Function
    Private Shared Function GetParStyleBottomMargin(s As CParStyle) As Object
        Return s.BottomMargin
    End Function
    Private Shared Function GetParStyleLeftMargin(s As CParStyle) As Object
        Return s.LeftMargin
    End Function
    Private Shared Function GetParStyleRightMargin(s As CParStyle) As Object
        Return s.RightMargin
    End Function
    Private Shared Function GetParStyleHeaderDistance(s As CParStyle) As Object
        Return s.HeaderDistance
    End Function
    Private Shared Function GetParStyleFooterDistance(s As CParStyle) As Object
        Return s.FooterDistance
    End Function

    ''' <summary>
    ''' Holds the style SaveParFormat builds, for the values of its INSERT statement.
    ''' </summary>
    Private Class ParStyleHolder
        ''' <summary>
        ''' SaveParFormat must assign Style before any GetPropertyPair call, because each pair is
        ''' read from this field by reflection.
        ''' </summary>
        Public Style As CParStyle
        ''' <summary>
        ''' Each pair is a property's name with its current value. If Style is Nothing,
        ''' PropertyInfo.GetValue throws for an instance property.
        ''' </summary>
        Public Function GetPropertyPair(p As PropertyInfo) As KeyValuePair(Of String, Object)
            Return New KeyValuePair(Of String, Object)(p.Name, p.GetValue(Style))
        End Function
    End Class

    ''' <summary>
    ''' The column filter, name and value text of that INSERT. ID is the identity column, so it
    ''' is left out of both the column list and the value list, which stay in the same order.
    ''' </summary>
    Private Class DataRowLoader
        ''' <summary>
        ''' The loader holds no state, so one shared instance serves every filter and formatting
        ''' call.
        ''' </summary>
        Public Shared ReadOnly Instance As New DataRowLoader()
        ''' <summary>
        ''' The comparison ignores case, so a property named Id, ID or id is left out alike.
        ''' </summary>
        Public Function IsPropertyNotNamed(p As PropertyInfo) As Boolean
            Return Not String.Equals(p.Name, "ID", StringComparison.OrdinalIgnoreCase)
        End Function
        Public Function IsPropertyNamed(p As PropertyInfo) As Boolean
            ' This applies the same filter as IsPropertyNotNamed. SaveParFormat builds the column
            ' list and the value list from two GetProperties calls on the same type, and the
            ' shared filter lets both skip the same property.
            Return IsPropertyNotNamed(p)
        End Function
        Public Function GetPropertyName(p As PropertyInfo) As String
            Return p.Name
        End Function
        ''' <summary>Text values are quoted with single quotes doubled; numbers stay bare.</summary>
        Public Function FormatPropertyValue(x As KeyValuePair(Of String, Object)) As Object
            ' A String or Nothing value is quoted, with inner quotes doubled: it's becomes
            ' 'it''s', and Nothing becomes ''.
            If TypeOf x.Value Is String OrElse x.Value Is Nothing Then Return "'" & Replace(CStr(x.Value), "'", "''") & "'"
            ' Other values use the invariant culture, so 2.5 is written as 2.5 whatever the
            ' machine's locale is, and an integer -1 is written as -1.
            Return Convert.ToString(x.Value, Globalization.CultureInfo.InvariantCulture)
        End Function
    End Class

    Private Class CommonUtils
        ''' <summary>1 when the text, less the given part, holds a digit (a numbered level), else 0.</summary>
        Public Shared Function StrIsNum(text As String, removed As String) As Integer
            ' An empty removed part leaves the text whole. StrIsNum("Level 2", "Level") tests " 2"
            ' and returns 1, while StrIsNum("Heading", "") returns 0. If text is Nothing, Replace
            ' or Regex.IsMatch throws.
            Dim s As String = If(String.IsNullOrEmpty(removed), text, text.Replace(removed, ""))
            ' In .NET, \d matches any Unicode decimal digit, so full-width digits also count as
            ' numbers here.
            Return If(Regex.IsMatch(s, "\d"), 1, 0)
        End Function
    End Class
#End Region

#Region "Form steps"
    Private Shared Function SettingsDb() As SqlSugarProvider
        ' Each call builds a new localSqlitSugarDb and asks it for the connection that localcon
        ' names. Callers take a fresh provider every time and keep none of them.
        Return New Pelrevan.Tools.CSqlconfig.localSqlitSugarDb().DB.GetConnection(Pelrevan.Tools.CSqlconfig.localcon)
    End Function

    ''' <summary>
    ''' Fills the style-name list with the saved paragraph-format names; a pattern keeps only the
    ''' names that contain it.
    ''' </summary>
    Private Sub FindWords(pattern As Object)
        ' Every saved CParStyle row is loaded before filtering. Contains is case-sensitive, and
        ' Distinct is needed because each level of a style is stored as its own row under the same
        ' name.
        Dim names = SettingsDb().Queryable(Of CParStyle)().ToList().Select(Function(p) p.StyleName).
            Where(Function(n) Not String.IsNullOrEmpty(n) AndAlso (pattern Is Nothing OrElse n.Contains(CStr(pattern)))).Distinct().ToArray()
        ' The shown name is kept across the clear and put back afterwards, so refreshing the list
        ' does not lose what is typed or selected.
        Dim current As String = StyleName.Text
        StyleName.Items.Clear()
        StyleName.Items.AddRange(names)
        StyleName.Text = current
    End Sub

    ''' <summary>
    ''' Fills the numbering-plan list with the saved plan names; keepText keeps the plan shown.
    ''' </summary>
    Private Sub ReloadListNumberStyles(keepText As Boolean)
        Dim current As String = ListNumberStyle.Text
        ' Each plan has one ListTemplate row per level, so Distinct reduces the rows to one entry
        ' per plan name.
        Dim plans = SettingsDb().Queryable(Of CSystem_Table.CListTemplate)().ToList().Select(Function(t) t.ListPlanName).
            Where(Function(n) Not String.IsNullOrEmpty(n)).Distinct().ToArray()
        ListNumberStyle.Items.Clear()
        ListNumberStyle.Items.AddRange(plans)
        ' When keepText is False, the combo's text is left as clearing the items left it.
        If keepText Then ListNumberStyle.Text = current
    End Sub

    ''' <summary>
    ''' Reloads the saved names and plans, then shows the given style (or keeps the one shown).
    ''' </summary>
    Private Sub LoadParFormat(name As Object)
        ' The names and the plans are reloaded before the given name is set, so the name is shown
        ' against a list that is already current.
        FindWords(Nothing)
        ReloadListNumberStyles(True)
        If name IsNot Nothing Then StyleName.Text = CStr(name)
    End Sub

    ''' <summary>Enables or disables the format pages and their save buttons.</summary>
    Private Sub SetEditState(editable As Boolean)
        ' Controls that are Nothing are skipped, so the loop works before or without any of these
        ' controls.
        For Each c As Control In New Control() {TableLayoutPanel1, TableLayoutPanel2, TableLayoutPanel3, SaveReport, AddStyleList, SetPageSetup}
            If c IsNot Nothing Then c.Enabled = editable
        Next
    End Sub

    ''' <summary>
    ''' Joins (True) or detaches (False) the handlers of the level list and the format controls.
    ''' </summary>
    Private Sub AddHandlParagraphForm(add As Boolean)
        ' AddHandler attaches a new delegate on each call, so adding twice makes each event run
        ' its handler twice. Every add should be matched by one remove.
        If add Then
            AddHandler TitleLevel.SelectedIndexChanged, AddressOf OnFormLoad2
            AddHandler SelectAllLevel.CheckedChanged, AddressOf OnParamCheckedChanged
            AddHandler LineSpacingRule.SelectedIndexChanged, AddressOf OnInputTextValidated
            AddHandler ListNumberStyle.SelectedIndexChanged, AddressOf UpdateStatusBar
        Else
            RemoveHandler TitleLevel.SelectedIndexChanged, AddressOf OnFormLoad2
            RemoveHandler SelectAllLevel.CheckedChanged, AddressOf OnParamCheckedChanged
            RemoveHandler LineSpacingRule.SelectedIndexChanged, AddressOf OnInputTextValidated
            RemoveHandler ListNumberStyle.SelectedIndexChanged, AddressOf UpdateStatusBar
        End If
    End Sub

    ''' <summary>Redraws Word after the style document has been opened.</summary>
    Private Sub RefreshReportState()
        ' Word is asked to redraw its window.
        WordAddin.AppGlobals.WordApplication.ScreenRefresh()
    End Sub

    ''' <summary>
    ''' Rewrites the style's template document from the saved formats of the checked levels:
    ''' page setup from the first level, then one Word paragraph style per level named after it.
    ''' Returns False when nothing is saved for the style.
    ''' </summary>
    Private Async Function ReWriteparfmt(createTitle As Boolean, name As String, levels As List(Of String), openAfter As Boolean) As Task(Of Boolean)
        ' The query runs on a worker thread, and the style name is passed as a SQL parameter, so
        ' it needs no quote doubling.
        Dim rows As List(Of CParStyle) = Await Task.Run(Function() SettingsDb().Queryable(Of CParStyle)().Where("StyleName=@StyleName", New With {.StyleName = name}).ToList())
        ' Only the checked levels are kept, sorted by OrderIndex. With two levels whose indexes
        ' are 3 and 1, the level with 1 comes first.
        rows = rows.Where(Function(r) levels.Contains(r.TitleLevel)).OrderBy(Function(r) r.OrderIndex).ToList()
        ' With no saved rows, no document is opened or created and nothing is written.
        If rows.Count = 0 Then Return False
        ' This builds the same path that OpenWordDocument opens: the processed folder, the fixed
        ' subfolder, then the style name with its suffix.
        Dim file As String = CStr(CombinePathParts(WordAddin.AppGlobals.ProcessedPath, GetResourceString(81946), ConcatStrings(name, GetResourceString(103424))))
        Dim app As MSWord.Application = WordAddin.AppGlobals.WordApplication
        ' An existing template is opened and edited in place, and a missing one is started as a
        ' new document. Either way, openAfter decides whether Word shows it.
        Dim doc As MSWord.Document = If(IO.File.Exists(file), app.Documents.Open(file, Visible:=openAfter), app.Documents.Add(Visible:=openAfter))
        Dim first As CParStyle = rows(0)
        With doc.PageSetup
            ' The saved margins are in centimeters and Word takes points, so 2.54 cm is written as
            ' 72 points.
            .TopMargin = app.CentimetersToPoints(CSng(first.TopMargin)) : .BottomMargin = app.CentimetersToPoints(CSng(first.BottomMargin))
            .LeftMargin = app.CentimetersToPoints(CSng(first.LeftMargin)) : .RightMargin = app.CentimetersToPoints(CSng(first.RightMargin))
            .HeaderDistance = app.CentimetersToPoints(CSng(first.HeaderDistance)) : .FooterDistance = app.CentimetersToPoints(CSng(first.FooterDistance))
        End With
        For Each r In rows
            Dim st As MSWord.Style
            Try
                ' Looking up a style that the document lacks throws. Any exception here makes the
                ' loop add a paragraph style under the level's name.
                st = doc.Styles(r.TitleLevel)
            Catch ex As Exception
                st = doc.Styles.Add(r.TitleLevel, MSWord.WdStyleType.wdStyleTypeParagraph)
            End Try
            st.Font.NameFarEast = r.ChineseFont : st.Font.Name = r.EnglishFont
            st.Font.Size = CSng(r.FontSize) : st.Font.Bold = r.FontBold
            With st.ParagraphFormat
                .Alignment = CType(r.TextAligment, MSWord.WdParagraphAlignment)
                ' The spacing, indent and line-spacing values are passed as stored, with no unit
                ' conversion, and Word reads these properties in points.
                .SpaceBefore = CSng(r.SpaceBefore) : .SpaceAfter = CSng(r.SpaceAfter)
                .FirstLineIndent = CSng(r.FirstLineIndent) : .LeftIndent = CSng(r.LeftIndent) : .RightIndent = CSng(r.RightIndent)
                .LineSpacing = CSng(r.LineSpacing)
            End With
        Next
        ' CreateTitle is set to 1 on every saved row of the style, including levels that were not
        ' checked, before the document is saved.
        If createTitle Then SettingsDb().Updateable(Of CParStyle)().SetColumns("CreateTitle", 1).Where("StyleName=@StyleName", New With {.StyleName = name}).ExecuteCommand()
        ' The document is saved under the template path, which also gives a newly added document
        ' its file name.
        doc.SaveAs(file)
        ' A hidden document is closed after saving, while a visible one stays open for the user.
        If Not openAfter Then doc.Close()
        Return True
    End Function
#End Region
End Class
