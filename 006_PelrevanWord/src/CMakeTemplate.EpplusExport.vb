' Exports every table of a Word document into one worksheet of an Excel workbook and saves the
' workbook under a new path. The workbook is opened, the Word file is copied and the copy is read
' as Open XML, and table locations are collected, with their heading hierarchy when the
' MakeTP_SetTitle setting is on. Each table is then written below the previous one by
' WriteCellValuesToExcel_EPPLUS, together with a stack of its titles. One name per table is
' returned, or Nothing on a missing sheet, a failed copy or an exception.
Imports Microsoft.Office.Interop.Word
Imports DocumentFormat.OpenXml
Imports DocumentFormat.OpenXml.Wordprocessing
Imports DocumentFormat.OpenXml.Packaging
Imports System.IO
Imports Pelrevan.Common

Partial Public Class CMakeTemplate
#Region "EPPlus"

    ''' <summary>
    ''' 2023-09-08  根据模板生成表格Excel功能
    ''' </summary>
    Public Shared Async Function Epplus_ExportToExcel(Wordpath As String,
                                                      ExcelPath As String,
                                                      SheetName As String,
                                                      SetBorder As Boolean,
                                                      SetJds As Boolean,
                                                      SaveExcelFilePath As String) As Task(Of List(Of String))
        ' Declared outside the Try so that the Catch block can report which table was being
        ' written when it failed.
        Dim CurrentTable As CWordTableInfo_ExplainTable
        ' The package is held here so that Finally can dispose of it on any early exit.
        Dim Package As IDisposable = Nothing
        Try
            Dim PackageAndSheet = CEpplusReader.GetESheetAndApp(ExcelPath, SheetName)
            Package = PackageAndSheet.Item1
            Dim Worksheet = PackageAndSheet.Item2
            ' The Finally block still disposes of the package on this early return.
            If Worksheet Is Nothing Then Return Nothing
            With PackageAndSheet.Item1
                Dim CopiedWordPath = Await CToolUtils.CopyFile(Wordpath, "")
                If CopiedWordPath Is Nothing Then Return Nothing
                '创建表头
                Call EpplusSetColumnWidth(Worksheet)
                Dim ZeroShowText = If(My.Settings.MakeTP_ZeroShowText = "", "", My.Settings.MakeTP_ZeroShowText)
                Dim ExportTitles = My.Settings.MakeTP_SetTitle
                Dim AddSumFormula = My.Settings.MakeTP_AddSumFormula '2023-12-21 新增需求 对 循环主体内容中出明细表
                Dim TotalRowColor = My.Settings.MakeTP_SetTotalRowColor '设置合计行字体为蓝色，背景色为黄色
                Dim Border As CEpplus_CTableBorder = Nothing
                ' When SetBorder is off, Border stays Nothing and the writer gets no border.
                If SetBorder Then Border = CreatEpplusBorder()
                '转换为xml
                Dim WordXml = New CWriteExcelToWord_xml(CopiedWordPath, Nothing, Nothing)
                Dim Body = WordXml.MymainDocumentPart.Document.Body
                '查找标题关系
                Dim AllTitles As IEnumerable(Of CTitleOutLinelevel.CXmlDocMapTree)
                Dim FilteredTitles As List(Of CTitleOutLinelevel.CXmlDocMapTree)
                Dim TableLocations As IEnumerable(Of CTitleOutLinelevel.CXmlDocMapTree)
                If ExportTitles Then
                    AllTitles = CTitleOutLinelevel.Xml_GetAllTitle(Body, True)
                    ' Only heading-style nodes are kept, and these are the candidates searched
                    ' when walking up from a table to its parent titles.
                    FilteredTitles = AllTitles.Where(Function(x) x.NodeStyle.StartsWith("Heading")).ToList
                    ' Nodes with TableIndex above zero are the table positions, matched to the
                    ' tables in order by TableIndex2.
                    TableLocations = AllTitles.Where(Function(x) x.TableIndex > 0)
                Else
                    AllTitles = Nothing
                    FilteredTitles = Nothing
                    TableLocations = CTitleOutLinelevel.Xml_GetAllOnlyTableLocation(Body)
                End If
                Dim Tables As List(Of CWordTableInfo_ExplainTable) = CWordTableInfo_ExplainTable.XML_WordTablesInfo(Body, False)
                Dim Results As New List(Of String)
                Dim TableCount = Tables.Count
                Dim TableIndex2 As Integer
                For Each CurrentTable In Tables
                    With CurrentTable
                        '获取表格的父节点
                        Dim TitleNode As CTitleOutLinelevel.CXmlDocMapTree = TableLocations.ElementAtOrDefault(TableIndex2)
                        Dim TitleStack As New Stack(Of CTitleOutLinelevel.CXmlDocMapTree)
                        If ExportTitles Then
                            ' A node at outline level 11 is pushed itself before its ancestors are
                            ' searched from ParentID.
                            If TitleNode.OutlineLevel = 11 Then
                                TitleStack.Push(TitleNode)
                            End If
                            CMakeTemplate.Xml_SearchTableTitle(TitleNode.ParentID, FilteredTitles, TitleStack, False)
                        Else
                            TitleStack.Push(TitleNode)
                        End If
                        ' The counter is incremented before it is used, so sheet names and results
                        ' number tables from 1.
                        TableIndex2 += 1
                        ' Cells whose ColIndex is 0 are dropped.
                        Dim Cells = .CellsValue.Where(Function(x) x.ColIndex <> 0)
                        ' DoEvents lets Word process pending messages so that the status bar text
                        ' can update during the loop.
                        System.Windows.Forms.Application.DoEvents()
                        WordAddin.AppGlobals.WordApp.StatusBar = $"导出Excel中，当前：表格序号{ .TableIndex}，当前{TableCount}"
                        Dim RowIndex As Integer
                        ' A VB local declared in a loop body keeps its value between iterations,
                        ' so each table starts three rows after the row the previous write
                        ' returned. The first table starts at row 3, and a return of 20 puts the
                        ' next table at row 23, column 1.
                        RowIndex = WriteCellValuesToExcel_EPPLUS(Worksheet, TitleStack, New System.Drawing.Point(RowIndex + 3, 1), Cells, .ColsCount, ZeroShowText, .TitleCount, Border, If(SetJds, $"基本数据及计算_{TableIndex2}", Nothing), TotalRowColor, AddSumFormula)
                        ' The name is added even when SetJds is off, although no name is passed to
                        ' the writer in that case.
                        Results.Add($"基本数据及计算_{TableIndex2}")
                    End With
                Next
                .SaveAs(New IO.FileInfo(SaveExcelFilePath))
                .Dispose()
                ' Clearing the reference stops Finally from disposing of the package a second
                ' time.
                Package = Nothing
                WordAddin.AppGlobals.WordApp.StatusBar = ""
                Return Results
            End With
        Catch Exception As Exception
            ' After the message is shown, execution falls through to the final Return Nothing.
            System.Windows.Forms.MessageBox.Show(String.Format("", CurrentTable?.TableIndex) & "" & Exception.ToString, "", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Hand)
        Finally
            If Package IsNot Nothing Then Package.Dispose()
        End Try
        Return Nothing
    End Function

#End Region
End Class
