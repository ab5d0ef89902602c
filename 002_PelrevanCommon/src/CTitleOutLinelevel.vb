' Builds a flat outline of a Word body from Open XML, one entry per heading paragraph and
' optionally one per multi-cell table, with parent links that let callers rebuild the tree.
' Xml_GetAllTitle walks the body's direct children in order and resolves each paragraph's level
' through GetParagraphOutlineLevel. Tables go through Xml_GetOneTableLocation, which takes the
' level and text of the nearest preceding paragraph. Xml_GetAllOnlyTableLocation lists only
' tables, with no parent links.
Imports DocumentFormat.OpenXml.Packaging
Imports DocumentFormat.OpenXml.Wordprocessing
Imports DocumentFormat.OpenXml

Public Class CTitleOutLinelevel
#Region "通过XML获取所有目录结构"

    ''' <summary>
    ''' Returns Nothing after showing the error if anything throws, for example when the document
    ''' has no style definitions part.
    ''' </summary>
    Public Shared Function Xml_GetAllTitle(Body As Body, IncludeTable As Boolean) As List(Of CXmlDocMapTree)
        Try
            Dim Styles As Styles = Body.Ancestors(Of Document).FirstOrDefault().MainDocumentPart.StyleDefinitionsPart.Styles
            Dim doc As New List(Of CXmlDocMapTree)
            Dim text As String
            Dim pPreParentNodeID As String
            Dim p As CXmlDocMapTree = Nothing, ppre As CXmlDocMapTree = Nothing
            Dim Paragraph As Paragraph = Nothing
            Dim PreParentNodeID As String = Nothing
            ' ln counts every body child, including body-text paragraphs and tables, so each
            ' heading's NodeID is its position in Body and is unique. With headings of level 0 at
            ' position 1 and level 1 at position 3, the entries are "1" with parent "" and "3"
            ' with parent "1".
            Dim ln As Integer = 0
            Dim TableCount As Integer = 0
            For Each ocxe As OpenXmlElement In Body.ChildElements
                ln += 1
                If TypeOf ocxe Is Paragraph Then
                    ' The level comes back as a string and is converted to Byte here.
                    Dim OutlineLevel As Byte = GetParagraphOutlineLevel(Styles, ocxe)
                    ' Levels 0 to 8 count as headings; 9 is body text and 11 means the paragraph
                    ' has no outline level.
                    If OutlineLevel < 9 Then
                        text = CXmlParagraph.GetParagraphsText_Xml(ocxe)
                        ' The parent is the nearest earlier heading entry (not a table entry) with a
                        ' lower outline level whose NodeID has no "-", because the list is searched
                        ' from the end.
                        ppre = doc.LastOrDefault(Function(x) x.OutlineLevel < OutlineLevel AndAlso x.TableIndex = 0 AndAlso Not x.NodeID.Contains("-"))
                        pPreParentNodeID = If(ppre IsNot Nothing, ppre.NodeID, "")
                        ' Remembers the latest heading of any level, so a following table takes it
                        ' as its parent.
                        PreParentNodeID = $"{ln}"
                        p = New CXmlDocMapTree() With {
                        .NodeID = PreParentNodeID,
                        .OutlineLevel = OutlineLevel,
                        .RngText = text,
                        .ParentID = pPreParentNodeID}
                        doc.Add(p)
                    End If
                ElseIf IncludeTable Then
                    If TypeOf ocxe Is Table Then
                        ' Counted before the single-cell check, so TableIndex is the table's
                        ' position among all body tables, skipped ones included.
                        TableCount += 1
                        Dim Table As Table = ocxe
                        If Not CXmlTable.IsSingleCell(Table) Then
                            p = Xml_GetOneTableLocation(Table, TableCount, Styles, ln, PreParentNodeID)
                            doc.Add(p)
                        End If
                    End If
                End If
            Next
            Return doc
        Catch ex As Exception
            MessageBox.Show(ex.ToString(), "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
    End Function
    ''' <summary>
    ''' Level 11 is used when no styles are given or no paragraph precedes the table. The table's
    ''' NodeID is a bracketed label built from TableIndex, so it cannot clash with numeric heading
    ''' IDs.
    ''' </summary>
    Public Shared Function Xml_GetOneTableLocation(Table As Table, TableIndex As Integer, Optional Styles As Styles = Nothing, Optional AllIndex As Integer = 0, Optional NodeID_ParentID As String = Nothing) As CXmlDocMapTree
        Dim p0, p As CXmlDocMapTree, Paragraph As Paragraph = Nothing
        Dim OutlineLevel As Byte
        Dim text As String
        p0 = Nothing
        ' Takes the nearest earlier sibling paragraph, which need not sit directly before the
        ' table.
        Paragraph = Table.PreviousSibling(Of Paragraph)()
        If Styles Is Nothing OrElse Paragraph Is Nothing Then
            OutlineLevel = 11
        Else
            OutlineLevel = GetParagraphOutlineLevel(Styles, Paragraph)
        End If

        text = CXmlParagraph.GetParagraphsText_Xml(Paragraph)
        Dim PreParentNodeID As String = If(NodeID_ParentID, "")
        p = New CXmlDocMapTree

        p.NodeID = $"【标题{TableIndex}】"
        p.OutlineLevel = OutlineLevel
        p.ParentID = PreParentNodeID
        p.RngText = text
        p.TableIndex = TableIndex
        p0 = p

        Return p0
    End Function
    Public Shared Function Xml_GetAllOnlyTableLocation(Body As Body) As List(Of CXmlDocMapTree)
        Dim Styles As Styles = Body.Ancestors(Of Document).FirstOrDefault().MainDocumentPart.StyleDefinitionsPart.Styles
        Dim doc As New List(Of CXmlDocMapTree)
        Dim p As CXmlDocMapTree = Nothing
        Dim TableIndex As Integer = 0
        ' Elements(Of Table) yields only direct children of Body, so nested tables are not listed.
        For Each Table As Table In Body.Elements(Of Table)
            TableIndex += 1
            Dim IsSingleCell = CXmlTable.IsSingleCell(Table)
            If Not IsSingleCell Then
                p = Xml_GetOneTableLocation(Table, TableIndex, Styles)
                doc.Add(p)
            End If
        Next
        Return doc
    End Function
    ''' <summary>
    ''' 通过Xml获取段落的大纲级别
    ''' </summary>
    ''' <param name="Styles"></param>
    ''' <param name="Paragraph"></param>
    ''' <returns></returns>
    Public Shared Function GetParagraphOutlineLevel(Styles As Styles, Paragraph As Paragraph) As String
        Try
            Dim OutlineLevel As String = CXmlParagraph.GetParOutlineLevel(Paragraph)
            If OutlineLevel IsNot Nothing Then Return OutlineLevel
            Dim StyleId As String = CXmlParagraph.GetParagraphStyleId(Paragraph)
            Dim sty As Style = CXmlStyle.GetStyle(Styles, StyleId)
            If sty Is Nothing Then
                Return 11 '没有样式返回11
            End If
            OutlineLevel = CXmlStyle.GetStyleOutlinelevel(CXmlStyle.GetStyleParagraphProperties(sty))
            If OutlineLevel IsNot Nothing AndAlso IsNumeric(OutlineLevel) Then
                Return OutlineLevel
            End If
            OutlineLevel = CXmlStyle.GetBasedOnVal(CXmlStyle.GetBasedOn(sty))
            If OutlineLevel IsNot Nothing AndAlso IsNumeric(OutlineLevel) Then
                ' A numeric BasedOn value is lowered by one, so "2" yields level 1.
                Return OutlineLevel - 1
            End If
            Return 11
        Catch ex As Exception
            MessageBox.Show(ex.ToString(), "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' One outline entry. Heading entries keep TableIndex 0, which is how Xml_GetAllTitle excludes
    ''' table entries when choosing parents.
    ''' </summary>
    Public Class CXmlDocMapTree
        Public Property NodeID As String '节点路径
        Public Property OutlineLevel() As Byte    '本文所属的大纲级别
        Public Property ParentID As String '父节点路径
        Public Property Numbering As String '编号
        Public Property RngText As String '登记文本
        Public Property Notes As String '脚注尾注域的内容
        Public Property TableIndex As Integer '表格序号
    End Class
#End Region
End Class
