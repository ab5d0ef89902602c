' Marks selected Word tables with bookmarks, writes parsed table cell values into an EPPlus
' worksheet, loads border-rule regexes from settings, and builds a table's title path from its
' outline headings. OutCellsValuesToExcel stacks tables down one sheet by feeding each write's
' returned row into the next. The two Initional subs must run before any border logic that reads
' the regex or the bottom-border flag.
Imports System.Drawing
Imports System.Reflection
Imports System.Text.RegularExpressions
Imports System.Windows.Forms
Imports Pelrevan.Common
Imports OfficeOpenXml
Imports WordAddin
Imports WordFieldProcessing
Imports Table = Microsoft.Office.Interop.Word.Table

Partial Public Class CToolUtils

    ''' <summary>
    ''' 对于要输出到Excel 中的表格 在表格名前面加入书签
    ''' </summary>
    Public Shared Function MarkTableForOutput() As Boolean
        Try
            If app.Selection.Tables.Count > 0 Then
                For Each table As Table In app.Selection.Tables
                    ' Hyphens are removed from the GUID because Word bookmark names allow only
                    ' letters, digits and underscores; the GUID keeps each name unique.
                    table.Range.Bookmarks.Add(Name:=String.Format("sotuprint{0}", Guid.NewGuid().ToString().Replace("-", "")), Range:=Missing.Value)
                Next
            End If
        Catch ex As Exception
            ' Tables bookmarked before the failure keep their bookmarks.
            MessageBox.Show("标记表格失败", "错误", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try

        Return True
    End Function

    Public Shared Sub OutCellsValuesToExcel(
        CWordTableInfos As IEnumerable(Of CWordTableInfo_ExplainTable),
        Titles As List(Of String), WorkSheet As ExcelWorksheet,
        SetTableBorder As Boolean)
        Dim TableBorder As CEpplus_CTableBorder = Nothing
        If SetTableBorder Then
            TableBorder = CMakeTemplate.CreatEpplusBorder()
        End If

        Dim SetTotalRowColor As Boolean = My.Settings.MakeTP_SetTotalRowColor
        Dim AddSumFormula As Boolean = My.Settings.MakeTP_AddSumFormula

        Dim iTable As Integer
        ' Titles is indexed by table position, so it needs at least this many entries.
        Dim TotalCount As Integer = CWordTableInfos.Count

        Dim iRow As Integer

        For Each CWordTableInfo As CWordTableInfo_ExplainTable In CWordTableInfos
            iTable += 1

            With CWordTableInfo
                Dim Title As New CTitleOutLinelevel.CXmlDocMapTree() With
                    {
                        .OutlineLevel = 0,
                        .RngText = Titles(iTable - 1)
                    }
                Dim HeaderStack As New Stack(Of CTitleOutLinelevel.CXmlDocMapTree)
                HeaderStack.Push(Title)

                ' Cells with empty text are skipped and never written.
                Dim CellsValue = CWordTableInfo.CellsValue.Where(Function(x) x.CellText.Length > 0)
                ' DoEvents lets the status bar text repaint during a long export.
                Application.DoEvents()
                app.StatusBar = String.Format("正在输出第{0}/{1}个表格的内容到Excel", .TableIndex, TotalCount)
                ' iRow starts at 0, so the first table starts at sheet row 3. Each later table
                ' starts three rows below the row the previous write returned. Captions count up
                ' as 表1, 表2 and so on.
                iRow = CMakeTemplate.WriteCellValuesToExcel_EPPLUS(WorkSheet,
                   HeaderStack,
                   New Point(iRow + 3, 1), CellsValue, .ColsCount, "", .TitleCount,
                   TableBorder,
                       String.Format("表{0}", iTable), SetTotalRowColor, AddSumFormula)

            End With
        Next
        app.StatusBar = ""
    End Sub

    ''' <summary>
    ''' Xml 中的边框正则表达式
    ''' </summary>
    Public Shared Sub InitionalxmlBordeReg()

        ' The comma-separated setting becomes an alternation. For example, "合计,小计" yields
        ' ".*合计|小计.*".
        CWordTableBorder_Xml.LastRowFirstColText = New Regex(
             ".*" &
             String.Join("|", Split(My.Settings.LastRowFirstColText, ",")) &
             ".*")
        CWordTableBorder_Xml.SetBottomBorderDif = My.Settings.Makedoc_SetBottomBorderDif

    End Sub

    Public Shared Sub InitionalComBordeReg()

        ' Same pattern as InitionalxmlBordeReg, but it is stored in this class's shared fields.
        LastRowFirstColTextReg = New Regex(
               ".*" &
               String.Join("|", Split(My.Settings.LastRowFirstColText, ",")) &
               ".*")
        SetBottomBorderDif = My.Settings.Makedoc_SetBottomBorderDif

    End Sub

    ''' <summary>
    ''' 得到完整的表格标题 即二级标题+三级标题+表格标题
    ''' </summary>
    Public Shared Function GetTableFullPath(Table As Table) As String
        Dim TableFullPath As String = ""

        Dim PreRng As Microsoft.Office.Interop.Word.Range

        ' If the table has no preceding paragraph, the result stays empty.
        PreRng = Table.Range.Previous(Microsoft.Office.Interop.Word.WdUnits.wdParagraph, 1)

        If PreRng IsNot Nothing Then
            Dim SavedRng As Microsoft.Office.Interop.Word.Range = app.Selection.Range
            ' GetOutlineTitles reads from the selection, so the table is selected briefly and the
            ' user's range is restored afterward.
            Table.Range.Select()
            TableFullPath = WordFieldHelpers.GetOutlineTitles(app.Selection, 1, 1, "_", False, True, True)(0)
            SavedRng.Select()
            ' Body text before the table is appended as its caption only if text remains after
            ' removing carriage returns and the word 标题.
            If PreRng.ParagraphFormat.OutlineLevel = Microsoft.Office.Interop.Word.WdOutlineLevel.wdOutlineLevelBodyText AndAlso
                Len(Replace(Replace(PreRng.Text, vbCr, ""), "标题", "")) > 0 Then
                TableFullPath = String.Format("{0}{1}", TableFullPath, CStringUtils.ReplaceReg.Replace(PreRng.Text, ""))
            End If
        End If
        Return TableFullPath
    End Function
End Class
