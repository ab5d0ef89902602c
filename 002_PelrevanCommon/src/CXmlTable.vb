' Reads and edits the properties of WordprocessingML tables in the Open XML SDK object model. It
' counts cells and rows, reads caption, description and merge markers, and sets caption, width and
' alignment. Each method is shared and stateless, working directly on the Table or TableCell it is
' given. Lookups mostly use Descendants, so nested tables' elements are included in counts and can
' be found before the outer table's own.
Imports DocumentFormat.OpenXml.Wordprocessing
Imports System.Text.RegularExpressions
Imports DocumentFormat.OpenXml

Public Class CXmlTable


#Region "表格"
    ''' <summary>
    ''' 设置一个表格的标题为CaptionStr
    ''' </summary>
    ''' <param name="Table">表格</param>
    ''' <param name="CaptionStr">表格标题</param>
    Public Shared Sub SetOneTableCaption(Table As Table, CaptionStr As String)
        ' The search covers nested tables, so the first caption found may belong to an inner
        ' table, and that one is then overwritten.
        Dim haveCaption As Boolean = Table.Descendants(Of TableCaption)().Count > 0
        If (haveCaption) Then
            Dim OldCaption = Table.Descendants(Of TableCaption).FirstOrDefault
            OldCaption.Val.Value = CaptionStr
        Else

            Dim hasTableProperties As Boolean = Table.GetFirstChild(Of TableProperties)() IsNot Nothing


            If (Not hasTableProperties) Then

                With Table
                    ' No tblPr exists yet, so a new one is built with the caption already inside
                    ' it and appended to the table.
                    Dim Obj As New TableProperties With {.TableCaption = New TableCaption With {.Val = CaptionStr}}
                    .AddChild(Obj)
                End With


            Else
                Dim TablePro = Table.GetFirstChild(Of TableProperties)()
                Dim Caption As New TableCaption
                Caption.Val = CaptionStr
                ' The caption is appended after whatever the existing tblPr already holds.
                TablePro.AddChild(Caption)
            End If
        End If
    End Sub

    ''' <summary>
    ''' 获取Body中类似\trowd格式的表格数量
    ''' 类似：‘\trowd\cellx1456\cellx2912\row
    '''  \trowd\cellx1456\cellx2912\cellx4368\row
    '''  \trowd\cellx1456\cellx2912\row ’
    ''' </summary>
    ''' <param name="Body"></param>
    ''' <returns></returns>
    Public Shared Function Xml_GetMultiplyCellsTablesNum(Body As Body) As Integer
        Dim Num As Integer = 0
        ' Nested tables are visited as well as top-level ones. Example: a one-cell table holding a
        ' two-cell table counts 3 cells for the outer table and 2 for the inner, so both are
        ' counted and the result is 2.
        For Each Table As Table In Body.Descendants(Of Table)
            Dim isMultiplyCell As Boolean = Not IsSingleCell(Table)
            If (isMultiplyCell) Then
                Num += 1
            End If
        Next

        Return Num

    End Function
    ''' <summary>
    ''' 获取第一行段落Id
    ''' </summary>
    ''' <param name="Table"></param>
    ''' <returns></returns>
    Public Shared Function GetFirstTableRowParagraphId(Table As Table) As String
        ' The table must have at least one row; the row's paragraph id attribute is returned as
        ' text.
        Return Table.GetFirstChild(Of TableRow).ParagraphId
    End Function

    ''' <summary>
    ''' 获取表格的单元格数量
    ''' </summary>
    ''' <param name="Table">表格</param>
    ''' <returns></returns>
    Public Shared Function GetTableCellCount(Table As Table) As Integer
        ' Cells of nested tables are included in this count.
        Return Table.Descendants(Of TableCell).Count()
    End Function


    ''' <summary>
    ''' 是否单元格表格
    ''' </summary>
    ''' <param name="Table"></param>
    ''' <returns></returns>
    Public Shared Function IsSingleCell(Table As Table) As Boolean
        ' Exactly one cell, nested ones included; a table with zero cells is not single.
        Return GetTableCellCount(Table) = 1
    End Function
    ''' <summary>
    ''' 获取表格的行数
    ''' </summary>
    ''' <param name="Table"></param>
    ''' <returns></returns>
    Public Shared Function GetTableRowsCount(Table As Table) As Integer
        ' Rows of nested tables are included in this count.
        Return Table.Descendants(Of TableRow).Count()
    End Function


    ''' <summary>
    ''' 获取一个表格的标题。如果不存在标题，则返回nothing
    ''' </summary>
    ''' <param name="Table">表格</param>
    ''' <returns></returns>
    Public Shared Function GetOneTableCaption_Xml(Table As Table) As String


        Dim haveTableTitle As Boolean = False

        Dim CaptionParaText As String


        Dim obj As TableCaption
        Dim HaveCaption As Boolean = Table.Descendants(Of TableCaption).Count > 0

        ' The loop runs at most once and serves only as a block that Exit Do can leave.
        Do While True
            If (HaveCaption) Then
                obj = Table.Descendants(Of TableCaption)().FirstOrDefault
                ' A caption is reported only when its text matches the title pattern; otherwise
                ' Nothing is returned even though a caption exists.
                haveTableTitle = CWordTableTitleInfo.TableTitleReg.IsMatch(obj.Val.Value)
                Exit Do
            End If

            Exit Do

        Loop


        If (haveTableTitle) Then

            CaptionParaText = obj.Val
        Else
            CaptionParaText = Nothing
        End If
        Return CaptionParaText

    End Function

    Public Shared Function GetOneTableTableDescription_Xml(Table As DocumentFormat.OpenXml.Wordprocessing.Table) As (Boolean, Boolean)


        If (Table.Descendants(Of TableDescription).Count > 0) Then
            Dim td = Table.Descendants(Of TableDescription).FirstOrDefault
            Dim text = td.Val.Value
            If (CToolUtils.TableDescrReg.IsMatch(text)) Then
                ' The description must match TableDescrReg, and groups 1 and 2 are converted with
                ' CBool, so they must be "True"/"False" or numeric text or the cast throws.
                Return (CBool(CToolUtils.TableDescrReg.Match(text).Groups(1).Value), CBool(CToolUtils.TableDescrReg.Match(text).Groups(2).Value))
            Else

                Return (False, False)
            End If
        Else
            ' Tables without a description, or whose description does not match, give (False,
            ' False).
            Return (False, False)
        End If
    End Function

    ''' <summary>
    ''' 获取TableCell单元格的占用列数(无占用则返回1)
    ''' </summary>
    ''' <param name="TableCell"></param>
    ''' <returns></returns>
    Public Shared Function GetGridSpanValue_Xml(TableCell As TableCell) As Byte
        Dim Num As Byte

        Dim HaveGridSpan As Boolean = TableCell.Descendants(Of GridSpan).Count > 0

        If (HaveGridSpan) Then

            Dim Obj = TableCell.Descendants(Of GridSpan).First
            ' CByte throws OverflowException for span values outside 0 to 255.
            Num = CByte(Obj.Val.Value)


        Else

            Num = 1

        End If

        Return Num
    End Function

    ''' <summary>
    ''' A cell counts as merged if it has any VerticalMerge or any GridSpan, even a GridSpan of 1.
    ''' </summary>
    Public Shared Function IsMergeCell_Xml(TableCell As TableCell) As Boolean
        Dim Tcel = TableCell
        Dim HaveVerticalMerge As Boolean = Tcel.Descendants(Of VerticalMerge).Count > 0
        If (HaveVerticalMerge) Then

            Return True
        End If
        If (Tcel.Descendants(Of GridSpan).Count > 0) Then

            Return True

        End If

        Return False
    End Function

    ''' <summary>
    ''' 通过VerticalMerge属性判断单元格：不含VerticalMerge，或第一个VerticalMerge的属性为continue时返回True，否则返回False
    ''' </summary>
    ''' <param name="TableCell"></param>
    ''' <returns></returns>
    Public Shared Function IsFirstMergeCell_Xml(TableCell As TableCell) As Boolean
        Dim Tcel = TableCell
        Dim VerMergList = Tcel.Descendants(Of VerticalMerge)


        ' True when there is no VerticalMerge, or when the first one's Val is Continue or
        ' absent (which means continue). A VerticalMerge with Restart returns False.
        Dim sigall As Boolean = (VerMergList.Count > 0 AndAlso (VerMergList.First.Val Is Nothing OrElse VerMergList.First.Val.Value = MergedCellValues.Continue)) OrElse VerMergList.Count = 0

        If (Not sigall) Then
            Return False
        End If


        Return True

    End Function


    ''' <summary>
    ''' 设置表格宽度
    ''' </summary>
    ''' <param name="Table"></param>
    ''' <param name="Type">1:根据内容自动调整表格（宽度为0时有效)，2:固定列宽，3:自动</param>
    ''' <param name="Width">宽度</param>
    Public Shared Sub SetTableWidth(Table As DocumentFormat.OpenXml.Wordprocessing.Table, Optional Type As Byte = 1, Optional Width As Integer = 5000)
        Dim oldTableW As TableWidth
        Dim T As TableWidth
        ' An existing width is looked for only in the table's own first tblPr child.
        oldTableW = Table.GetFirstChild(Of TableProperties)()?.GetFirstChild(Of TableWidth)()
        Dim IsnewTable As Boolean
        IsnewTable = oldTableW Is Nothing
        Dim TablePro As TableProperties
        If (IsnewTable) Then
            ' A new width goes into the first tblPr among all descendants, and no tblPr is created
            ' here, so AddTableProperties should run first.
            TablePro = Table.Descendants(Of TableProperties)().FirstOrDefault()
            T = New TableWidth ''不存在,则新建表格宽度属性
        Else
            T = oldTableW
        End If
        '设置宽度
        T.Width = CStr(Width)
        ' The byte is cast directly to TableWidthUnitValues, so it must be the underlying value of
        ' one of its members.
        T.Type = CType(Type, TableWidthUnitValues)

        If (IsnewTable) Then

            TablePro.TableWidth = T
        End If
    End Sub
    Public Shared Sub SetTableJustification(Table As DocumentFormat.OpenXml.Wordprocessing.Table, Val As Byte)
        Dim TableJ As TableJustification
        ' Any descendant justification is reused, including one from a nested table.
        TableJ = Table.Descendants(Of TableJustification).FirstOrDefault
        Dim IsnewTable As Boolean = TableJ Is Nothing
        Dim s As TableProperties
        If (IsnewTable) Then
            s = Table.Descendants(Of TableProperties)().FirstOrDefault()
            TableJ = New TableJustification
        End If


        ' Val is cast directly to TableRowAlignmentValues and must be the underlying value of one
        ' of its members.
        TableJ.Val = CType(Val, TableRowAlignmentValues)
        If (IsnewTable) Then s.TableJustification = TableJ
    End Sub


    ''' <summary>
    ''' 为表格添加tblPr属性,若已存在,则不增加,若不存在,则创建一个
    ''' </summary>
    ''' <param name="Table">表格</param>
    ''' <returns></returns>
    Public Shared Function AddTableProperties(Table As DocumentFormat.OpenXml.Wordprocessing.Table) As DocumentFormat.OpenXml.Wordprocessing.TableProperties
        Dim oldTablePro As DocumentFormat.OpenXml.Wordprocessing.TableProperties
        ' Descendants is searched, so a nested table's tblPr can be returned instead of a new one
        ' being made for this table.
        oldTablePro = Table.Descendants(Of DocumentFormat.OpenXml.Wordprocessing.TableProperties)().FirstOrDefault()
        Dim IsnewTable As Boolean
        IsnewTable = oldTablePro Is Nothing
        If (IsnewTable) Then
            oldTablePro = New DocumentFormat.OpenXml.Wordprocessing.TableProperties
            Table.AddChild(oldTablePro) ''不存在,则新建
        End If


        ' The caller gets either the existing element or the newly appended one and can set
        ' properties on it.
        Return oldTablePro
    End Function

    ''' <summary>
    ''' 检查Table前的一个段落文本。如果没有段落，则返回””
    ''' </summary>
    ''' <param name="Table"></param>
    ''' <returns></returns>
    Public Shared Function GetTablePrevParText(Table As Table) As String
        Dim P As Paragraph


        ' PreviousSibling of Paragraph skips non-paragraph siblings and returns the nearest
        ' preceding paragraph at the same level.
        P = Table.PreviousSibling(Of Paragraph)
        If (P IsNot Nothing) Then
            Return CXmlParagraph.GetParagraphsText_Xml(P)
        Else
            Return ""
        End If
    End Function

    Public Shared Function FromMarkBackTable(BookmarkStart As BookmarkStart) As Table

        ' The nearest enclosing table is returned, or Nothing when the bookmark is not inside a
        ' table.
        Dim oldTable = BookmarkStart.Ancestors(Of DocumentFormat.OpenXml.Wordprocessing.Table).FirstOrDefault
        Return oldTable
    End Function

#End Region
End Class
