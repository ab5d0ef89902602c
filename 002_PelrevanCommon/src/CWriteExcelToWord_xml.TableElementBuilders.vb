' Builds and adjusts the Open XML parts of Word tables: rows, widths, heights, cell properties and
' paragraph properties. AdjustTableRows grows or shrinks a table around a zero-based row index.
' CreateTableCell assembles a cell from a late-bound cell description, using
' CreateTableCellProperties and CreateParagraph. The Set helpers update an existing element when
' there is one and create it otherwise. Elements are appended in the order the WordprocessingML
' schema expects.
Imports DocumentFormat.OpenXml
Imports DocumentFormat.OpenXml.Wordprocessing

Partial Public Class CWriteExcelToWord_xml

    ''' <summary>
    ''' 按行数增减表格行：正数时在指定行后插入（或在末尾追加）新行，负数时删除指定位置的行
    ''' </summary>
    Private Shared Sub AdjustTableRows(ByVal targetTable As Table, ByVal rowDelta As Integer, ByVal totalRows As Integer, ByVal rowIndex As Byte)
        ' rowIndex is zero-based and is also the anchor for insertion and the position for
        ' removal.
        Dim rowHeightValue As UInt32Value
        Dim rowProps As TableRowProperties
        Dim anchorRow As TableRow
        If rowDelta > 0 Then
            '新行使用表格中第一个行高
            rowHeightValue = targetTable.Descendants(Of TableRowHeight)().FirstOrDefault()?.Val
            ' Example: with 5 rows and rowIndex 2, new rows go after the third row; with rowIndex
            ' 5 or more they are appended at the end.
            If totalRows > rowIndex Then
                '在指定行之后插入
                anchorRow = targetTable.Elements(Of TableRow)().ElementAtOrDefault(rowIndex)
                ' Each new row goes directly after the same anchor, so all of them end up as a
                ' block following it.
                For i As Integer = 1 To rowDelta
                    rowProps = New TableRowProperties()
                    rowProps.AppendChild(New TableRowHeight() With {.Val = rowHeightValue})
                    targetTable.InsertAfter(New TableRow() With {.TableRowProperties = rowProps}, anchorRow)
                Next
            Else
                '在表格末尾追加
                For i As Integer = 1 To rowDelta
                    rowProps = New TableRowProperties()
                    rowProps.AppendChild(New TableRowHeight() With {.Val = rowHeightValue})
                    targetTable.AppendChild(New TableRow() With {.TableRowProperties = rowProps})
                Next
            End If
        ElseIf rowDelta < 0 Then
            '删除多余的行
            For i As Integer = 1 To -rowDelta
                ' The row at rowIndex is removed repeatedly, and each removal shifts the next row
                ' into that position. For example, rowDelta -2 with rowIndex 3 removes the
                ' original rows at indexes 3 and 4.
                targetTable.RemoveChild(targetTable.Elements(Of TableRow)().ElementAtOrDefault(rowIndex))
            Next
        End If
    End Sub

    ''' <summary>
    ''' 创建单元格，包括单元格属性和段落
    ''' </summary>
    Private Shared Function CreateTableCell(ByVal cellInfo As Object, ByVal isCenter As Boolean, ByVal width As Object, ByVal lineSpacing As Object, ByVal alignment As Object) As TableCell
        Try
            Dim cell As TableCell = New TableCell()
            ' cellInfo is read late-bound and must expose ColSpan, IsMergeContinue, RowSpan and
            ' Text. The cell properties are added before the paragraph because the schema requires
            ' tcPr to come first in a cell.
            cell.AppendChild(CreateTableCellProperties(CInt(cellInfo.ColSpan), CBool(cellInfo.IsMergeContinue), CInt(cellInfo.RowSpan), width))
            cell.AppendChild(CreateParagraph(cellInfo.Text, isCenter, lineSpacing, alignment))
            Return cell
        Catch ex As Exception
            ' On any failure the error is shown to the user and the function returns Nothing
            ' instead of a cell.
            MessageBox.Show(ex.Message, "错误", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return Nothing
    End Function

    ''' <summary>
    ''' 设置表格宽度，没有表格属性时创建
    ''' </summary>
    Private Shared Sub SetTableWidth(ByVal targetTable As Table, ByVal width As Object, ByVal unit As TableWidthUnitValues)
        Dim tableProps As TableProperties = targetTable.Descendants(Of TableProperties)().FirstOrDefault()
        If tableProps Is Nothing Then
            tableProps = New TableProperties() With {.TableWidth = CreateTableWidth(width, unit)}
            ' AddChild with False places the properties where the schema allows, ahead of the
            ' rows, instead of throwing.
            targetTable.AddChild(tableProps, False)
        Else
            ' A table width is created first if the existing properties have none.
            If tableProps.TableWidth Is Nothing Then
                tableProps.TableWidth = New TableWidth()
            End If
            ' In this branch a TableWidth is guaranteed to exist, so First cannot fail. width is
            ' stored as text, and unit controls how it is read, for example Dxa or Pct.
            With tableProps.Descendants(Of TableWidth)().First()
                .Width = CStr(width)
                .Type = unit
            End With
        End If
    End Sub

    Private Shared Function CreateTableWidth(ByVal width As Object, ByVal unit As TableWidthUnitValues) As TableWidth
        Return New TableWidth() With {
            .Width = CStr(width),
            .Type = unit
        }
    End Function

    ''' <summary>
    ''' 设置行高，没有行高时创建
    ''' </summary>
    Private Shared Sub SetRowHeight(ByVal row As TableRow, ByVal height As Object)
        Dim rowHeight As TableRowHeight = row.Descendants(Of TableRowHeight)().FirstOrDefault()
        If rowHeight Is Nothing Then
            ' AtLeast makes the value a minimum, so the row can still grow to fit its content.
            rowHeight = New TableRowHeight() With {
                .Val = CUInt(height),
                .HeightType = HeightRuleValues.AtLeast
            }
            ' The row properties container is created on demand so the height has a parent to live
            ' in.
            If row.TableRowProperties Is Nothing Then
                row.TableRowProperties = New TableRowProperties()
            End If
            row.TableRowProperties.AppendChild(rowHeight)
        Else
            With rowHeight
                .Val = CUInt(height)
                .HeightType = HeightRuleValues.AtLeast
            End With
        End If
    End Sub

    ''' <summary>
    ''' 创建单元格属性：宽度、跨列、垂直合并、垂直居中
    ''' </summary>
    Private Shared Function CreateTableCellProperties(ByVal colSpan As Integer, ByVal isMergeContinue As Boolean, ByVal rowSpan As Integer, ByVal width As Object) As TableCellProperties
        Dim cellProps As TableCellProperties = New TableCellProperties()
        If width IsNot Nothing Then
            ' Dxa widths are in twentieths of a point, so 1440 is one inch.
            Dim cellWidth As TableCellWidth = New TableCellWidth() With {
                .Width = CStr(width),
                .Type = TableWidthUnitValues.Dxa
            }
            cellProps.Append(cellWidth)
        End If
        ' A span of 1 is the default, so GridSpan is only written for wider cells.
        If colSpan > 1 Then
            Dim span As GridSpan = New GridSpan() With {.Val = colSpan}
            cellProps.Append(span)
        End If
        ' A cell with rowSpan above 1 starts a vertical merge when isMergeContinue is False and
        ' joins the merge above it when True.
        If rowSpan > 1 Then
            cellProps.Append(CreateVerticalMerge(isMergeContinue))
        End If
        ' Every cell is centred vertically, whatever its span.
        Dim verticalAlign As TableCellVerticalAlignment = New TableCellVerticalAlignment() With {.Val = TableVerticalAlignmentValues.Center}
        cellProps.Append(verticalAlign)
        Return cellProps
    End Function

    Private Shared Function CreateVerticalMerge(ByVal isContinue As Boolean) As VerticalMerge
        Dim merge As VerticalMerge = New VerticalMerge()
        ' A VerticalMerge without a value is read as restarting a merge, and Continue attaches the
        ' cell to the one above.
        If isContinue Then
            merge.Val = MergedCellValues.Continue
        End If
        Return merge
    End Function

    ''' <summary>
    ''' 创建段落属性：网格对齐、行距、首行缩进
    ''' </summary>
    Private Shared Function CreateParagraphProperties(ByVal isCenter As Boolean, ByVal lineSpacing As Object, ByVal alignment As Object) As ParagraphProperties
        Try
            Dim paragraphProps As ParagraphProperties = New ParagraphProperties()
            With paragraphProps
                ' The children are appended in schema order: snapToGrid, spacing, ind, then jc.
                .Append(New SnapToGrid() With {.Val = False})
                ' lineSpacing is in twentieths of a point. With AtLeast, 240 allows at least a
                ' 12-point line.
                .Append(New SpacingBetweenLines() With {
                    .Line = CStr(lineSpacing),
                    .LineRule = LineSpacingRuleValues.AtLeast
                })
                ' A zero first-line indent in both units overrides any indent inherited from the
                ' paragraph style.
                .Append(New Indentation() With {
                    .FirstLine = "0",
                    .FirstLineChars = 0
                })
                .Append(CreateJustification(isCenter, alignment))
            End With
            Return paragraphProps
        Catch ex As Exception
            ' Any conversion or build error is reported in a dialog, and the function then returns
            ' Nothing.
            MessageBox.Show(ex.Message, "错误", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return Nothing
    End Function
End Class
