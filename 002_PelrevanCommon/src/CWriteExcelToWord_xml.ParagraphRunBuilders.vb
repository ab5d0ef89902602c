' Builds Open XML WordprocessingML pieces for the Excel-to-Word export: paragraphs, runs, run and
' paragraph-mark formatting, and labels that end in a colon. It also splits multi-line cell text
' into paragraphs, measures tables by rows and grid columns, and collects table captions keyed by
' table number. The two formatting builders read font names from the shared rFont field, so it
' must hold a font object before either is called. Otherwise they throw a NullReferenceException.
Imports System.Text
Imports DocumentFormat.OpenXml
Imports DocumentFormat.OpenXml.Wordprocessing
Imports NPOI.XWPF.UserModel
Imports Body = DocumentFormat.OpenXml.Wordprocessing.Body
Imports Color = DocumentFormat.OpenXml.Wordprocessing.Color
Imports NPOI.HSSF.UserModel
Imports NPOI.OpenXmlFormats.Wordprocessing
Imports NPOI.SS.UserModel
Imports Paragraph = DocumentFormat.OpenXml.Wordprocessing.Paragraph
Imports Table = DocumentFormat.OpenXml.Wordprocessing.Table
Imports TableCell = DocumentFormat.OpenXml.Wordprocessing.TableCell
Imports TableRow = DocumentFormat.OpenXml.Wordprocessing.TableRow


