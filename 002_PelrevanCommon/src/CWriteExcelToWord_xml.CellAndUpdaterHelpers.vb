Imports DocumentFormat.OpenXml
Imports DocumentFormat.OpenXml.Wordprocessing

' Members the other pieces of CWriteExcelToWord_xml call but no piece defined, written from their callers.
Partial Public Class CWriteExcelToWord_xml

    ''' <summary>
    ''' Evaluated once, at shared initialization, with 0 passed for both format arguments.
    ''' </summary>
    Friend Shared ReadOnly Property DefaultDiyProperty As String = String.Format(LocalRes.PDFTableDescr, 0, 0)

    ''' <summary>
    ''' 在表格第一格加错误书签
    ''' </summary>
    Friend Shared Sub MarkErrorTable(ByVal Table As Table)
        ' The table number passed is the shared g_CurTableCount, not one derived from Table.
        CToolUtils.AddUpdateXMLError(True, Table, g_CurTableCount, False)
    End Sub

    ''' <summary>
    ''' 写表格说明（自定义属性）
    ''' </summary>
    Friend Shared Sub AddTableLieRelationDiyPro(ByVal Table As Table, ByVal TitleCount As Integer, ByVal DiyProperty As String, ByVal LieRelationship As Object)
        ' Only DiyProperty reaches the document; TitleCount and LieRelationship are not used here.
        CXmlTable.AddTableProperties(Table).TableDescription = New TableDescription With {.Val = DiyProperty}
    End Sub

    ''' <summary>
    ''' 由一个Excel单元格生成Word单元格；横向合并中被合并的单元格不生成
    ''' </summary>
    Private Shared Function WriteExcelToWord_MsFormatXml_ByStackPanel(ByVal cc As CCell, ByVal isCenter As Boolean, ByVal width As String, ByVal lineSpacing As Double, ByVal fontSize As String) As TableCell
        ' A cell hidden by a horizontal merge yields Nothing, so a caller that appends the result
        ' has to skip Nothing.
        If Not cc.XmlShowCell Then Return Nothing
        ' The second argument is True only for a vertically merged cell after the first of its
        ' merge; the starting cell gets False.
        Dim cell As New TableCell(CreateTableCellProperties(cc.GridspanCount, cc.VMergeCell AndAlso Not cc.VMergeStart, cc.VMergeCount, width))
        ' The paragraph is built without text and carries only the formatting handed to
        ' WriteCell_Text_Xml.
        WriteCell_Text_Xml(cell, cc.CellText, False, CreateParagraph(Nothing, isCenter, lineSpacing, cc.HorizontalAlignment))
        Return cell
    End Function

    Private Shared Sub SetTableRowHeight(ByVal row As TableRow, ByVal height As Integer)
        ' A height of zero or below adds no row properties. AtLeast lets Word grow the row for
        ' taller content, and PrependChild keeps the properties first in the row.
        If height > 0 Then row.PrependChild(New TableRowProperties(New TableRowHeight With {.Val = CUInt(height), .HeightType = HeightRuleValues.AtLeast}))
    End Sub

    ''' <summary>
    ''' 对齐方式：居中，或按Excel的水平对齐（NPOI 2/6、COM -4108 居中；NPOI 3、COM -4152 右对齐；其余左对齐）
    ''' </summary>
    Private Shared Function CreateJustification(ByVal isCenter As Boolean, ByVal alignment As Object) As Justification
        Dim Val As JustificationValues = JustificationValues.Left
        ' CInt of Nothing gives 0, so a missing alignment falls to Left. For example, -4108 gives
        ' Center, 3 gives Right and 1 gives Left.
        Select Case CInt(alignment)
            Case 2, 6, -4108 : Val = JustificationValues.Center
            Case 3, -4152 : Val = JustificationValues.Right
        End Select
        ' isCenter wins over the Excel alignment, so isCenter True with alignment 3 still centers.
        Return New Justification With {.Val = If(isCenter, JustificationValues.Center, Val)}
    End Function

    Private Shared Function CreateParagraph(ByVal text As Object, ByVal isCenter As Boolean, ByVal lineSpacing As Object, ByVal alignment As Object) As Paragraph
        Dim p As New Paragraph(CreateParagraphProperties(isCenter, lineSpacing, alignment))
        ' Bold and size come from the shared g_Font, not from the arguments; with text Nothing
        ' only the properties are present.
        If text IsNot Nothing Then p.Append(GenerateTextNameRun(CStr(text), g_Font.isbold, g_Font.FontSize))
        Return p
    End Function

    ''' <summary>
    ''' 以 paragraph 为样式生成一段文字（总有一个 Run）
    ''' </summary>
    Private Shared Function AddCell_Text_Xml(ByVal text As String, ByVal bOneDimensionTable As Boolean, ByVal paragraph As Paragraph) As Paragraph
        ' The deep clone leaves the template paragraph untouched for reuse, but copies any runs it
        ' already holds.
        Dim p = CType(paragraph.CloneNode(True), Paragraph)
        Dim r = GenerateTextNameRun(text, g_Font.isbold, g_Font.FontSize)
        ' For one-dimension tables the run's Text is swapped for GetTextAttribute's result; the
        ' run's formatting stays.
        If bOneDimensionTable Then r.ReplaceChild(GetTextAttribute(text), r.GetFirstChild(Of Text))
        p.Append(r)
        Return p
    End Function

    Private Shared Function CreateRunText(ByVal text As String) As Text
        ' Preserve keeps leading and trailing spaces that Word would otherwise drop.
        Return New Text(text) With {.Space = SpaceProcessingModeValues.Preserve}
    End Function

    Private Shared Function GetDefaultParaMarkRunProperties(ByVal isBold As Boolean, ByVal spacingBetweenLines As String, ByVal fontSize As String) As ParagraphProperties
        ' With the Auto rule, Line is in 240ths of a line: "240" is single spacing and "360" is
        ' one and a half.
        Return New ParagraphProperties(New SpacingBetweenLines With {.Line = spacingBetweenLines, .LineRule = LineSpacingRuleValues.Auto}, GenerateParaMarkRunProperties(isBold, fontSize))
    End Function

    ''' <summary>
    ''' 写标题文字，多行之间换行
    ''' </summary>
    Private Shared Sub WriteCellInTitle_Text_Xml(ByVal paragraph As Paragraph, ByVal text As String, ByVal isBold As Boolean, ByVal fontSize As String)
        ' The split is on LF only, so "A" & vbCrLf & "B" gives "A" & vbCr and "B", with the CR
        ' kept on the first part.
        Dim lines() As String = text.Split(vbLf(0))
        For i As Integer = 0 To lines.Length - 1
            ' Breaks go between parts, not after the last: "A" & vbLf & "B" gives run A, a break,
            ' then run B.
            If i > 0 Then paragraph.Append(GenerateBreakRun())
            paragraph.Append(GenerateTextNameRun(lines(i), isBold, fontSize))
        Next
    End Sub

    ' The helpers TableUpdater.UpdateTables calls: progress form, counters and the saving of the document at the end.
    Partial Friend NotInheritable Class TableUpdater
        Private Shared Sub DoEvents()
            ' Lets pending window messages run so the progress form repaints during a long update.
            Application.DoEvents()
        End Sub

        Private Shared Sub SetProgressValue(ByVal bar As ProgressBar, ByVal value As Integer)
            ' A value outside the bar's Minimum to Maximum range throws
            ' ArgumentOutOfRangeException.
            bar.Value = value
        End Sub

        Private Shared Sub SetFormText(ByVal form As Form, ByVal text As String)
            form.Text = text
        End Sub

        Private Shared Function FormatText(ByVal format As String, ByVal arg0 As Object, ByVal arg1 As Object) As String
            Return String.Format(format, arg0, arg1)
        End Function

        Private Shared Function FormatText(ByVal format As String, ByVal arg0 As Object) As String
            Return String.Format(format, arg0)
        End Function

        ''' <summary>
        ''' 嵌套在其他表格单元格中的表格不单独更新
        ''' </summary>
        Private Shared Function IsNestedTable(ByVal table As Table) As Boolean
            ' Any Table ancestor makes the table nested; a table directly in the body has none.
            Return table.Ancestors(Of Table).Any()
        End Function

        Private Shared Sub SetResultTag(ByVal result As CUpdateErrorResult, ByVal tag As String)
            result.Tag = tag
        End Sub

        Private Shared Function GetErrResultIndex(ByVal result As CUpdateErrorResult) As Integer
            Return result.ErrResultIndex
        End Function

        Private Shared Sub SetUpdateString(ByVal result As CUpdateErrorResult, ByVal text As String)
            result.UpdateString = text
        End Sub

        ''' <summary>
        ''' 保存更新后的文档并关闭文件
        ''' </summary>
        Private Shared Sub SaveAndCloseDocument()
            ' The document is closed before its stream myFs1, so whatever it writes on closing
            ' still has an open stream.
            myexCuk.docApp.Close()
            myFs1.Close()
        End Sub

        Private Shared Sub CloseForm(ByVal form As Form)
            form.Close()
        End Sub
    End Class
End Class
