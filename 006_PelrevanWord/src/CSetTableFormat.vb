' Applies a set of table formatting choices from a CTableFormatProperty to one Word table through
' the Word interop object model. Callers assign MyCTableFormatProperty and WordTable, then call
' SetFormat, which runs the format steps in a fixed order. Every shown step except the line-grid
' one first checks its own flag on the settings object and returns without touching the table when
' that flag is off. Lengths kept in centimeters are turned into points with CentimetersToPoints.
' Word flags are written as integers, where -1 means true and 0 false. Two steps move the
' application's Selection, so the user's selection ends up inside the table.
Imports MsWord = Microsoft.Office.Interop.Word
Imports Pelrevan.Common

Partial Public Class CSetTableFormat
    ''' <summary>
    ''' Source of every setting read below; it must be assigned before any step runs, since each
    ''' step reads it without a null check.
    ''' </summary>
    Public Property MyCTableFormatProperty As CTableFormatProperty
    ''' <summary>
    ''' The Word table being formatted; it must be set before SetFormat, as every step reaches into
    ''' it directly.
    ''' </summary>
    Public Property WordTable As MsWord.Table

    ''' <summary>
    ''' Later steps can overwrite what earlier ones set. SetTableCellAli_MainCOM runs after
    ''' SetTitleAliCenter, so it can reset paragraph alignment in any row its range covers,
    ''' including the first row when the title-row count is 1.
    ''' </summary>
    Public Sub SetFormat()
        SetTableFont()
        SetTableFontSize()
        SetTableIndent()
        SetTableParSpace()
        SetTableDisableLineHeightGrid()
        SetTableWidth()
        SetTableRowHeight()
        SetAllowPageBreaks()
        SetTableDistributeWidth() '平均分布各列，必须放在行列字体设置后面
        SetTableAligment()
        SetTitleAliCenter()
        SetTableCellVerticalMiddle()
        SetTableWrapAroundText()
        SetTablePadding()
        SetTotalRowCellUnderlineDouble()
        SetTableCellAli_MainCOM()
        SetTitleRowsBold()
    End Sub

    ''' <summary>
    ''' Bolds the leading rows whose index is below the title-row count; with a count of 3, rows 1
    ''' and 2 become bold.
    ''' </summary>
    Private Sub SetTitleRowsBold()
        Dim myProperty As CTableFormatProperty = MyCTableFormatProperty
        Dim isTitleBold As Boolean = myProperty.SetTitleBold
        If isTitleBold Then
            Dim titleRowsCount As Integer = CToolUtils.BackTableTitleRowsCount(WordTable)
            Dim myTable As MsWord.Table = WordTable
            ' Table cells are enumerated row by row, so the first cell at or past the limit ends
            ' the loop and no later cell needs checking.
            For Each myCell As MsWord.Cell In myTable.Range.Cells
                If myCell.RowIndex < titleRowsCount Then
                    ' -1 is Word's integer form of true for Font.Bold.
                    myCell.Range.Font.Bold = -1
                Else
                    Exit For
                End If
            Next
            myTable = Nothing
        End If
        myProperty = Nothing
    End Sub

    Public Sub SetAllowPageBreaks()
        Dim myProperty As CTableFormatProperty = MyCTableFormatProperty
        Dim isModifyAllowPage As Boolean = myProperty.AllowBreakAcrossPages
        If isModifyAllowPage Then
            ' One flag decides whether to touch the setting at all, and a second holds the value
            ' to apply. CInt turns that value into the integer Word expects.
            WordTable.Rows.AllowBreakAcrossPages = CInt(myProperty.SetAllowBreakAcrossPages)
        End If
        myProperty = Nothing
    End Sub

    Public Sub SetTableFont()
        Dim isModifyFont As Boolean = MyCTableFormatProperty.SetFontCheckBox
        If (Not isModifyFont) Then
            Exit Sub
        End If
        Dim currentFont As MsWord.Font = WordTable.Range.Font
        ' East Asian text takes the Chinese font, while both ASCII and other scripts take the
        ' English font.
        currentFont.NameFarEast = MyCTableFormatProperty.ChineseFontTextBox
        currentFont.NameAscii = MyCTableFormatProperty.EnglishFontTextBox
        currentFont.NameOther = MyCTableFormatProperty.EnglishFontTextBox
        currentFont.Name = ""
        currentFont = Nothing
    End Sub

    Public Sub SetTableFontSize()
        Dim hasUpdateFontSize As Boolean = MyCTableFormatProperty.SetFontSizeCheckBox
        If (Not hasUpdateFontSize) Then
            Exit Sub
        End If
        ' Applies one point size to every character in the table range.
        WordTable.Range.Font.Size = MyCTableFormatProperty.FontSize
    End Sub

    Public Sub SetTableIndent()
        Dim isModifyIndent As Boolean = MyCTableFormatProperty.SetIndentCheckBox
        If Not isModifyIndent Then Exit Sub
        Dim myTableParagraphFormat As MsWord.ParagraphFormat = WordTable.Range.ParagraphFormat
        ' These calls and the zeroing below clear any indent left in either unit, character or
        ' point, so the new value is not combined with an old one.
        myTableParagraphFormat.IndentFirstLineCharWidth(-10000)
        myTableParagraphFormat.IndentCharWidth(-10000)
        myTableParagraphFormat.MirrorIndents = 0
        myTableParagraphFormat.CharacterUnitLeftIndent = 0
        myTableParagraphFormat.CharacterUnitRightIndent = 0
        myTableParagraphFormat.CharacterUnitFirstLineIndent = 0
        myTableParagraphFormat.LeftIndent = 0
        myTableParagraphFormat.RightIndent = 0
        myTableParagraphFormat.FirstLineIndent = 0

        ' A unit flag of 0 means the indent is counted in characters; any other value means
        ' centimeters. For example, 0.5 with flag 1 becomes CentimetersToPoints(0.5), about 14.17
        ' pt.
        Dim isLeftIndentChar As Boolean = (MyCTableFormatProperty.LeftIndentChar = 0)
        If isLeftIndentChar Then
            myTableParagraphFormat.CharacterUnitLeftIndent = MyCTableFormatProperty.LeftIndent
        Else
            myTableParagraphFormat.LeftIndent = myTableParagraphFormat.Application.CentimetersToPoints(MyCTableFormatProperty.LeftIndent)
        End If
        Dim isRightIndentChar As Boolean = (MyCTableFormatProperty.RightIndentChar = 0)
        If isRightIndentChar Then
            myTableParagraphFormat.CharacterUnitRightIndent = MyCTableFormatProperty.RightIndent
        Else
            myTableParagraphFormat.RightIndent = myTableParagraphFormat.Application.CentimetersToPoints(MyCTableFormatProperty.RightIndent)
        End If
        Dim isFirstLineIndentChar As Boolean = (MyCTableFormatProperty.FirstLineIndentChar = 0)
        If isFirstLineIndentChar Then
            myTableParagraphFormat.CharacterUnitFirstLineIndent = MyCTableFormatProperty.FirstLineIndent
        Else
            myTableParagraphFormat.FirstLineIndent = myTableParagraphFormat.Application.CentimetersToPoints(MyCTableFormatProperty.FirstLineIndent)
        End If
        myTableParagraphFormat.AutoAdjustRightIndent = CInt(MyCTableFormatProperty.AutoAdjustRightIndent)
        myTableParagraphFormat = Nothing
    End Sub

    Public Sub SetTableParSpace()
        Dim isModifySpace As Boolean = MyCTableFormatProperty.SetSpaceCheckBox
        If (Not isModifySpace) Then
            Exit Sub
        End If
        Dim myTableParagraphFormat As MsWord.ParagraphFormat = WordTable.Range.ParagraphFormat
        ' All spacing is reset in both line units and points first, so a value left in the unit
        ' not chosen below cannot add to the new one.
        myTableParagraphFormat.SpaceBeforeAuto = 0
        myTableParagraphFormat.LineUnitBefore = 0
        myTableParagraphFormat.SpaceBefore = 0
        myTableParagraphFormat.SpaceAfterAuto = 0
        myTableParagraphFormat.LineUnitAfter = 0
        myTableParagraphFormat.SpaceAfter = 0

        ' A unit flag of 0 writes the value as line units; otherwise it is written straight into
        ' SpaceBefore as points, with no conversion.
        Dim autoBeforeValue As Boolean = (MyCTableFormatProperty.SpaceBeforeChar = 0)
        If autoBeforeValue Then
            myTableParagraphFormat.LineUnitBefore = MyCTableFormatProperty.SpaceBefore
        Else
            myTableParagraphFormat.SpaceBefore = MyCTableFormatProperty.SpaceBefore
        End If

        Dim autoAfterValue As Boolean = (MyCTableFormatProperty.SpaceAfterChar = 0)
        If autoAfterValue Then
            myTableParagraphFormat.LineUnitAfter = MyCTableFormatProperty.SpaceAfter
        Else
            myTableParagraphFormat.SpaceAfter = MyCTableFormatProperty.SpaceAfter
        End If

        ' The stored rule number is used directly as a WdLineSpacing value.
        myTableParagraphFormat.LineSpacingRule = CType(MyCTableFormatProperty.LineSpacingRule, MsWord.WdLineSpacing)
        Dim myLineSpaceRule As Byte = MyCTableFormatProperty.LineSpacingRule
        ' Rules 0, 1, 2 and 5 (single, one-and-a-half, double, multiple) measure in lines, so the
        ' value is converted; 1.2 lines gives LinesToPoints(1.2), 14.4 pt. Rules 3 and 4 (at
        ' least, exactly) take the value as points, so 20 stays 20 pt. Any other number leaves
        ' LineSpacing unchanged.
        Select Case myLineSpaceRule
            Case 0, 1, 2, 5
                myTableParagraphFormat.LineSpacing = myTableParagraphFormat.Application.LinesToPoints(MyCTableFormatProperty.LineSpacingExatrly)
            Case 3, 4
                myTableParagraphFormat.LineSpacing = MyCTableFormatProperty.LineSpacingExatrly
        End Select
        ' Writes the inverse of the stored flag: -1 when it is False and 0 when it is True.
        myTableParagraphFormat.DisableLineHeightGrid = CInt(Not MyCTableFormatProperty.DisableLineHeightGrid)
        myTableParagraphFormat = Nothing
    End Sub

    Public Sub SetTableWidth()
        Dim isSetWidth As Boolean = MyCTableFormatProperty.TableWidthCheckBox
        If Not isSetWidth Then
            Exit Sub
        End If
        Dim myTable As MsWord.Table = WordTable
        Dim tableWidth As Single = MyCTableFormatProperty.TableWidthComboBox
        ' Combo value 1 fits the table to its content, 0 fits it to the window, and 2 sets a fixed
        ' width from TableWidthCm. Any other value changes nothing.
        If tableWidth = 1 Then
            myTable.AutoFitBehavior(MsWord.WdAutoFitBehavior.wdAutoFitContent) '根据内容自动调整表格
        ElseIf tableWidth = 0 Then
            myTable.AutoFitBehavior(MsWord.WdAutoFitBehavior.wdAutoFitWindow)
        ElseIf tableWidth = 2 Then
            myTable.PreferredWidthType = MsWord.WdPreferredWidthType.wdPreferredWidthPoints
            ' The conversion goes through the add-in's global Word application rather than the
            ' table's own. For example, 15 cm becomes about 425.2 pt.
            myTable.PreferredWidth = WordAddin.AppGlobals.WordApp.CentimetersToPoints(MyCTableFormatProperty.TableWidthCm) '厘米与点转换
        End If
        myTable = Nothing
    End Sub

    Public Sub SetTableRowHeight()
        Dim isModifyHeight As Boolean = MyCTableFormatProperty.RowsHeightCheckBox
        If Not isModifyHeight Then
            Exit Sub
        End If
        Dim myTable As MsWord.Table = WordTable
        Dim myRows As MsWord.Rows = myTable.Rows
        ' With the at-least rule, rows never shrink below the given height but can still grow to
        ' fit their content.
        myRows.HeightRule = MsWord.WdRowHeightRule.wdRowHeightAtLeast
        myRows.Height = myRows.Application.CentimetersToPoints(MyCTableFormatProperty.RowsHeight)
        myRows = Nothing
        myTable = Nothing
    End Sub

    Public Sub SetTableAligment()
        Dim isModifyAli As Boolean = MyCTableFormatProperty.TableAliCheckBox
        If Not isModifyAli Then
            Exit Sub
        End If
        Dim myTable As MsWord.Table = WordTable
        ' The combo index is cast straight to WdRowAlignment, which positions the whole table
        ' horizontally on the page.
        myTable.Rows.Alignment = CType(MyCTableFormatProperty.TableAliComboBox, MsWord.WdRowAlignment)
        myTable = Nothing
    End Sub

    Public Sub SetTitleAliCenter()
        Dim isHeadTitleCenter As Boolean = MyCTableFormatProperty.HeadTitleCenterCheckBox
        If Not isHeadTitleCenter Then
            Exit Sub
        End If
        Dim myTable As MsWord.Table = WordTable
        Dim mySelectRow As MsWord.Selection
        ' Selecting cell (1,1) and then SelectRow extends the selection over the entire first row.
        ' Only that row is centered, however many title rows the table has.
        myTable.Cell(1, 1).Select()
        mySelectRow = myTable.Application.Selection
        mySelectRow.SelectRow()
        mySelectRow.ParagraphFormat.Alignment = MsWord.WdParagraphAlignment.wdAlignParagraphCenter
        mySelectRow.Cells.VerticalAlignment = MsWord.WdCellVerticalAlignment.wdCellAlignVerticalCenter
        mySelectRow = Nothing
        myTable = Nothing
    End Sub

    Public Sub SetTableWrapAroundText()
        Dim isEntensurePage As Boolean = MyCTableFormatProperty.WrapAroundTextCheckBox
        If Not isEntensurePage Then Exit Sub
        ' Any nonzero combo value turns text wrapping on (-1), and zero turns it off (0).
        WordTable.Rows.WrapAroundText = CInt(MyCTableFormatProperty.WrapAroundTextComboBox <> 0)
    End Sub

    Public Sub SetTablePadding()
        Dim isModifyPadding As Boolean = MyCTableFormatProperty.SetPaddingCheckBox
        If Not isModifyPadding Then Exit Sub
        Dim myTable As MsWord.Table
        myTable = WordTable
        ' These are the table's default cell margins, given in centimeters and stored by Word in
        ' points.
        myTable.TopPadding = myTable.Application.CentimetersToPoints(MyCTableFormatProperty.TopPadding)
        myTable.BottomPadding = myTable.Application.CentimetersToPoints(MyCTableFormatProperty.bottomPadding)
        myTable.LeftPadding = myTable.Application.CentimetersToPoints(MyCTableFormatProperty.LeftPadding)
        myTable.RightPadding = myTable.Application.CentimetersToPoints(MyCTableFormatProperty.RightPadding)
        myTable = Nothing
    End Sub

    Public Sub SetTableShading()
        Dim isModifyShadiing As Boolean = MyCTableFormatProperty.TableShadingCheckBox
        If Not isModifyShadiing Then
            Exit Sub
        End If
        Dim myTableShanding As MsWord.Shading = WordTable.Shading
        ' Both pattern colors are set to white, which shows as a plain white background.
        myTableShanding.ForegroundPatternColor = MsWord.WdColor.wdColorWhite
        myTableShanding.BackgroundPatternColor = MsWord.WdColor.wdColorWhite
        myTableShanding = Nothing
    End Sub

    ''' <summary>
    ''' Uses one of two modes. Content-based alignment runs when its flag is set and then returns.
    ''' Position-based alignment runs only when the content flag is off and the position flag is on.
    ''' </summary>
    Public Sub SetTableCellAli_MainCOM()
        Dim isModifyCellAli As Boolean = MyCTableFormatProperty.SetCellAliCheckBox
        Dim myTable As MsWord.Table
        Dim titleRowsCount As Byte
        Dim mySelection As MsWord.Selection
        Dim mySelectionText As String
        Dim myFirstRowCellAlignDict As Dictionary(Of Byte, MsWord.WdParagraphAlignment)
        Dim myCellList As List(Of MsWord.Cell)
        Dim myColumnIndex As Byte
        Dim myCellRange As MsWord.Range
        Dim myParagraphFormat As MsWord.ParagraphFormat
        Dim myEmptyCell As MsWord.Cell

        If isModifyCellAli Then
            myTable = WordTable
            titleRowsCount = CByte(CToolUtils.BackTableTitleRowsCount(WordTable))
            ' Selects from the start of the row numbered by the title-row count through the end of
            ' the table, so that row is included in the body.
            myTable.Application.Selection.SetRange(myTable.Cell(titleRowsCount, 1).Range.Start, myTable.Range.End)
            mySelection = myTable.Application.Selection
            myFirstRowCellAlignDict = New Dictionary(Of Byte, MsWord.WdParagraphAlignment)
            myCellList = New List(Of MsWord.Cell)
            For Each myCell As MsWord.Cell In mySelection.Cells
                myColumnIndex = CByte(myCell.ColumnIndex)
                myCellRange = myCell.Range
                ' Hidden characters such as cell end marks are stripped first, so an empty cell
                ' has zero length.
                mySelectionText = CStringUtils.ReplaceHideChar(myCellRange.Text)
                myParagraphFormat = myCellRange.ParagraphFormat
                ' Empty cells after the first column are set aside and aligned in a second pass.
                ' Empty first-column cells are not deferred and fall through to the checks below.
                If mySelectionText.Length = 0 AndAlso myColumnIndex > 1 Then
                    myCellList.Add(myCell)
                ElseIf Pelrevan.Common.CToolUtils.SumCellReg.IsMatch(mySelectionText) Then
                    myParagraphFormat.Alignment = CType(MyCTableFormatProperty.TotalTextComboBox, MsWord.WdParagraphAlignment)
                Else
                    If myColumnIndex = 1 Then
                        myParagraphFormat.Alignment = CType(MyCTableFormatProperty.TextAliComboBox, MsWord.WdParagraphAlignment)
                    ElseIf IsNumeric(mySelectionText) Or Pelrevan.Common.CToolUtils.ShitongZero.IsMatch(mySelectionText) Then
                        myParagraphFormat.Alignment = CType(MyCTableFormatProperty.NumberComboBox, MsWord.WdParagraphAlignment)
                        ' Only the first non-empty, non-total cell in each column past the first
                        ' is recorded, and its alignment becomes that column's default.
                        If Not myFirstRowCellAlignDict.ContainsKey(myColumnIndex) Then
                            myFirstRowCellAlignDict.Add(myColumnIndex, CType(MyCTableFormatProperty.NumberComboBox, MsWord.WdParagraphAlignment))
                        End If
                    Else
                        myParagraphFormat.Alignment = CType(MyCTableFormatProperty.TextAliComboBox, MsWord.WdParagraphAlignment)
                        If Not myFirstRowCellAlignDict.ContainsKey(myColumnIndex) Then
                            myFirstRowCellAlignDict.Add(myColumnIndex, CType(MyCTableFormatProperty.TextAliComboBox, MsWord.WdParagraphAlignment))
                        End If
                    End If
                    myParagraphFormat = Nothing
                    myCellRange = Nothing
                End If
            Next
            ' Each deferred empty cell copies its column's recorded alignment. For example, if the
            ' first body cell in column 3 held "12.5", later empty cells in column 3 get the
            ' number alignment. Columns with no recorded value leave their empty cells as they
            ' are.
            For Each myCell As MsWord.Cell In myCellList
                myEmptyCell = myCell
                If myFirstRowCellAlignDict.ContainsKey(CByte(myCell.ColumnIndex)) Then
                    myEmptyCell.Range.ParagraphFormat.Alignment = myFirstRowCellAlignDict(CByte(myCell.ColumnIndex))
                End If
                myEmptyCell = Nothing
            Next
            myTable = Nothing
            Exit Sub
        End If

        Dim isPositionAli As Boolean = MyCTableFormatProperty.PostionAliCheckBox
        If Not isPositionAli Then
            Exit Sub
        End If
        Dim myPositionTable As MsWord.Table = WordTable
        Dim minRowIndex As Byte = CByte(CToolUtils.BackTableTitleRowsCount(WordTable))
        Dim myTableInfo As CWordTableInfo_ExplainTable
        myTableInfo = CWordTableInfo_ExplainTable.Com_GetOneTableCellsInfo(WordTable)
        Dim myCellsValue As List(Of CCell_Com) = CType(myTableInfo.CellsValue, List(Of CCell_Com))
        ' Keeps only cells whose row index is at or past the title-row count, the same starting
        ' row the content mode uses.
        Dim myBodyCells As List(Of CCell_Com) = myCellsValue.FindAll(Function(x) x.RowIndex >= minRowIndex)
        Dim lastCellIndex As Integer = myBodyCells.Count - 1
        For cellIndex As Integer = 0 To lastCellIndex
            Dim currentCell As CCell_Com = myBodyCells(cellIndex)
            Dim myWordCell As MsWord.Cell = currentCell.Cell
            ' Word column 1 gets the first-column alignment, or the total alignment when its text
            ' matches the sum pattern.
            If currentCell.WordCoIndex = 1 Then
                If Not Pelrevan.Common.CToolUtils.SumCellReg.IsMatch(currentCell.CellText) Then
                    myWordCell.Range.ParagraphFormat.Alignment = CType(MyCTableFormatProperty.FirstColumn, MsWord.WdParagraphAlignment)
                Else
                    myWordCell.Range.ParagraphFormat.Alignment = CType(MyCTableFormatProperty.TotalTextCell, MsWord.WdParagraphAlignment)
                End If
            ElseIf cellIndex < lastCellIndex Then
                ' A cell whose next list entry sits on another row ends its row and gets the
                ' last-column alignment. This depends on the list being in row order. In a
                ' four-cell row, cell 1 is first-column, cells 2 and 3 are other, and cell 4 is
                ' last.
                Dim nextCell As CCell_Com = myBodyCells(cellIndex + 1)
                If nextCell?.RowIndex <> currentCell.RowIndex Or nextCell Is Nothing Then
                    myWordCell.Range.ParagraphFormat.Alignment = CType(MyCTableFormatProperty.LastColumn, MsWord.WdParagraphAlignment)
                Else
                    myWordCell.Range.ParagraphFormat.Alignment = CType(MyCTableFormatProperty.OtherColumn, MsWord.WdParagraphAlignment)
                End If
            Else
                ' The final body cell has no following entry, so it always ends its row.
                myWordCell.Range.ParagraphFormat.Alignment = CType(MyCTableFormatProperty.LastColumn, MsWord.WdParagraphAlignment)
            End If
            myWordCell = Nothing
        Next
        myPositionTable = Nothing
    End Sub

    ''' <summary>
    ''' Runs on every call, with no flag to check. It writes the same inverted value as
    ''' SetTableParSpace, even when that step was skipped.
    ''' </summary>
    Public Sub SetTableDisableLineHeightGrid()
        Dim isDisableLineGrid As Boolean = MyCTableFormatProperty.DisableLineHeightGrid
        WordTable.Range.ParagraphFormat.DisableLineHeightGrid = CInt(Not isDisableLineGrid)
    End Sub
End Class