Partial Public Class CWriteExcelToWord_xml
    ''' <summary>
    ''' Shared by every call in the class; both property builders read its English and Chinese font
    ''' names.
    ''' </summary>
    Private Shared rFont As CCFont

    ''' <summary>
    ''' Builds the rPr that formats the paragraph mark itself. In WordprocessingML, fontSize is
    ''' measured in half-points, so "24" gives 12 pt.
    ''' </summary>
    Private Shared Function GenerateParaMarkRunProperties(ByVal bBold As Boolean, ByVal fontSize As String) _
    As ParagraphMarkRunProperties
        '
        Dim paragraphMarkRunProperties As ParagraphMarkRunProperties
        Dim paragraphMarkRunProperties1 As ParagraphMarkRunProperties

        '
        paragraphMarkRunProperties = New ParagraphMarkRunProperties()

        '
        If bBold = True Then

            '新建加粗的段落标记
            Dim bold1 = New Bold()

            paragraphMarkRunProperties.Append(bold1)
        End If

        '修改字体大小
        Dim fontSize1 = New FontSize() With {.Val = fontSize}

        ' The same value goes to sz and szCs so that Latin, East Asian and complex-script text all
        ' get the same size.
        paragraphMarkRunProperties.Append(fontSize1)

        '修改复杂文种字号大小
        Dim fontSizeComplexScript1 = New FontSizeComplexScript() With {.Val = fontSize}

        paragraphMarkRunProperties.Append(fontSizeComplexScript1)

        '设置字体
        Dim runFonts1 = New RunFonts() With {
                    .Ascii = rFont.GetWordEnFontName(),
                    .HighAnsi = rFont.GetWordEnFontName(),
                    .EastAsia = rFont.GetWordChineseFontName(),
                    .ComplexScript = rFont.GetWordChineseFontName()
                }
        ' Ascii and HighAnsi take the English font, while EastAsia and ComplexScript take the
        ' Chinese font. Mixed Chinese and English text then renders each script in its own face.
        paragraphMarkRunProperties.Append(runFonts1)

        '设置语言
        Dim languages1 = New Languages() With {
                    .EastAsia = "zh-CN",
                    .Val = "en-US"
                }
        ' Marks East Asian text as zh-CN and other text as en-US for proofing.
        paragraphMarkRunProperties.Append(languages1)

        paragraphMarkRunProperties1 = paragraphMarkRunProperties

        Return paragraphMarkRunProperties1
        '
    End Function
    Public Shared Function GenerateParagraph(ByVal RunText As String,
                                     ByVal isBold As Boolean,
                ByVal spacingBetweenLines As String,
                ByVal fontSize As String) As Paragraph
        '
        Dim paragraph As Paragraph
        Dim paragraph1 As Paragraph

        '
        paragraph = New Paragraph

        ' The paragraph properties are appended before any run, because pPr must be the first
        ' child of a paragraph. The run and text are added by WriteCellInTitle_Text_Xml
        ' afterwards.
        paragraph.Append(GetDefaultParaMarkRunProperties(isBold, spacingBetweenLines, fontSize))

        '新建段落中的Run和Text实例
        WriteCellInTitle_Text_Xml(paragraph, RunText, isBold, fontSize)

        paragraph1 = paragraph


        Return paragraph1

    End Function
    ''' <summary>
    ''' 写单元格文字
    ''' </summary>
    ''' <param name="cell"></param>
    ''' <param name="strValue"></param>
    ''' <param name="bOneDimensionTable">适用于一维表</param>
    ''' <param name="paragraph"></param>
    ''' <remarks></remarks>
    Private Shared Sub WriteCell_Text_Xml(ByVal cell As DocumentFormat.OpenXml.Wordprocessing.TableCell, ByVal strValue As String, ByVal bOneDimensionTable As Boolean, ByVal paragraph As Paragraph)
        Dim arrFilter() As String
        Dim k As Integer

        '支持多行
        arrFilter = strValue.Split(vbLf)
        ' Each line except the last is followed by a line-break paragraph. For example, "a" & vbLf
        ' & "b" & vbLf & "c" splits into 3 pieces, so the loop adds a, break, b, break, and the
        ' last line is added below.
        For k = 0 To arrFilter.Length - 2
            cell.Append(AddCell_Text_Xml(arrFilter(k), bOneDimensionTable, paragraph))
            cell.Append(CreateTextWithDh.GetParagraphWith_LineBreak())
        Next
        ' The last piece is always added. An empty strValue splits into one empty string, so the
        ' loop is skipped and exactly one paragraph is appended.
        cell.Append(AddCell_Text_Xml(arrFilter(arrFilter.Length - 1), bOneDimensionTable, paragraph))

    End Sub

    Private Shared Function GenerateTextNameRun(ByVal RunText As String, ByVal isBold As Boolean,
     ByVal fontSize As String) As Run
        '
        Dim run As Run
        Dim run1 As Run
        '
        run = New Run

        '新建段落中的Run和Text实例
        run.Append(GenerateRunProperties(isBold, fontSize))

        ' The run properties are appended before the text, since rPr must precede the run's
        ' content.
        run.Append(CreateRunText(RunText))

        run1 = run


        Return run1
    End Function

    Private Shared Function GenerateBreakRun() As Run
        '
        Dim run As Run
        Dim run1 As Run
        Dim runProperties1 As RunProperties
        Dim runFonts1 As RunFonts
        Dim break1 As Break
        '
        run = New Run

        runProperties1 = New RunProperties

        ' The only formatting is the EastAsia font hint. It tells Word which font slot to use for
        ' the break character.
        runFonts1 = New RunFonts() With {.Hint = FontTypeHintValues.EastAsia}

        runProperties1.Append(runFonts1)

        '换行
        break1 = New Break

        ' The properties go in first and the break second, which keeps rPr as the run's first
        ' child.
        run.Append(runProperties1)

        run.Append(break1)

        run1 = run


        Return run1
    End Function

    ''' <summary>
    ''' Produces the same bold, size and font settings as GenerateParaMarkRunProperties, without
    ''' Languages, for use on ordinary runs.
    ''' </summary>
    Private Shared Function GenerateRunProperties(ByVal bBold As Boolean, ByVal fontSize As String) _
    As RunProperties
        '
        Dim runProperties As RunProperties
        Dim runProperties1 As RunProperties

        '
        runProperties = New RunProperties()

        '
        If bBold = True Then

            '新建加粗
            Dim bold1 = New Bold()

            runProperties.Append(bold1)
        End If

        '修改字体大小
        Dim fontSize1 = New FontSize() With {.Val = fontSize}

        runProperties.Append(fontSize1)

        '修改复杂文种字号大小
        Dim fontSizeComplexScript1 = New FontSizeComplexScript() With {.Val = fontSize}

        runProperties.Append(fontSizeComplexScript1)

        '设置字体
        Dim runFonts1 = New RunFonts() With {
                    .Ascii = rFont.GetWordEnFontName(),
                    .HighAnsi = rFont.GetWordEnFontName(),
                    .EastAsia = rFont.GetWordChineseFontName(),
                    .ComplexScript = rFont.GetWordChineseFontName()
                }
        runProperties.Append(runFonts1)

        runProperties1 = runProperties

        '
        Return runProperties1
        '
    End Function

    Private Shared Function GetTextAttribute(strValue As String) As Text
        '
        Dim text As Text,
            text1 As Text
        '
        Dim ss = New Text() With {
                     .Space = SpaceProcessingModeValues.Preserve
                 } '保留原有空格

        text = ss

        ' Appends a full-width colon, so "名称" becomes "名称：". Preserve keeps any leading or
        ' trailing spaces in strValue.
        text.Text = strValue + "："

        text1 = text

        Return text1
    End Function

    Private Shared Function extBodyCountTableRows(ByVal body As Body) As Integer
        ' Descendants counts rows at any depth, so rows of tables nested inside cells are
        ' included.
        Return body.Descendants(Of TableRow)().Count()
    End Function

    ''' <summary>
    ''' 获得表格列数（含合并单元格）
    ''' </summary>
    ''' <param name="tbl"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Shared Function GetTableColumnCount(ByVal tbl As Table) As Integer
        Dim count As Integer
        Dim bHasRows As Boolean
        Dim cells As IEnumerable(Of TableCell)
        Dim spanExtra As Integer

        ' Only direct child rows are considered. A table with none reports 0 columns.
        bHasRows = tbl.Elements(Of TableRow)().Count() <> 0
        If bHasRows Then
            cells = tbl.Elements(Of TableRow)().ElementAt(0).Elements(Of TableCell)()
            spanExtra = 0
            For Each cell As TableCell In cells
                ' Each cell adds its extra spanned columns. For example, a first row with 3 cells,
                ' one of them spanning 2, gives 3 + (2 - 1) = 4.
                spanExtra += GetCellGridSpan(cell) - 1
            Next
            ' The width comes from the first row only. Later rows with other layouts do not affect
            ' it.
            count = cells.Count() + spanExtra
        Else
            count = 0
        End If

        Return count
    End Function

    ''' <summary>
    ''' 获得单元格跨列数
    ''' </summary>
    ''' <param name="cell"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Shared Function GetCellGridSpan(ByVal cell As TableCell) As Integer
        Dim span As Integer
        Dim gridSpans As IEnumerable(Of GridSpan)
        Dim bHasSpan As Boolean

        ' The first GridSpan found in document order under the cell is used. A cell without any
        ' counts as spanning 1 column.
        gridSpans = cell.Descendants(Of GridSpan)()
        bHasSpan = gridSpans.Count() > 0
        If bHasSpan Then
            span = CInt(gridSpans.ElementAt(0).Val)
        Else
            span = 1
        End If

        Return span
    End Function

    ''' <summary>
    ''' 获得表格标题
    ''' </summary>
    ''' <param name="body"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function BackAllTableTitle_Xml(ByVal body As Body) As Dictionary(Of String, String)
        Dim titleIndex As Integer = 0

        If body.Descendants(Of Table)() IsNot Nothing Then
            Dim dyTableTitle = New Dictionary(Of String, String)()
            For Each tbl As Table In body.Descendants(Of Table)()
                ' The counter advances for every table, captioned or not. If only tables 1 and 3
                ' have captions, the keys are "表1" and "表3". Because every table gets a new
                ' number, keys never repeat and Add cannot fail.
                titleIndex += 1

                ' A result of Nothing means no caption was found, and that table is left out of
                ' the dictionary.
                Dim strTitle As String = CXmlTable.GetOneTableCaption_Xml(tbl)
                If strTitle IsNot Nothing Then
                    dyTableTitle.Add(String.Format("表{0}", titleIndex), strTitle)
                End If
            Next
            Return dyTableTitle
        End If
        Return Nothing
    End Function
End Class
