' Lets the user edit and store a paragraph format for each style and title level, and opens files
' that belong to a style. _emptyPrefixItems remembers the last level text, style name and level
' index. When a selection changes, the handlers save the format under those remembered values
' first, then show the new selection and remember it. SaveParFormat reads every editor control
' into a CParStyle, builds three SQL statements from resource format strings and runs them as one
' batch. _isLoaded is cleared while list lines are collected, so UpdateStatusBar does not rebind
' the list-number report during a save.
Partial Public Class FFormat_ParFormatCustomSet
    Inherits DevComponents.DotNetBar.Office2007Form

#Region "属性"
#End Region

#Region "读写"
#Region "方法"
    ''' <summary>
    ''' 将当前界面上的段落格式保存到数据库
    ''' </summary>
    ''' <param name="styleName">样式名称</param>
    ''' <param name="titleLevel">标题级别</param>
    ''' <param name="orderIndex">序号</param>
    Private Sub SaveParFormat(ByVal styleName As String, ByVal titleLevel As String, ByVal orderIndex As Byte)
        ' A blank or whitespace-only style name saves nothing, and the method returns before any
        ' control is read.
        If GetTextLength(TrimText(styleName)) = 0 Then Exit Sub
        Try
            Dim holder As New ParStyleHolder()
            Dim tmpLines As List(Of String) = CollectReportLines()
            ' If CollectReportLines returns Nothing, the method shows an error notification and
            ' returns before any SQL is built or run.
            If tmpLines Is Nothing Then
                CToolUtils.NotisFyShow(Nothing, CStr(GetResourceString(102698)), ToolTipIcon.Error, 200)
                Return
            End If
            ' _isLoaded is False while TrySaveListStyle works on the lines, so UpdateStatusBar
            ' skips its query until the lines are joined and the flag is set back.
            _isLoaded = False
            TrySaveListStyle(tmpLines)
            ' The list lines are joined with a resource separator into one string, which becomes
            ' the style's list number style below.
            Dim tmpListStyle As String = CStr(JoinStrings(GetResourceString(52594), ToStringArray(tmpLines)))
            _isLoaded = True

            ' Each setter copies one control value into the style. Margins and header/footer
            ' distances are rounded to two decimals, so 2.546 becomes 2.55. Indents and spacing
            ' are stored as read. Check boxes go through CInt, so True gives -1 and False gives 0.
            Dim nParStyle As New CParStyle
            SetParStyleBottomMargin(nParStyle, GetDoubleInputValue(ReadBottomMargin(Me)))
            SetParStyleChineseFont(nParStyle, GetComboBoxText(GetChineseFontName(Me)))
            SetParStyleEnglishFont(nParStyle, GetComboBoxText(GetEnglishFontName(Me)))
            SetParStyleFirstIndentChar(nParStyle, GetComboBoxText(GetFirstIndentCharValue(Me)))
            SetParStyleFirstLineIndent(nParStyle, GetDoubleInputValue(ReadFirstLineIndent(Me)))
            SetParStyleFontBold(nParStyle, CInt(GetCheckBoxChecked(GetFontBoldValue(Me))))
            SetParStyleFontSize(nParStyle, ToDoubleValue(GetListControlSelectedValue(GetFontSizeValue(Me))))
            SetParStyleFooterDistance(nParStyle, RoundValue(GetDoubleInputValue(ReadFooterDistance(Me)), 2))
            SetParStyleHeaderDistance(nParStyle, RoundValue(GetDoubleInputValue(ReadHeaderDistance(Me)), 2))
            SetParStyleIndentChar(nParStyle, GetComboBoxText(GetIndentCharValue(Me)))
            SetParStyleLeftIndent(nParStyle, GetDoubleInputValue(ReadLeftIndent(Me)))
            SetParStyleLeftMargin(nParStyle, RoundValue(GetDoubleInputValue(ReadLeftMargin(Me)), 2))
            SetParStyleLineSpacing(nParStyle, GetDoubleInputValue(ReadLineSpacing(Me)))
            SetParStyleLineSpacingChar(nParStyle, GetLabelXText(GetLineSpacingCharacter(Me)))
            SetParStyleLineSpacingRuleChar(nParStyle, GetComboBoxText(GetLineSpacingRuleValue(Me)))
            SetParStyleListNumberStyle(nParStyle, tmpListStyle)
            SetParStyleOrderIndex(nParStyle, orderIndex)
            SetParStylePic(nParStyle, CStr(GetToolStripItemTag(ReadPicPath(Me))))
            SetParStyleRightIndent(nParStyle, GetDoubleInputValue(ReadRightIndent(Me)))
            SetParStyleRightMargin(nParStyle, RoundValue(GetDoubleInputValue(ReadRightMargin(Me)), 2))
            SetParStyleSpaceAfter(nParStyle, GetDoubleInputValue(ReadSpaceAfter(Me)))
            SetParStyleSpaceBefore(nParStyle, GetDoubleInputValue(ReadSpaceBefore(Me)))
            SetParStyleSpaceChar(nParStyle, GetComboBoxText(GetSpaceCharValue(Me)))
            SetParStyleName(nParStyle, styleName)
            SetParStyleTextAlignment(nParStyle, GetComboBoxSelectedIndex(GetTextAlignmentValue(Me)))
            SetParStyleTitleLevel(nParStyle, titleLevel)
            SetParStyleTopMargin(nParStyle, RoundValue(GetDoubleInputValue(ReadTopMargin(Me)), 2))
            SetParStyleAlignGrid(nParStyle, CInt(GetCheckBoxChecked(GetAliGridValue(Me))))
            holder.Style = nParStyle

            ' The statements below read the style back from the holder, and the insert values come
            ' from holder.GetPropertyPair, so the holder must carry the filled style.
            Dim ParStyle As CParStyle = holder.Style
            Dim tmpsqllist As New List(Of String)
            ' Single quotes are doubled so the name and level can sit inside SQL string literals,
            ' for example a'b becomes a''b.
            tmpsqllist.Add(CStr(FormatTextWithTwoArgs(GetResourceString(102730), Replace(CStr(GetParStyleName(ParStyle)), "'", "''"), Replace(titleLevel, "'", "''"))))

            Dim tmpInsertFormat As Object = GetResourceString(102862)
            ' The column list comes from CParStyle's public properties filtered through
            ' DataRowLoader and joined with a resource separator. The value list comes from the
            ' holder's property pairs, each formatted by FormatPropertyValue and joined the same
            ' way.
            Dim tmpColumns As Object = JoinStringArrayVisualBasic(ParStyle.GetType().GetProperties().Where(Function(p) DataRowLoader.Instance.IsPropertyNotNamed(p)).Select(Function(p) DataRowLoader.Instance.GetPropertyName(p)).ToArray(), GetResourceString(55840))
            Dim tmpValuePairs = ParStyle.GetType().GetProperties().Where(Function(p) DataRowLoader.Instance.IsPropertyNamed(p)).Select(Function(p) holder.GetPropertyPair(p))
            tmpsqllist.Add(CStr(FormatTextWithTwoArgs(tmpInsertFormat, tmpColumns, JoinObjectArrayVisualBasic(tmpValuePairs.Select(Function(x) DataRowLoader.Instance.FormatPropertyValue(x)).ToArray(), GetResourceString(55840)))))

            ' The third statement takes the list style, the four margins, the header and footer
            ' distances, the picture and the name. Text values have their quotes doubled, and
            ' numbers are passed in as they are.
            tmpsqllist.Add(CStr(FormatTextWithArray(GetResourceString(102962), New Object() {Replace(CStr(GetParStyleListNumberStyle(ParStyle)), "'", "''"), GetParStyleTopMargin(ParStyle), GetParStyleBottomMargin(ParStyle), GetParStyleLeftMargin(ParStyle), GetParStyleRightMargin(ParStyle), GetParStyleHeaderDistance(ParStyle), GetParStyleFooterDistance(ParStyle), Replace(CStr(GetParStylePic(ParStyle)), "'", "''"), Replace(CStr(GetParStyleName(ParStyle)), "'", "''")})))

            ' All three statements go to the database in a single batch call, in the order they
            ' were added.
            Pelrevan.Tools.CDoSql.BatchExeSqlListToDB(tmpsqllist, 1)
            ParStyle = Nothing
        Catch ex As Exception
            ' Any exception from reading controls, building SQL or running the batch ends up here
            ' and is shown in a message box. It is not rethrown.
            ShowMessageBox(GetExceptionText(ex), GetResourceString(12134), MessageBoxButtons.OK, MessageBoxIcon.Hand)
        End Try
    End Sub
