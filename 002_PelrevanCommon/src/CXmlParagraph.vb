' Reads and edits Open XML Wordprocessing paragraphs through shared helpers. It answers queries
' for style id, outline level, bold, underline and plain text, and writes underline, outline level
' and table cell text. The readers search all descendants of the paragraph, so run-level
' formatting counts as well as the paragraph mark's. The writers get property elements from
' CXmlWRAMElement before setting values. ModifyTableCellText uses RemoveElements to cut a cell
' down to its first paragraph, run and text; when no run remains, NewRunElement and
' CloneRunProperties build one formatted like the paragraph mark.
Imports DocumentFormat.OpenXml.Wordprocessing
Imports DocumentFormat.OpenXml
Imports System.Text
Imports System.Windows.Forms

Public Class CXmlParagraph
    Public Shared CCFont As CCFont
    ''' <summary>
    '''   获取段落属性
    ''' </summary>
    Public Shared Function GetParagraphProperties(ByVal Paragraph As Paragraph) As ParagraphProperties
        ' Only a direct ParagraphProperties child is returned; a paragraph without one gives
        ' Nothing.
        Return Paragraph.Elements(Of ParagraphProperties).FirstOrDefault()
    End Function

    ''' <summary>
    ''' Returns Nothing both when the paragraph has no ParagraphProperties (the function falls
    ''' through with the String default) and when no ParagraphStyleId exists. The search covers all
    ''' descendants, so the first style id in document order wins.
    ''' </summary>
    Public Shared Function GetParagraphStyleId(ByVal Paragraph As Paragraph) As String

        If GetParagraphProperties(Paragraph) IsNot Nothing Then
            If Paragraph.Descendants(Of ParagraphStyleId).FirstOrDefault() IsNot Nothing Then
                Return Paragraph.Descendants(Of ParagraphStyleId).FirstOrDefault().Val
            Else
                Return Nothing
            End If
        End If

    End Function


    ''' <summary>
    ''' Same pattern as GetParagraphStyleId: Nothing without ParagraphProperties or OutlineLevel,
    ''' otherwise the first level as decimal text, e.g. level 2 gives "2".
    ''' </summary>
    Public Shared Function GetParOutlineLevel(ByVal Paragraph As Paragraph) As String

        If GetParagraphProperties(Paragraph) IsNot Nothing Then
            If Paragraph.Descendants(Of OutlineLevel).FirstOrDefault() IsNot Nothing Then
                Return CStr(Paragraph.Descendants(Of OutlineLevel).First().Val.Value)
            Else
                Return Nothing
            End If
        End If

    End Function

    ''' <summary>
    '''   获取段落是否为加粗
    ''' </summary>
    Public Shared Function IsBold(ByVal paragraph As Paragraph) As Boolean

        ' Only the first Bold descendant decides, whether it sits in the paragraph mark or in a
        ' run. A missing val counts as on, so <w:b/> gives True and <w:b w:val="0"/> gives False.
        ' Without any Bold, any BoldComplexScript counts as bold. Any exception yields False.
        Try
            ' Check if the 'Bold' style is applied to the paragraph
            Dim boldElements = paragraph.Descendants(Of Bold)()
            If boldElements.Count > 0 Then
                Dim boldValue = boldElements.FirstOrDefault().Val
                Return boldValue Is Nothing OrElse boldValue.Value ' Bold formatting is present
            Else
                ' Check for 'BoldComplexScript' element which might be present in some cases
                Dim boldComplexScriptElements = paragraph.Descendants(Of BoldComplexScript)()
                Return boldComplexScriptElements.Count > 0 ' Bold formatting is present
            End If
        Catch ex As Exception

            Dim sEx = ex
            Return False

        End Try

    End Function

    ''' <summary>
    ''' Joins every Text descendant in document order, then trims spaces only at the ends of the
    ''' joined result; e.g. "  Ab" and "c  " give "Abc". A Nothing parent, or one with no Text
    ''' elements, gives an empty string.
    ''' </summary>
    Public Shared Function GetParagraphsText_Xml(ByVal Parent As OpenXmlElement) As String
        Dim Text As String
        Dim converted As Boolean

        Dim sb As StringBuilder
        Dim texts As IEnumerable(Of DocumentFormat.OpenXml.Wordprocessing.Text)
        If Not Parent Is Nothing Then

            sb = New StringBuilder
            texts = Parent.Descendants(Of DocumentFormat.OpenXml.Wordprocessing.Text)

            converted = texts.Count > 0
        Else
            converted = False
        End If
        If (converted) Then
            For Each textElement As DocumentFormat.OpenXml.Wordprocessing.Text In texts
                sb.Append(textElement.Text)
            Next
            Text = Trim(sb.ToString())
        Else
            Text = ""
        End If
        Return Text

    End Function

    ''' <summary>
    '''   获取段落ID
    ''' </summary>
    Public Shared Function GetParagraphID(ByVal Paragraph As Paragraph) As String
        Return CStr(Paragraph.ParagraphId)
    End Function

    ''' <summary>
    '''   设置段落下划线
    ''' </summary>
    Public Shared Sub SetParagraphUnderline(ByVal Paragraph As Paragraph, ByVal UnderlineValues As UnderlineValues)
        Dim Run As Run
        Dim RunProperties As RunProperties
        Try
            ' Underline is set twice: on the paragraph mark's run properties so the mark itself is
            ' underlined, and on each run returned by CXmlWRAMElement.AddRuns. Exceptions are
            ' shown in a message box and swallowed, so callers cannot tell whether the change was
            ' applied.
            Dim ParagraphProperties As ParagraphProperties = CXmlWRAMElement.AddParagraphProperties(Paragraph)
            Dim ParagraphMarkRunProperties As ParagraphMarkRunProperties = CXmlWRAMElement.AddParagraphMarkRunProperties(ParagraphProperties)
            Dim Underline As Underline = CXmlWRAMElement.AddUnderline(ParagraphMarkRunProperties)
            Underline.Val.Value = UnderlineValues

            For Each Run In CXmlWRAMElement.AddRuns(Paragraph)
                RunProperties = CXmlWRAMElement.AddRunProperties(Run)
                Underline = CXmlWRAMElement.AddUnderline(RunProperties)
                Underline.Val.Value = UnderlineValues
            Next
        Catch ex As Exception
            MessageBox.Show(ex.ToString, "3558", MessageBoxButtons.OK, MessageBoxIcon.ERROR)
        End Try
    End Sub

    ''' <summary>
    '''   获取段落下划线
    ''' </summary>
    Public Shared Function GetParagraphUnderline(ByVal Paragraph As Paragraph) As Integer
        Try
            ' Only the first Underline descendant is read, whether it is on the mark or on a run,
            ' and its value is returned as an Integer. No underline, or an exception while reading
            ' Val, gives UnderlineValues.None.
            Dim Underlines As IEnumerable(Of DocumentFormat.OpenXml.Wordprocessing.Underline) = Paragraph.Descendants(Of DocumentFormat.OpenXml.Wordprocessing.Underline)
            If Underlines.Count > 0 Then
                Dim Underline As Underline = Underlines.FirstOrDefault
                Return Underline.Val.Value
            Else
                Return DocumentFormat.OpenXml.Wordprocessing.UnderlineValues.None
            End If
        Catch ex As Exception
            Return DocumentFormat.OpenXml.Wordprocessing.UnderlineValues.None
        End Try
    End Function

    ''' <summary>
    '''   设置段落大纲级别
    ''' </summary>
    Public Shared Sub SetOutlinelevel(ByVal Paragraph As Paragraph, ByVal OutlineLevelValue As Integer)
        Dim ParagraphProperties As ParagraphProperties
        Dim OutlineLevel As DocumentFormat.OpenXml.Wordprocessing.OutlineLevel
        ParagraphProperties = CXmlWRAMElement.AddParagraphProperties(Paragraph)

        ' Only the first OutlineLevel under the properties is updated. When none exists, a new one
        ' is added with AddChild, whose True argument makes it throw rather than fail quietly if
        ' the element cannot be placed.
        OutlineLevel = ParagraphProperties.Descendants(Of DocumentFormat.OpenXml.Wordprocessing.OutlineLevel).FirstOrDefault()

        If OutlineLevel Is Nothing Then
            OutlineLevel = New DocumentFormat.OpenXml.Wordprocessing.OutlineLevel
            OutlineLevel.Val = New DocumentFormat.OpenXml.Int32Value(OutlineLevelValue)
            ParagraphProperties.AddChild(OutlineLevel, True)
        Else
            OutlineLevel.Val = New DocumentFormat.OpenXml.Int32Value(OutlineLevelValue)
        End If
    End Sub

    ''' <summary>
    '''   编辑表格单元格文本
    ''' </summary>
    ''' <param name="TableCell">表格单元格</param>
    ''' <param name="Text">内容</param>
    Public Shared Sub ModifyTableCellText(ByVal TableCell As TableCell, ByVal Text As String)
        Try
            ' Reduces the cell to its first descendant paragraph, then that paragraph to its first
            ' run. The new text replaces everything the cell showed, while the formatting of the
            ' kept paragraph and run survives.
            RemoveElements(TableCell.Descendants(Of Paragraph))
            Dim Paragraph As Paragraph = TableCell.GetFirstChild(Of Paragraph)
            RemoveElements(Paragraph.Descendants(Of Run))
            Dim Run As Run = Paragraph.GetFirstChild(Of Run)
            If Run Is Nothing Then
                ' A new run copies its formatting from the paragraph mark when the paragraph has
                ' ParagraphMarkRunProperties; otherwise it gets empty run properties.
                Run = NewRunElement(Paragraph, Text)
                Paragraph.Append(Run)
            Else
                ' Only extra Text elements are removed, so other children of the kept run, such as
                ' breaks or tabs, stay. The assignment below then writes Text as passed, so in
                ' this branch the trailing-space trimming of NewTextElement does not last.
                RemoveElements(Run.Descendants(Of DocumentFormat.OpenXml.Wordprocessing.Text))
                Dim TextElement = Run.GetFirstChild(Of DocumentFormat.OpenXml.Wordprocessing.Text)
                If TextElement Is Nothing Then
                    TextElement = NewTextElement(Text)
                    Run.Append(TextElement)
                End If
                TextElement.Text = Text
            End If
        Catch ex As Exception
            MessageBox.Show(ex.ToString, "3558", MessageBoxButtons.OK, MessageBoxIcon.ERROR)
        End Try
    End Sub

    ''' <summary>
    ''' Removes every element except the first. Descendants is lazy and each index re-enumerates it,
    ''' so removal runs from the end to keep earlier positions valid; e.g. with 3 elements it
    ''' removes positions 2 then 1 and keeps 0. Zero or one element leaves the sequence unchanged.
    ''' </summary>
    Private Shared Sub RemoveElements(ByVal Elements As IEnumerable(Of OpenXmlElement))
        For index = Elements.Count To 2 Step -1
            Elements(index - 1).Remove()
        Next
    End Sub

    ''' <summary>
    ''' The clone argument must be a Paragraph, because CloneRunProperties casts it. The run gets
    ''' the copied properties before the text, the order in which a run's properties must come.
    ''' </summary>
    Private Shared Function NewRunElement(ByVal clone As Object, ByVal text As Object) As Run
        Dim runElement As Run

        runElement = New Run()
        runElement.Append(CloneRunProperties(clone))
        runElement.Append(NewTextElement(text))
        Return runElement
    End Function

    Private Shared Function NewTextElement(ByVal text As Object) As DocumentFormat.OpenXml.Wordprocessing.Text
        Dim t As DocumentFormat.OpenXml.Wordprocessing.Text = New DocumentFormat.OpenXml.Wordprocessing.Text()
        t.Space = SpaceProcessingModeValues.Preserve
        NewTextElement = t
        NewTextElement.Text = CStr(text).TrimEnd("　".ToCharArray()).TrimEnd(" ".ToCharArray())
    End Function

    Private Shared Function CloneRunProperties(ByVal clone As Object) As RunProperties
        Dim ParagraphMarkRunProperties As ParagraphMarkRunProperties
        Dim RunFonts As RunFonts
        Dim Bold As Bold
        Dim BoldComplexScript As BoldComplexScript
        Dim FontSize As FontSize
        Dim FontSizeComplexScript As FontSizeComplexScript
        Dim RunPropertiesClone As RunProperties

        ' Copies only fonts, bold, complex-script bold, size and complex-script size from the
        ' paragraph mark's run properties, so other mark formatting such as colour is not carried
        ' over. Each source element is deep-cloned, leaving the original in the mark, and the
        ' copies are appended in rFonts, b, bCs, sz, szCs order, which matches the schema. No
        ' ParagraphProperties or no ParagraphMarkRunProperties gives empty RunProperties.
        RunPropertiesClone = New RunProperties
        Dim MarkParent As ParagraphProperties = CType(clone, Paragraph).GetFirstChild(Of ParagraphProperties)
        If MarkParent Is Nothing Then
            Return RunPropertiesClone
        End If
        ParagraphMarkRunProperties = MarkParent.GetFirstChild(Of ParagraphMarkRunProperties)
        If ParagraphMarkRunProperties Is Nothing Then
            Return RunPropertiesClone
        End If
        With ParagraphMarkRunProperties
            RunFonts = .GetFirstChild(Of RunFonts)
            Bold = .GetFirstChild(Of Bold)
            BoldComplexScript = .GetFirstChild(Of BoldComplexScript)
            FontSize = .GetFirstChild(Of FontSize)
            FontSizeComplexScript = .GetFirstChild(Of FontSizeComplexScript)

            With RunPropertiesClone
                If RunFonts IsNot Nothing Then
                    .AppendChild(CType(RunFonts.Clone(), RunFonts))
                End If

                If Bold IsNot Nothing Then
                    .AppendChild(CType(Bold.Clone(), Bold))
                End If

                If BoldComplexScript IsNot Nothing Then
                    .AppendChild(CType(BoldComplexScript.Clone(), BoldComplexScript))
                End If

                If FontSize IsNot Nothing Then
                    .AppendChild(CType(FontSize.Clone(), FontSize))
                End If

                If FontSizeComplexScript IsNot Nothing Then
                    .AppendChild(CType(FontSizeComplexScript.Clone(), FontSizeComplexScript))
                End If
            End With
        End With
        Return RunPropertiesClone
    End Function
End Class
