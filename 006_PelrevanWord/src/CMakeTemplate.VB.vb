' Builds table-formatting data and worksheet formulas, and provides thin wrappers that cast
' loosely typed Object arguments to concrete Excel interop, EPPlus, settings and file types.
' CreatEpplusBorder turns one database record into an EPPlus border description. ApplyRowFormulas
' writes per-column formulas into the rows of an EPPlus worksheet whose label cells it is given.
' LoadXmlTableSet gathers font, alignment, border and row-height values from application settings
' for Word table output. The wrappers share no state except My.Settings, where setter changes stay
' in memory until SaveSettings persists them.
Imports System.Drawing
Imports System.IO
Imports System.Text
Imports System.Windows.Forms
Imports Pelrevan.Common
Imports Pelrevan.Tools
Imports Microsoft.Office.Interop
Imports OfficeOpenXml
Imports OfficeOpenXml.Style
Imports System.Configuration
Partial Public Class CMakeTemplate

    ''' <summary>
    ''' Builds the border set from one configuration record. Each of the eight border positions is
    ''' filled only when its flag field compares equal to True. Positions left unset keep whatever a
    ''' new CEpplus_CTableBorder starts with.
    ''' </summary>
    Public Shared Function CreatEpplusBorder() As CEpplus_CTableBorder
        Dim _Rtn As CEpplus_CTableBorder
        Dim _Border As CEpplus_CTableBorder
        Dim _Table As Dictionary(Of String, Object)
        Dim _Line As String

        _Border = New CEpplus_CTableBorder
        ' The record's columns are read by name through this dictionary. Every key below except
        ' the line-style one comes from LookupString, so the column names live in the resource
        ' table rather than in this code.
        _Table = CDoSql.SearchSetDbToDic("select * from EpplusTableBorder")

        ' The line style is parsed to an integer and turned back into a string once. It is then
        ' shared by every border created below, so all enabled edges get the same style and only
        ' their two per-edge fields differ.
        _Line = CStr(IntToString(ParseInt(CStr(_Table("线型选择")))))

        ' Each block has the same shape: a flag column decides whether to apply the border, and
        ' two further columns plus the shared line style build the CEpplus_CBorder that is passed
        ' to the matching setter.
        If CompareObjectsEqual(_Table(CStr(LookupString(106288))), True, False) Then
            SetTableTitleTop(_Border, New CEpplus_CBorder(CStr(_Table(CStr(LookupString(106260)))), CStr(_Table(CStr(LookupString(106274)))), _Line))
        End If
        If CompareObjectsEqual(_Table(CStr(LookupString(106330))), True, False) Then
            SetTableTitleBottom(_Border, New CEpplus_CBorder(CStr(_Table(CStr(LookupString(106302)))), CStr(_Table(CStr(LookupString(106316)))), _Line))
        End If
        If CompareObjectsEqual(_Table(CStr(LookupString(106372))), True, False) Then
            SetTableBorderLeft(_Border, New CEpplus_CBorder(CStr(_Table(CStr(LookupString(106344)))), CStr(_Table(CStr(LookupString(106358)))), _Line))
        End If
        If CompareObjectsEqual(_Table(CStr(LookupString(106414))), True, False) Then
            SetTableBorderRight(_Border, New CEpplus_CBorder(CStr(_Table(CStr(LookupString(106386)))), CStr(_Table(CStr(LookupString(106400)))), _Line))
        End If
        If CompareObjectsEqual(_Table(CStr(LookupString(106460))), True, False) Then
            SetTableMidVertical(_Border, New CEpplus_CBorder(CStr(_Table(CStr(LookupString(106428)))), CStr(_Table(CStr(LookupString(106444)))), _Line))
        End If
        If CompareObjectsEqual(_Table(CStr(LookupString(106508))), True, False) Then
            SetTableMidHorizontal(_Border, New CEpplus_CBorder(CStr(_Table(CStr(LookupString(106476)))), CStr(_Table(CStr(LookupString(106492)))), _Line))
        End If
        If CompareObjectsEqual(_Table(CStr(LookupString(106552))), True, False) Then
            SetTableFooterTop(_Border, New CEpplus_CBorder(CStr(_Table(CStr(LookupString(106524)))), CStr(_Table(CStr(LookupString(106538)))), _Line))
        End If
        If CompareObjectsEqual(_Table(CStr(LookupString(106594))), True, False) Then
            SetTableFooterBottom(_Border, New CEpplus_CBorder(CStr(_Table(CStr(LookupString(106566)))), CStr(_Table(CStr(LookupString(106580)))), _Line))
        End If

        _Rtn = _Border
        Return _Rtn
    End Function
    ''' <summary>
    ''' Gives a cell range a solid background in the given RGB colour.
    ''' </summary>
    Private Shared Sub SetCellFill(pRng As Object, pRGBColor As Color)
        Dim _ExcelFill As ExcelFill

        _ExcelFill = CType(GetStyleFill(GetRangeStyle(pRng)), ExcelFill)
        ' The pattern is set before the colour because EPPlus rejects a background colour while
        ' the fill pattern is still None.
        SetFillPatternType(_ExcelFill, ExcelFillStyle.Solid)
        SetColorValue(GetFillBackgroundColor(_ExcelFill), pRGBColor)
        _ExcelFill = Nothing
    End Sub
    ''' <summary>
    ''' Writes a formula into every cell from the column after each label up to pEndCol. pHejiRow
    ''' marks the first row of the block that the next ordinary row aggregates, and it moves forward
    ''' as the loop goes through pTable in order.
    ''' </summary>
    Private Shared Sub ApplyRowFormulas(pWsd As Object, pTable As List(Of ExcelRange), pEndCol As Integer, pHejiRow As Integer)

        Dim _RowRng As ExcelRange
        Dim _FormulateRng As ExcelRange
        ' Counts the labels that match the regex. The count decides whether a matching row
        ' combines the other rows or is handled like an ordinary row.
        Dim _Count As Byte = CByte(pTable.Where(Function(c) Pelrevan.Common.CToolUtils.HejiRowLineDoubleReg.IsMatch(c.Value)).Count)

        For Each _Rng As ExcelRange In pTable
            With _Rng
                ' The row span starts one column to the right of the label, so the label cell
                ' itself never receives a formula.
                _RowRng = DirectCast(pWsd, ExcelWorksheet).Cells(.Start.Row, .Start.Column + 1, .Start.Row, pEndCol)
                If Pelrevan.Common.CToolUtils.HejiRowLineDoubleReg.IsMatch(CStr(.Value)) Then
                    If _Count > 1 Then
                        For Each _Cell As ExcelRangeBase In _RowRng
                            Dim _Sbd As New List(Of String)
                            ' When several labels match, each cell of a matching row references
                            ' the same column in every non-matching row of pTable, wherever that
                            ' row lies. For example, non-matching rows 6 and 10 in column C give
                            ' the addresses C6 and C10, joined with the resource separator.
                            For Each _Rng2 As ExcelRange In pTable.Where(Function(c) Not Pelrevan.Common.CToolUtils.HejiRowLineDoubleReg.IsMatch(c.Value))
                                _FormulateRng = DirectCast(pWsd, ExcelWorksheet).Cells(_Rng2.Start.Row, _Cell.Start.Column)
                                _Sbd.Add(_FormulateRng.Address)
                            Next
                            _Cell.Formula = String.Format(ResourceLookup.ResourceStrings.BoxInt(65976), Join(_Sbd.ToArray(), ResourceLookup.ResourceStrings.BoxInt(55840)))
                        Next
                    Else
                        ' With only one matching label, that row is treated like an ordinary row
                        ' and aggregates the contiguous block above it.
                        GoTo MakeUnits
                    End If
                ElseIf pHejiRow < .Start.Row Then
' Cells that already hold a formula are left untouched.
MakeUnits:
                    For Each _Cell As ExcelRangeBase In _RowRng
                        With _Cell
                            If Len(.Formula) = 0 Then
                                ' The source range runs from pHejiRow down to the row just above
                                ' the current row in the same column. Example: pHejiRow = 3 and a
                                ' label at row 7 in column D give D3:D6.
                                _FormulateRng = DirectCast(pWsd, ExcelWorksheet).Cells(pHejiRow, .Start.Column, .Start.Row - 1, .Start.Column)
                                .Formula = String.Format(ResourceLookup.ResourceStrings.BoxInt(65976), _FormulateRng.Address)
                            End If
                        End With
                    Next
                End If
                ' The next block always starts right after the current row, even when no formula
                ' was written. An ordinary row at or above pHejiRow therefore writes nothing but
                ' still moves the start.
                pHejiRow = .Start.Row + 1
            End With
        Next

    End Sub
    ''' <summary>
    ''' Returns the font, the alignment map, the border settings and the row height as one tuple.
    ''' Nothing is cached, so each call re-reads the current settings.
    ''' </summary>
    Public Shared Function LoadXmlTableSet() As (CCFont, Dictionary(Of String, Byte), CWordTableBorder_Xml, Integer)
        Dim _CFont As New CCFont
        Dim _Dic As New Dictionary(Of String, Byte)

        Dim _Cfg As My.MySettings = My.Settings
        ' The configured row height is scaled by 567.6 and rounded by CInt. For example, 1.0 gives
        ' 568 and 0.8 gives 454.08, which rounds to 454.
        Dim _TableRowHeight As Integer = CInt(567.6 * _Cfg.AddTableSet_TableRowheight)

        With _CFont
            .ChineseFontName = _Cfg.AddTableSet_ChineseFontName
            .EnglishName = _Cfg.AddTableSet_EnglishFontName
            ' The font size is stored doubled, so a setting of 10.5 becomes 21.
            .FontSize = _Cfg.AddTableSet_FontSize * 2
            .isbold = False
        End With

        ' The three alignment entries are keyed by resource strings. Dictionary.Add throws if two
        ' of those keys are equal.
        _Dic.Add(ResourceLookup.ResourceStrings.BoxInt(108736), CSetTableCellFormat_Xml.FromLeftMidRightToJustificationValues(_Cfg.TableFormat_Cell_TextCell))
        _Dic.Add(ResourceLookup.ResourceStrings.BoxInt(108744), CSetTableCellFormat_Xml.FromLeftMidRightToJustificationValues(_Cfg.TableFormat_Cell_NumberCell))
        _Dic.Add(ResourceLookup.ResourceStrings.BoxInt(108752), CSetTableCellFormat_Xml.FromLeftMidRightToJustificationValues(_Cfg.TableFormat_Cell_TotalTextCellPostionAli))

        ' Clearing the local reference does not affect My.Settings itself.
        _Cfg = Nothing

        Return (_CFont, _Dic, WordTableUpdate.TableUpdater.LoadBorderSettings(), _TableRowHeight)
    End Function

    ''' <summary>
    ''' Each wrapper from here on casts its Object arguments with DirectCast. An argument of the
    ''' wrong runtime type throws InvalidCastException instead of being converted.
    ''' </summary>
    Friend Shared Function FileExists(pPath As Object) As Boolean
        Return File.Exists(DirectCast(pPath, String))
    End Function

    Friend Shared Function GetFileStem(pPath As Object) As Object
        Return Path.GetFileNameWithoutExtension(DirectCast(pPath, String))
    End Function

    Friend Shared Function IsFileOpened(pPath As Object) As Boolean
        Return Pelrevan.Common.CToolUtils.isOpened(DirectCast(pPath, String))
    End Function

    Friend Shared Function CheckAndAddComAreaJson(pPath As Object, pJson As Object) As Object
        Return Com_CheckAndAddAreaJson(DirectCast(pPath, String), DirectCast(pJson, String))
    End Function

    Friend Shared Function CheckAndAddXmlAreaJson(pPath As Object, pJson As Object) As Object
        Return Xml_CheckAndAddAreaJson(DirectCast(pPath, String), DirectCast(pJson, String))
    End Function

    ''' <summary>
    ''' Returns the live settings instance, which the setters and SaveSettings below expect to
    ''' receive.
    ''' </summary>
    Friend Shared Function GetSettings() As Object
        Return My.Settings
    End Function

    ''' <summary>
    ''' The change is held only in memory until SaveSettings is called with the same instance.
    ''' </summary>
    Friend Shared Sub SetRecentExcelPath(pSettings As Object, pValue As Object)
        DirectCast(pSettings, My.MySettings).MakeTP_RecentExcelPath = DirectCast(pValue, String)
    End Sub

    Friend Shared Sub SetAreaFile(pSettings As Object, pValue As Object)
        DirectCast(pSettings, My.MySettings).MakeTP_AreaFile = DirectCast(pValue, String)
    End Sub

    ''' <summary>
    ''' Works with the GetSettings result because MySettings derives from ApplicationSettingsBase.
    ''' </summary>
    Friend Shared Sub SaveSettings(pSettings As Object)
        DirectCast(pSettings, ApplicationSettingsBase).Save()
    End Sub

    ''' <summary>
    ''' Returns the resource string for an id. CreatEpplusBorder uses it to get its column names.
    ''' </summary>
    Friend Shared Function LookupString(pId As Integer) As Object
        Return ResourceLookup.ResourceStrings.BoxInt(pId)
    End Function

    ''' <summary>
    ''' Both overloads cast only the format argument. The remaining arguments are passed to
    ''' String.Format as they are.
    ''' </summary>
    Friend Shared Function FormatString(pFormat As Object, pArg As Object) As Object
        Return String.Format(DirectCast(pFormat, String), pArg)
    End Function

    Friend Shared Function FormatString(pFormat As Object, pArg0 As Object, pArg1 As Object) As Object
        Return String.Format(DirectCast(pFormat, String), pArg0, pArg1)
    End Function

    Friend Shared Function ExceptionToString(pException As Object) As Object
        Return DirectCast(pException, Exception).ToString()
    End Function

    Friend Shared Function ShowMessageBox(pText As Object, pCaption As Object, pButtons As MessageBoxButtons, pIcon As MessageBoxIcon) As DialogResult
        Return MessageBox.Show(DirectCast(pText, String), DirectCast(pCaption, String), pButtons, pIcon)
    End Function

    ''' <summary>
    ''' Uses the Visual Basic GetObject function, which can attach to a file or object by path and
    ''' class name.
    ''' </summary>
    Friend Shared Function GetComObject(pPath As Object, pClass As Object) As Object
        Return GetObject(DirectCast(pPath, String), DirectCast(pClass, String))
    End Function

    Friend Shared Function GetWorkbookApplication(pWorkbook As Object) As Object
        Return DirectCast(pWorkbook, Excel._Workbook).Application
    End Function

    Friend Shared Function GetWorkbookSheets(pWorkbook As Object) As Object
        Return DirectCast(pWorkbook, Excel._Workbook).Sheets
    End Function

    ''' <summary>
    ''' The index is passed to Sheets.Item untyped, so either a position or a sheet name can be
    ''' given.
    ''' </summary>
    Friend Shared Function GetSheetByIndex(pSheets As Object, pIndex As Object) As Object
        Return DirectCast(pSheets, Excel.Sheets).Item(pIndex)
    End Function

    Friend Shared Function GetWorksheetComments(pWorksheet As Object) As Object
        Return DirectCast(pWorksheet, Excel._Worksheet).Comments
    End Function

    Friend Shared Function GetCommentCount(pComments As Object) As Integer
        Return DirectCast(pComments, Excel.Comments).Count
    End Function

    Friend Shared Function CombinePath(pPath1 As Object, pPath2 As Object) As Object
        Return Path.Combine(DirectCast(pPath1, String), DirectCast(pPath2, String))
    End Function

    Friend Shared Sub SetAppUpdateAndDisplayAlerts(Value As Boolean, pApp As Object)
        CToolUtils.AppUpdateAndDisplayAlerts(Value, pApp)
    End Sub

    ''' <summary>
    ''' Excel's Comments collection is indexed from 1.
    ''' </summary>
    Friend Shared Function GetCommentAt(pComments As Object, pIndex As Integer) As Object
        Return DirectCast(pComments, Excel.Comments).Item(pIndex)
    End Function

    Friend Shared Function GetCommentParent(pComment As Object) As Object
        Return DirectCast(pComment, Excel.Comment).Parent
    End Function

    Friend Shared Function AppendText(pBuilder As Object, pText As Object) As Object
        Return DirectCast(pBuilder, StringBuilder).Append(DirectCast(pText, String))
    End Function

    ''' <summary>
    ''' FirstOrLast is passed straight through to BackExcelRngAddress, which decides how the address
    ''' is produced.
    ''' </summary>
    Friend Shared Function GetBackRangeAddress(pRng As Object, FirstOrLast As Boolean) As Object
        Return BackExcelRngAddress(DirectCast(pRng, Excel.Range), FirstOrLast)
    End Function

    Friend Shared Sub SetAreaAddress(pArea As Object, pValue As Object)
        DirectCast(pArea, CExcelPublicClass.CJdsArea).Address = DirectCast(pValue, String)
    End Sub

    Friend Shared Sub SetAreaName(pArea As Object, pValue As Object)
        DirectCast(pArea, CExcelPublicClass.CJdsArea).JdsName = DirectCast(pValue, String)
    End Sub

    Friend Shared Function GetRangeOffset(pRng As Object, pRowOffset As Object, pColumnOffset As Object) As Object
        Return DirectCast(pRng, Excel.Range).Offset(pRowOffset, pColumnOffset)
    End Function

    ''' <summary>
    ''' Returns its argument unchanged.
    ''' </summary>
    Friend Shared Function GetObjectValue(pValue As Object) As Object
        Return pValue
    End Function

    ''' <summary>
    ''' pDataType is forwarded as the optional argument of Range.Value.
    ''' </summary>
    Friend Shared Function GetRangeValue(pRng As Object, pDataType As Object) As Object
        Return DirectCast(pRng, Excel.Range).Value(pDataType)
    End Function

    Friend Shared Function ToStringValue(pValue As Object) As Object
        Return CStr(pValue)
    End Function

    Friend Shared Sub SetAreaTableTitle(pArea As Object, pValue As Object)
        DirectCast(pArea, CExcelPublicClass.CJdsArea).TableTitle = DirectCast(pValue, String)
    End Sub

    Friend Shared Function GetRangeRow(pRng As Object) As Integer
        Return DirectCast(pRng, Excel.Range).Row
    End Function

    Friend Shared Function GetRangeColumn(pRng As Object) As Integer
        Return DirectCast(pRng, Excel.Range).Column
    End Function

    Friend Shared Function GetBuilderText(pBuilder As Object) As Object
        Return DirectCast(pBuilder, StringBuilder).ToString()
    End Function

    Friend Shared Function GetStringLength(pText As Object) As Integer
        Return DirectCast(pText, String).Length
    End Function

    Friend Shared Sub WriteTextFile(pPath As Object, pText As Object)
        File.WriteAllText(DirectCast(pPath, String), DirectCast(pText, String))
    End Sub

    Friend Shared Function GetWorksheetNames(pWorksheet As Object) As Object
        Return DirectCast(pWorksheet, Excel._Worksheet).Names
    End Function

    Friend Shared Function GetAreaName(pArea As Object) As Object
        Return DirectCast(pArea, CExcelPublicClass.CJdsArea).JdsName
    End Function

    Friend Shared Function GetAreaAddress(pArea As Object) As Object
        Return DirectCast(pArea, CExcelPublicClass.CJdsArea).Address
    End Function

    ''' <summary>
    ''' All eleven arguments are passed by position to Excel's Names.Add, so their order must match
    ''' that method's parameter order.
    ''' </summary>
    Friend Shared Function AddName(pNames As Object, pName As Object, pRefersTo As Object, pVisible As Object, pMacroType As Object, pShortcutKey As Object, pCategory As Object, pNameLocal As Object, pRefersToLocal As Object, pCategoryLocal As Object, pRefersToR1C1 As Object, pRefersToR1C1Local As Object) As Object
        Return DirectCast(pNames, Excel.Names).Add(pName, pRefersTo, pVisible, pMacroType, pShortcutKey, pCategory, pNameLocal, pRefersToLocal, pCategoryLocal, pRefersToR1C1, pRefersToR1C1Local)
    End Function

    ''' <summary>
    ''' Unlike the other area setters, this one casts to CCheckArea rather than CJdsArea.
    ''' </summary>
    Friend Shared Sub SetCheckAreaErrorInfo(pArea As Object, pValue As Object)
        DirectCast(pArea, CExcelPublicClass.CCheckArea).ErrInfo = DirectCast(pValue, String)
    End Sub

End Class
