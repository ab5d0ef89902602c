Imports Microsoft.Office.Interop.Word


Partial Public Class FFormat_ParFormatCustomSet
    Inherits DevComponents.DotNetBar.Office2007Form

    ''' <summary>
    ''' Builds a two-column table that pairs each FormatKeys entry with the FormatLabels entry at
    ''' the same index. It then binds that table to the font-size combo. FormatLabels needs at least
    ''' as many entries as FormatKeys, or FormatLabels(i) throws once i passes its end.
    ''' </summary>
    Private Sub BindFormatItems()
        Dim dt As DataTable
        Dim tbl As DataTable
        Dim cbo As ComboBox

        dt = New DataTable
        tbl = dt
        ' These two column names are the same resource strings passed below as DisplayMember and
        ' ValueMember, so the binding finds its columns by those names.
        AddDataColumnRange(GetDataTableColumns(tbl), New DataColumn() {New DataColumn(GetResourceString(102206)), New DataColumn(GetResourceString(102232))})
        For i As Integer = 0 To FormatKeys.Length - 1
            AddDataRow(GetDataTableRows(tbl), New Object() {FormatKeys(i), FormatLabels(i)})
        Next i
        tbl = Nothing

        ' The data source is assigned before the display and value members are named, and the text
        ' is set last, once the list exists.
        cbo = GetFontSizeValue(Me)
        SetComboBoxDataSource(cbo, dt)
        SetListDisplayMember(cbo, GetResourceString(102206))
        SetListValueMember(cbo, GetResourceString(102232))
        SetComboBoxText(cbo, GetResourceString(91234))
        cbo = Nothing
    End Sub


    ''' <summary>
    ''' Reads the page setup of the section holding the active end of the selection, which Word
    ''' numbers from 1. It copies that section's four margins and its header and footer distances
    ''' into a new CPageSetup, converting each from points to centimetres (72 points give 2.54).
    ''' </summary>
    Private Function BuildPageSetup() As CReportFormat.CPageSetup
        Dim vSection As Section
        Dim vPS As PageSetup
        Dim crPS As CReportFormat.CPageSetup

        vSection = GetSectionAt(GetDocumentSections(GetActiveDocument(WordAddin.AppGlobals.WordApplication)), ConvertToInteger(GetSelectionInformation(GetApplicationSelection(WordAddin.AppGlobals.WordApplication), WdInformation.wdActiveEndSectionNumber)))
        crPS = New CReportFormat.CPageSetup

        vPS = GetSectionPageSetup(vSection)
        SetReportPageSetupTopMargin(crPS, ConvertPointsToCentimeters(WordAddin.AppGlobals.WordApplication, GetPageSetupTopMargin(vPS)))
        SetReportPageSetupBottomMargin(crPS, ConvertPointsToCentimeters(WordAddin.AppGlobals.WordApplication, GetPageSetupBottomMargin(vPS)))
        SetReportPageSetupLeftMargin(crPS, ConvertPointsToCentimeters(WordAddin.AppGlobals.WordApplication, GetPageSetupLeftMargin(vPS)))
        SetReportPageSetupRightMargin(crPS, ConvertPointsToCentimeters(WordAddin.AppGlobals.WordApplication, GetPageSetupRightMargin(vPS)))
        SetReportFooterDistance(crPS, ConvertPointsToCentimeters(WordAddin.AppGlobals.WordApplication, GetWordFooterDistance(vPS)))
        SetReportHeaderDistance(crPS, ConvertPointsToCentimeters(WordAddin.AppGlobals.WordApplication, GetWordHeaderDistance(vPS)))
        vPS = Nothing

        BuildPageSetup = crPS

    End Function


    ''' <summary>
    ''' A blank or whitespace-only str1 only shows a tip. Otherwise the first stored row matching
    ''' both names fills the font, indent, spacing, numbering and grid controls. When bSaveAs is
    ''' set, the same row also fills the page margins and the picture path.
    ''' </summary>
    Private Sub ShowFormatDetails(ByVal str1 As String, ByVal str2 As String, ByVal bSaveAs As Boolean)
        Dim drObject As DataRow
        Dim dt As DataTable

        If GetTextLength(TrimText(str1)) = 0 Then
            SetLabelXText(ReadTip(Me), GetResourceString(102434))
            Exit Sub
        End If

        ' Single quotes are doubled in both names so that a name containing one stays inside its
        ' quoted SQL literal.
        dt = QueryDataTable(FormatTextWithTwoArgs(GetResourceString(102460), str1.Replace("'", "''"), str2.Replace("'", "''")), 1)

        If GetDataRowCount(GetDataTableRows(dt)) > 0 Then
            ' When several rows match, only the first is used.
            drObject = GetDataRowAt(GetDataTableRows(dt), 0)
            SetLabelXText(ReadTip(Me), "")

            'Binding data with screen controls
            SetComboBoxText(GetChineseFontName(Me), GetDataRowValue(drObject, GetResourceString(4842)).ToString())
            SetComboBoxText(GetEnglishFontName(Me), GetDataRowValue(drObject, GetResourceString(4868)).ToString())
            ' The size is stored as a label, and IndexOf finds that label's position so the key at
            ' the same index is shown. A label missing from FormatLabels gives -1, and
            ' FormatKeys(-1) throws.
            SetComboBoxText(GetFontSizeValue(Me), FormatKeys(Array.IndexOf(FormatLabels, GetDataRowValue(drObject, GetResourceString(91920)).ToString())))
            SetCheckBoxChecked(GetFontBoldValue(Me), ToBooleanValue(GetDataRowValue(drObject, GetResourceString(91764))))
            SetComboBoxSelectedIndex(GetTextAlignmentValue(Me), ParseInteger(GetDataRowValue(drObject, GetResourceString(100936)).ToString()))

            SetDoubleInputValue(ReadLeftIndent(Me), ParseDouble(GetDataRowValue(drObject, GetResourceString(100674)).ToString()))
            SetDoubleInputValue(ReadRightIndent(Me), ParseDouble(GetDataRowValue(drObject, GetResourceString(100698)).ToString()))
            SetComboBoxText(GetIndentCharValue(Me), GetDataRowValue(drObject, GetResourceString(100972)).ToString())
            SetComboBoxText(GetFirstIndentCharValue(Me), GetDataRowValue(drObject, GetResourceString(100996)).ToString())
            SetDoubleInputValue(ReadFirstLineIndent(Me), ParseDouble(GetDataRowValue(drObject, GetResourceString(100878)).ToString()))

            SetComboBoxText(GetSpaceCharValue(Me), GetDataRowValue(drObject, GetResourceString(101090)).ToString())
            SetDoubleInputValue(ReadSpaceBefore(Me), ParseDouble(GetDataRowValue(drObject, GetResourceString(100740)).ToString()))
            SetDoubleInputValue(ReadSpaceAfter(Me), ParseDouble(GetDataRowValue(drObject, GetResourceString(100774)).ToString()))
            SetComboBoxText(GetLineSpacingRuleValue(Me), GetDataRowValue(drObject, GetResourceString(102596)).ToString())
            SetDoubleInputValue(ReadLineSpacing(Me), ParseDouble(GetDataRowValue(drObject, GetResourceString(100806)).ToString()))

            SetComboBoxText(GetListNumberStyleValue(Me), GetDataRowValue(drObject, GetResourceString(101422)).ToString())
            SetCheckBoxChecked(GetAliGridValue(Me), ParseBoolean(GetDataRowValue(drObject, GetResourceString(101130)).ToString()))

            If bSaveAs Then
                SetComboBoxText(GetListNumberStyleValue(Me), GetDataRowValue(drObject, GetResourceString(101422)).ToString())
                SetDoubleInputText(ReadTopMargin(Me), GetDataRowValue(drObject, GetResourceString(92512)).ToString())
                SetDoubleInputText(ReadBottomMargin(Me), GetDataRowValue(drObject, GetResourceString(92578)).ToString())
                SetDoubleInputText(ReadLeftMargin(Me), GetDataRowValue(drObject, GetResourceString(92606)).ToString())
                SetDoubleInputText(ReadRightMargin(Me), GetDataRowValue(drObject, GetResourceString(92630)).ToString())
                SetDoubleInputText(ReadHeaderDistance(Me), GetDataRowValue(drObject, GetResourceString(92656)).ToString())
                SetDoubleInputText(ReadFooterDistance(Me), GetDataRowValue(drObject, GetResourceString(92688)).ToString())
                SetToolStripItemTag(ReadPicPath(Me), GetDataRowValue(drObject, GetResourceString(102638)).ToString())
                ' The Tag keeps the bare stored file name. The tooltip shows it combined with
                ' ProcessedPath and the folder given by the same resource string.
                WriteToolStripItemToolTipText(ReadPicPath(Me), CombinePathParts(WordAddin.AppGlobals.ProcessedPath, GetResourceString(102638), GetDataRowValue(drObject, GetResourceString(102638)).ToString()))
            End If

            drObject = Nothing
        Else
            ' With no stored row, the defaults depend on str2. A numeric str2 gets alignment index
            ' 0 and bold. Any other value gets index 3 and not bold. The tip then names both
            ' strings.
            If IsNumericValue(str2) Then
                SetComboBoxSelectedIndex(GetTextAlignmentValue(Me), 0)
                SetCheckBoxChecked(GetFontBoldValue(Me), True)
            Else
                SetComboBoxSelectedIndex(GetTextAlignmentValue(Me), 3)
                SetCheckBoxChecked(GetFontBoldValue(Me), False)
            End If

            SetLabelXText(ReadTip(Me), FormatTextWithTwoArgs(GetResourceString(102648), str1, str2))
        End If

    End Sub


    ''' <summary>
    ''' Returns Nothing, not an empty list, when the report has no rows past row 0. Otherwise each
    ''' later row whose column 2 is not blank becomes one line built from columns 1 to 3. For
    ''' example, RowCount 4 checks rows 1 to 3. When every column 2 is blank, the result is an empty
    ''' list.
    ''' </summary>
    Private Function CollectReportLines() As List(Of String)
        Dim lines As List(Of String) = Nothing
        Dim rpt As Reporting.Report = ListNumReport

        If rpt.RowCount > 1 Then
            lines = New List(Of String)
            For i As Integer = 1 To rpt.RowCount - 1
                ' CStr turns a Nothing value into an empty string, so IsNullOrWhiteSpace skips
                ' empty cells without throwing.
                If Not String.IsNullOrWhiteSpace(CStr(rpt(i, 2).Value)) Then lines.Add(String.Format(ResourceLookup.ResourceStrings.BoxInt(78688), rpt(i, 1).Value, rpt(i, 2).Value, rpt(i, 3).Value))
            Next i
        End If
        rpt = Nothing

        Return lines
    End Function

End Class