#End Region
#End Region

#Region "窗体事件"
    ''' <summary>
    ''' 设置所有标题级别的选中状态
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub OnParamCheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' The select-all check box state is copied to every title-level item.
        SetItemsEnabled(GetCheckBoxChecked(GetSelectAllLevelValue(Me)))
    End Sub

    ''' <summary>
    ''' Sets every item in the title-level list to the given checked state. With an empty list the
    ''' loop does not run. tmpi is a Byte, so indices run from 0 to 255.
    ''' </summary>
    Private Sub SetItemsEnabled(ByVal checked As Boolean)
        Dim tmpi As Byte
        For tmpi = 0 To GetListBoxItemCount(GetCheckedListBoxItems(GetTitleLevelValue(Me))) - 1
            SetCheckedListBoxItemChecked(GetTitleLevelValue(Me), tmpi, checked)
        Next
    End Sub
#End Region

#Region "页面设置相关的控件事件"
    ''' <summary>
    ''' 根据行距规则设置行距的单位和默认值
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub OnInputTextValidated(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Two rules set one unit label with a default of 20, and a third rule sets another label
        ' with a default of 1. Any other rule leaves the label and value alone. A matching rule
        ' overwrites the typed spacing each time it is validated.
        Dim tmpRule As String = CStr(GetComboBoxText(GetLineSpacingRuleValue(Me)))
        If tmpRule = CStr(GetResourceString(101030)) OrElse tmpRule = CStr(GetResourceString(101040)) Then
            SetLabelXText(GetLineSpacingCharacter(Me), GetResourceString(101084))
            SetDoubleInputValue(ReadLineSpacing(Me), 20)
        ElseIf tmpRule = CStr(GetResourceString(78988)) Then
            SetLabelXText(GetLineSpacingCharacter(Me), GetResourceString(57348))
            SetDoubleInputValue(ReadLineSpacing(Me), 1)
        End If
    End Sub

    ''' <summary>
    ''' 记录选择项切换时候的控件中的值
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub OnFormLoad2(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            ' Unless initializing, the format is saved for the remembered level index, using the
            ' current style name and the level item at that index. Then the details of the level
            ' now selected are shown.
            If _initializing = False Then
                SaveParFormat(CStr(GetToolStripControlHostText(ReadStyleName(Me))), GetListBoxItem(GetCheckedListBoxItems(GetTitleLevelValue(Me)), ParseInteger(_emptyPrefixItems(2))).ToString(), ParseByte(_emptyPrefixItems(2)))
                ShowFormatDetails(CStr(GetToolStripControlHostText(ReadStyleName(Me))), GetListBoxSelectedItem(GetTitleLevelValue(Me)).ToString(), False)
            End If
            ' The flag is cleared after the first pass, so the first call only records the
            ' selection and saves nothing.
            _initializing = False
            ' Slot 0 holds the selected level text, slot 1 the style name and slot 2 the selected
            ' index as text. The next call saves under these values.
            _emptyPrefixItems(0) = GetListBoxSelectedItem(GetTitleLevelValue(Me)).ToString()
            _emptyPrefixItems(1) = CStr(GetToolStripControlHostText(ReadStyleName(Me)))
            _emptyPrefixItems(2) = CStr(IntToText(GetListBoxSelectedIndex(GetTitleLevelValue(Me))))
        Catch ex As Exception
            ShowMessageBox(GetExceptionText(ex), GetResourceString(12134), MessageBoxButtons.OK, MessageBoxIcon.Hand)
        End Try
    End Sub

    ''' <summary>
    ''' 保存当前级别的段落格式并刷新显示
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub OnApplyClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles StyleName.SelectedIndexChanged
        ' Saving needs a remembered index of 0 or more and no initialization in progress.
        ' Otherwise the first level is selected instead. And evaluates both sides, so ParseInteger
        ' always runs.
        If ParseInteger(_emptyPrefixItems(2)) > -1 And _initializing = False Then
            ' The remembered style name and level are used, not the new combo value, so the
            ' pending edits go to the style that was shown before the change.
            SaveParFormat(_emptyPrefixItems(1), _emptyPrefixItems(0), ParseByte(_emptyPrefixItems(2)))
        Else
            SetListBoxSelectedIndex(GetTitleLevelValue(Me), 0)
        End If
        ' All level checks are cleared whenever the style changes.
        SetItemsEnabled(False)
        ShowFormatDetails(CStr(GetToolStripControlHostText(ReadStyleName(Me))), GetListBoxItem(GetCheckedListBoxItems(GetTitleLevelValue(Me)), GetListBoxSelectedIndex(GetTitleLevelValue(Me))).ToString(), True)
        ' The new selection is remembered in the same slot order, for the next save.
        _emptyPrefixItems(0) = GetListBoxSelectedItem(GetTitleLevelValue(Me)).ToString()
        _emptyPrefixItems(1) = CStr(GetToolStripControlHostText(ReadStyleName(Me)))
        _emptyPrefixItems(2) = CStr(IntToText(GetListBoxSelectedIndex(GetTitleLevelValue(Me))))
        ' The style list is rebuilt after the save and reload, so it reflects the stored data.
        PopulateStyleList()
    End Sub

    Private Sub UpdateStatusBar(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' The report is rebound only when _isLoaded is True. SaveParFormat clears the flag while
        ' it collects list lines.
        If _isLoaded Then
            ' The combo text has its quotes doubled before it goes into the query, and the query
            ' result is bound to the list-number report.
            BindObjectToReport(ReadListNumReport(Me), QueryDataTable(FormatTextWithValue(GetResourceString(103318), Replace(CStr(GetComboBoxText(GetListNumberStyleValue(Me))), "'", "''")), 1))
        End If
    End Sub
#End Region

#Region "属性函数"
    Private Sub OnPathButtonClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OpenDotm.Click
        ' The style name selected in the tool strip is used as the document's base name.
        OpenWordDocument(CStr(GetToolStripControlHostText(ReadStyleName(Me))))
    End Sub

    ''' <summary>
    ''' 打开样式对应的文档
    ''' </summary>
    ''' <param name="pathfile"></param>
    ''' <remarks></remarks>
    Private Sub OpenWordDocument(ByVal pathfile As String)
        ' The path is the processed path, a resource subfolder, and the style name plus a resource
        ' suffix. If the file is missing, a warning notification names the style instead of
        ' opening anything.
        Dim tmpFile As String = CStr(CombinePathParts(WordAddin.AppGlobals.ProcessedPath, GetResourceString(81946), ConcatStrings(pathfile, GetResourceString(103424))))
        If FileExists(tmpFile) Then
            ' The file is opened through the Documents collection of the running Word application.
            CType(GetWordDocuments(WordAddin.AppGlobals.WordApplication), Microsoft.Office.Interop.Word.Documents).Open(tmpFile)
        Else
            CToolUtils.NotisFyShow(CType(GetDefaultFormatValue(Me), NotifyIcon), CStr(FormatTextWithValue(GetResourceString(103438), pathfile)), ToolTipIcon.Warning, 200)
        End If
    End Sub

    Private Sub OnOpenDocumentClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OpenNormalFolder.Click
        StartProcess(CombinePathPair(WordAddin.AppGlobals.ProcessedPath, GetResourceString(103478)))
    End Sub

    ''' <summary>
    ''' 选择图片文件
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub OnBrowseFileClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PicPath.Click
        ' The old tag is kept so that cancelling the dialog does not lose the picture already
        ' chosen. A Nothing result means no file was selected.
        Dim tmpOldPath As String = CStr(GetToolStripItemTag(ReadPicPath(Me)))
        Dim tmpSelectedPath As String = CToolUtils.OpenFileDialoge(CStr(GetResourceString(103496)), CStr(GetResourceString(103514)), Nothing)
        If tmpSelectedPath IsNot Nothing Then
            WriteToolStripItemToolTipText(ReadPicPath(Me), tmpSelectedPath)
            ' The tooltip keeps the full path, but the Tag holds only the file name, and
            ' SaveParFormat stores that Tag as the picture.
            SetToolStripItemTag(ReadPicPath(Me), GetFileNameFromPath(tmpSelectedPath))
            SetToolStripItemBackgroundImage(ReadPicPath(Me), LoadImageFromFile(tmpSelectedPath))
        ElseIf Not String.IsNullOrEmpty(tmpOldPath) Then
            SetToolStripItemTag(ReadPicPath(Me), tmpOldPath)
        Else
            ' With no selection and no earlier picture, the Tag becomes an empty string.
            SetToolStripItemTag(ReadPicPath(Me), "")
        End If
    End Sub

    Private Sub OnOpenWorkbookClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles WriteExcelTemplate.Click
        Try
            Dim tmpFile As String = CStr(CombinePathPair(WordAddin.AppGlobals.ProcessedPath, GetResourceString(103540)))
            ' If the workbook is already open, its running COM object is fetched and activated.
            ' Otherwise the file is started as a new process.
            If IsFileOpened(tmpFile) Then
                Dim tmpWorkbook As Microsoft.Office.Interop.Excel.Workbook = CType(GetComObject(tmpFile, Nothing), Microsoft.Office.Interop.Excel.Workbook)
                ActivateWorkbook(tmpWorkbook)
            Else
                StartProcess(tmpFile)
            End If
        Catch ex As Exception
            ShowMessageBox(GetExceptionText(ex), GetResourceString(12134), MessageBoxButtons.OK, MessageBoxIcon.Hand)
        End Try
    End Sub
#End Region
End Class
