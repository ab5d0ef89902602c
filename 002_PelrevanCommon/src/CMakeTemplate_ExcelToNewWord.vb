' Builds a new Word document from an Excel workbook. In each chosen worksheet, pairs of cell
' comments mark the corners of a region, and each region becomes a Word table. Heading cells found
' directly above the region go before the table, and note cells found just below it go after.
' ExcelToNewWordMain copies a template to a new file and gets each sheet's region list from
' GetJdsRngInfo_Epplus when the workbook is closed, or from GetJdsRngInfo_Com when it is open in
' Excel; both readers also record each region as a workbook name and save the workbook. AddTable
' and paragraphFun always append at the end of the body, so the order of calls in the main loop
' fixes the order of blank line, headings, table and notes.
Imports System.IO
Imports System.Text.RegularExpressions
Imports System.Windows.Forms
Imports OfficeOpenXml
Imports Excel = Microsoft.Office.Interop.Excel
Imports Pelrevan.Common.CWriteExcelToWord_xml


Public Class CMakeTemplate_ExcelToNewWord
   ''' <summary>
   ''' 标题编号的匹配规则
   ''' </summary>
   ''' <remarks></remarks>
   Private Shared TitleRegex As New Regex("")


   ''' <summary>
   ''' 保存并关闭已打开的excel文件
   ''' </summary>
   ''' <param name="FilePath">替换的文件</param>
   Public Shared Function SaveExcelAndSave(FilePath As String) As String
      ' GetObject with a file path binds to the workbook already loaded in the running Excel; when
      ' the file is not open, nothing is done.
      Dim IsExcelOpen As Boolean = CToolUtils.isOpened(FilePath)
      Dim ExcelWb As Excel.Workbook
      If IsExcelOpen Then
         ExcelWb = GetObject(FilePath)
         ' A workbook with no unsaved changes is left open; only a modified one is saved and
         ' closed.
         If ExcelWb.Saved = False Then
            ' Alerts are switched off so the save on close does not stop at a dialog; the setting
            ' stays off for that Excel instance after this method.
            ExcelWb.Application.DisplayAlerts = False
            ExcelWb.Close(True)
         End If
      End If

   End Function


   ''' <summary>
   ''' 添加或者创建word中表格（美观示范案例）
   ''' 此方法可以复制到使用的地方或者改方法名称
   ''' </summary>
   ''' <param name="BodyWord"></param>
   ''' <param name="ColCount">列数</param>
   ''' <returns></returns>
   ''' <remarks></remarks>
   Private Shared Function AddTable(ByVal BodyWord As Object, ColCount As Byte) As DocumentFormat.OpenXml.Wordprocessing.Table

      ' The table is built empty here; the caller fills its rows, caption, borders and alignment
      ' afterwards through the returned object.
      Dim TableExcel As DocumentFormat.OpenXml.Wordprocessing.Table  '定义word主系统中的表格内容
      TableExcel = New DocumentFormat.OpenXml.Wordprocessing.Table '定义表格
      '设置表格属性和样式说明

      CXmlTable.AddTableGrid(TableExcel)      '定义表格网格, 设置了表格样式，必须要设置该语句
      ' Per the comment above, the grid is added before the properties and width settings, because
      ' the table style needs it.
      CXmlTable.AddTableProperties(TableExcel)

      CXmlTable.SetTableWidth(TableExcel, 1, 5000) '设置表格宽度
      '设置表格对齐方式，2：居中 0 靠左 1 靠右 
      CXmlTable.SetTableJustification(TableExcel, 1)

      ' Each of the ColCount grid columns gets the width text "5000", so the column count must
      ' match the row data written later.
      CWriteExcelToWord_xml.AddTableColumns_Xml(TableExcel, ColCount, "5000")   '设置宽为5000
      ' Because the table is appended, it lands after any heading paragraphs added before this
      ' call.
      DirectCast(BodyWord, DocumentFormat.OpenXml.OpenXmlCompositeElement).AppendChild(TableExcel)  '给word文档添加表格

      ' The same instance that was appended is returned, so later changes show up in the saved
      ' document.
      AddTable = TableExcel

   End Function

   ''' <summary>
   ''' Builds a non-bold paragraph from the value, gives it an outline level and appends it to the
   ''' body; callers pass level 9 for blank and note paragraphs, and the heading number minus one
   ''' for titles, and pass the font size as CFont.
   ''' </summary>
   Private Shared Sub paragraphFun(ByVal BodyWord As Object, ByVal excelCellValue As Object, ByVal CFont As Object, ByVal OutlineLevelValue As Integer)
      '创建续的段落
      Dim bodypara As DocumentFormat.OpenXml.Wordprocessing.Paragraph '定义段落
      '第二个参数是加粗  大纲级别
      bodypara = CWriteExcelToWord_xml.GenerateParagraph(excelCellValue, False, CStr(240), CFont)
      CXmlParagraph.SetOutlinelevel(bodypara, OutlineLevelValue)
      DirectCast(BodyWord, DocumentFormat.OpenXml.OpenXmlCompositeElement).AppendChild(bodypara)
   End Sub

   ''' <summary>
   ''' 将excel各工作表中由批注标记的区域，连同标题和注释写入新的word文档
   ''' </summary>
   Public Shared Async Function ExcelToNewWordMain(FilePath As String, SheetNames As List(Of String), AddBlankPar As Boolean,
                                                   XmlTableSet As (Font As CCFont, Dic As Dictionary(Of String, Byte), TableBorder As CWordTableBorder_Xml, PerLine As Integer)) As Task(Of String)
      ' Declared outside the worker so that the lambda's result can be returned after the await;
      ' it is reset to Nothing when any step fails.
      Dim NewWordFile As String = Nothing
      ' The whole export runs on a worker thread, and the caller awaits its completion.
      Await Task.Run(Sub()
                        Dim EpplusBook As (OfficeOpenXml.ExcelPackage, OfficeOpenXml.ExcelWorkbook)
                        Dim FUpdate As FUpdateProgross = Nothing
                        Try
                           Dim FileName As String = Path.GetFileName(FilePath)
                           Dim FileDir As String = Path.GetDirectoryName(FilePath)
                           ' The new document sits in the workbook's folder, named from the
                           ' workbook name without extension plus text built from the current
                           ' time.
                           NewWordFile = Path.Combine(FileDir, Path.GetFileNameWithoutExtension(FilePath) & String.Format("", DateTime.Now.ToString("")))
                           ' The template from the application folder is copied over any existing
                           ' file of that name before it is opened for writing.
                           File.Copy(Path.Combine(CommonPath.AppPath, ""), NewWordFile, True)
                           Dim WordXml As New CWriteExcelToWord_xml(NewWordFile, XmlTableSet.Font, XmlTableSet.TableBorder)
                           Dim BodyWord As DocumentFormat.OpenXml.Wordprocessing.Body = WordXml.MymainDocumentPart.Document.Body
                           Dim MergeCells As List(Of CExcelMergeCell) = Nothing
                           Dim TableTitle As CWordTableTitleInfo
                           Dim ComBook As (Excel.Application, Excel.Workbook)
                           ' This check fixes the reading path for every sheet: a closed file is
                           ' read with EPPlus, with NPOI for merged cells, and an open file is
                           ' read through the running Excel by COM.
                           Dim IsOpen As Boolean = CToolUtils.isOpened(FilePath)
                           If Not IsOpen Then
                              ' EpplusBook is only assigned on the closed-file path; the Finally
                              ' block uses ?. so the empty tuple from the open path is skipped.
                              EpplusBook = CEpplusReader.GetEWorkBookandApp(FilePath)
                           Else
                              ComBook = CMsExcelReader.GetWorkBookandApp(FilePath)
                           End If
                           Dim WordTable As DocumentFormat.OpenXml.Wordprocessing.Table
                           Dim JdsList As List(Of CJdsRngInfo)
                           Dim AreaResult As (CExcelTable, CUpdateErrorResult)
                           Dim TitleCount As Integer
                           Dim OutLevel As Integer
                           FUpdate = New FUpdateProgross
                           FUpdate.Text = ""
                           FUpdate.Show()
                           Dim Index As Integer
                           For Each SheetName As String In SheetNames
                              ' Index restarts for each sheet because it drives that sheet's
                              ' progress bar, whose maximum is the sheet's region count.
                              Index = 0
                              Application.DoEvents()
                              FUpdate.Text = ""
                              If Not IsOpen Then
                                 ' Result waits on the reader; a Nothing list, from an odd mark
                                 ' count or an error, skips the sheet after the reader has shown
                                 ' its message.
                                 JdsList = GetJdsRngInfo_Epplus(EpplusBook, SheetName, 2).Result
                                 ' The merged-cell list is read once per sheet from the file and
                                 ' reused for every region on that sheet.
                                 MergeCells = CExcelAreaToList_NPOI.GetAllMergeCelllist(FilePath, SheetName)
                              Else
                                 JdsList = GetJdsRngInfo_Com(ComBook.Item2, SheetName, 2).Result
                              End If
                              If JdsList IsNot Nothing Then
                                 Application.DoEvents()
                                 FUpdate.Text = String.Format("", SheetName)
                                 FUpdate.ProgressBar1.Maximum = JdsList.Count
                                 For Each JdsInfo As CJdsRngInfo In JdsList
                                    Index += 1
                                    Application.DoEvents()
                                    FUpdate.ProgressBar1.Value = Index
                                    TitleCount = JdsInfo.TitleCount
                                    ' The optional empty paragraph at outline level 9 separates
                                    ' each region from the content before it.
                                    If AddBlankPar Then paragraphFun(BodyWord, "", XmlTableSet.Font.FontSize, 9)
                                    ' Titles is a stack filled while walking upward, so it
                                    ' enumerates the farthest heading first: headings on rows 3
                                    ' and 4 above a region on row 5 are pushed as row 4 then row
                                    ' 3, and are written as row 3 then row 4.
                                    For Each TitleText As String In JdsInfo.Titles
                                       ' The first capture group of TitleRegex is read as a number
                                       ' and lowered by one, so a group value of 2 gives outline
                                       ' level 1; the matched part is removed from the text before
                                       ' it is written.
                                       OutLevel = CInt(CDbl(TitleRegex.Match(TitleText).Groups(1).Value) - 1)
                                       paragraphFun(BodyWord, TitleRegex.Replace(TitleText, ""), XmlTableSet.Font.FontSize, OutLevel)
                                    Next
                                    ' TableTitle carries the region's name, file, folder and sheet
                                    ' to the area readers; TitleCount tells them how many rows are
                                    ' header rows.
                                    TableTitle = New CWordTableTitleInfo With {
                                       .AreaName = JdsInfo.JdsName,
                                       .BookName = FileName,
                                       .Dir = FileDir,
                                       .SheetName = SheetName,
                                       .UpdateHeader = 1,
                                       .SortCol = 0,
                                       .SortStyle = "",
                                       .ReptTableTitle = 1
                                    }
                                    If Not IsOpen Then
                                       ' Only Item1, the table model, is used below; the error
                                       ' result in Item2 is not examined here.
                                       AreaResult = CExcelAreaToList_NPOI.ExcelAreaToList_NPOI(TableTitle, MergeCells, CByte(TitleCount), 0, Nothing)
                                    Else
                                       AreaResult = CExcelAreaToList_COM.ExcelAreaToList_Com(CType(ComBook.Item2.Worksheets(SheetName), Excel.Worksheet), TableTitle, CByte(TitleCount), 0, Nothing)
                                    End If
                                    ' The grid is sized from the model's column count; a model
                                    ' wider than 255 columns makes CByte throw, which ends the run
                                    ' through the Catch block.
                                    WordTable = AddTable(BodyWord, CByte(AreaResult.Item1.ColsCount))
                                    CWriteExcelToWord_xml.WriteExcelToWord_MsFormatXml(AreaResult.Item1, WordTable, CByte(TitleCount), True, XmlTableSet.PerLine, Nothing)
                                    ' The caption uses TitleInfo, which is read only after the
                                    ' area reader has run with this TableTitle.
                                    CXmlTable.SetOneTableCaption(WordTable, TableTitle.TitleInfo)
                                    ' Notes are appended after the table already in the body, so
                                    ' they follow it in the document.
                                    For Each Zhushi As String In JdsInfo.Zhushis
                                       paragraphFun(BodyWord, Zhushi, XmlTableSet.Font.FontSize, 9)
                                    Next
                                    ' Borders, cell alignment and repeated header rows are applied
                                    ' only after the rows are written, using the same TitleCount
                                    ' header rows.
                                    CWordTableBorder_Xml.SetTableBordersMain(WordTable, TitleCount, XmlTableSet.TableBorder, Nothing)
                                    CSetTableCellFormat_Xml.SetOneTableCellAli_xml(WordTable, XmlTableSet.Dic)
                                    CWriteExcelToWord_xml.ReptTableTitile(WordTable, CByte(TitleCount))
                                 Next
                              End If
                           Next
                           Application.DoEvents()
                           FUpdate.Text = ""
                           ' Saving happens once, after every sheet, so a failure part way through
                           ' leaves the copied file unsaved by this run.
                           CWriteExcelToWord_xml.SaveWordDocument()
                           FUpdate.Close()
                        Catch ex As Exception
                           ' Any exception shows its full text, and the Nothing result lets the
                           ' caller tell failure from success.
                           MessageBox.Show(ex.ToString, "", MessageBoxButtons.OK, MessageBoxIcon.Hand)
                           NewWordFile = Nothing
                        Finally
                           ' Runs on every path, so the progress form and the EPPlus package are
                           ' released even after an error.
                           FUpdate?.Dispose()
                           EpplusBook.Item1?.Dispose()
                        End Try
                     End Sub)
      Return NewWordFile
   End Function

   ''' <summary>
   ''' 用EPPlus读取工作表中由批注标记的区域
   ''' </summary>
   Private Shared Async Function GetJdsRngInfo_Epplus(Epplus As (OfficeOpenXml.ExcelPackage, OfficeOpenXml.ExcelWorkbook), SheetName As String, Optional RowOffset As Integer = 2) As Task(Of List(Of CJdsRngInfo))
      ' The counts live outside the worker so the summary message after it can report them.
      Dim CommentCount As Integer
      Dim MarkCount As Integer
      Dim JdsList As New List(Of CJdsRngInfo)
      Await Task.Run(Sub()
                        Dim CellRng As ExcelRangeBase
                        Dim JdsIndex As Integer
                        Dim CellText As String
                        Try
                           Dim Sheet As ExcelWorksheet = Epplus.Item2.Worksheets(SheetName)
                           Dim Comments As ExcelCommentCollection = Sheet.Comments
                           CommentCount = Comments.Count
                           ' Comments whose text lacks the marker text are region corners; those
                           ' containing it are notes.
                           Dim MarkComments = From N As ExcelComment In Comments Where Not N.Text.Contains("")
                           Dim NoteComments = From N As ExcelComment In Comments Where N.Text.Contains("")
                           MarkCount = MarkComments.Count
                           ' Corners must pair up: for example, 5 comments with 2 notes leave 3
                           ' marks, an odd count, so the list becomes Nothing and the message
                           ' reports 5, 2 and 3.
                           If MarkCount Mod 2 = 0 Then
                              Dim ZhushiComments As IEnumerable(Of ExcelComment)
                              With Sheet
                                 Dim StartRng, EndRng, AreaRng As ExcelRange
                                 Dim TitleCount As Integer
                                 Dim JdsName As String
                                 Dim Titles As Stack(Of String)
                                 Dim Zhushis As List(Of String)
                                 Dim Offset As Integer = 0
                                 Dim JdsInfo As CJdsRngInfo
                                 Dim MergeRng As ExcelRange
                                 ' Marks are paired in collection order, with mark i as the start
                                 ' cell and mark i+1 as the end cell, so the comment order alone
                                 ' decides which corners belong together.
                                 For i As Integer = 0 To MarkCount - 1 Step 2
                                    Titles = New Stack(Of String)
                                    Zhushis = New List(Of String)
                                    Offset = 0
                                    JdsInfo = New CJdsRngInfo
                                    StartRng = .Cells(MarkComments(i).Address)
                                    EndRng = CEpplusUtils.GetCell(Sheet, .Cells(MarkComments(i + 1).Address).Start.Row, .Cells(MarkComments(i + 1).Address).Start.Column, False)
                                    AreaRng = .Cells(String.Format("", StartRng.Address, EndRng.Address))
                                    JdsIndex += 1
                                    ' Names are numbered 1, 2, ... within this call; an existing
                                    ' name is removed first so that rerunning replaces the name
                                    ' and never duplicates it.
                                    JdsName = String.Format("", JdsIndex)
                                    If .Names.ContainsKey(JdsName) Then .Names.Remove(JdsName)
                                    .Names.Add(JdsName, AreaRng).IsNameHidden = False
                                    With StartRng
                                       ' A merged start cell spans several header rows: if GetCell
                                       ' returns a cell on row 6 for a start on row 5, TitleCount
                                       ' is 6 - 5 + 1 = 2.
                                       If .Merge Then
                                          MergeRng = CEpplusUtils.GetCell(Sheet, .Start.Row, .Start.Column, False)
                                          TitleCount = MergeRng.Start.Row - .Start.Row + 1
                                       Else
                                          TitleCount = 1
                                       End If
                                       ' The walk checks each row above the start, one at a time,
                                       ' and stops at the first blank or non-matching cell; for a
                                       ' start on row 5 it can reach rows 4, 3, 2 and 1, then
                                       ' stops because 1 > 1 fails.
                                       Do While Offset + .Start.Row > 1
                                          Offset -= 1
                                          CellRng = .Offset(Offset, 0)
                                          CellText = CellRng.Text
                                          If Len(CellText) > 0 AndAlso TitleRegex.IsMatch(CellText) Then
                                             Titles.Push(CellText)
                                          Else
                                             CellText = ""
                                             Exit Do
                                          End If
                                       Loop
                                    End With
                                    ' A note belongs to the region when its row is below the end
                                    ' row by 1 to RowOffset rows, in any column; with an end row
                                    ' of 20 and RowOffset 2, rows 21 and 22 qualify.
                                    ZhushiComments = NoteComments.Where(Function(x) Sheet.Cells(x.Address).Start.Row > EndRng.Start.Row AndAlso Not (Sheet.Cells(x.Address).Start.Row > EndRng.Start.Row + RowOffset))
                                    For Each Zhushi As ExcelComment In ZhushiComments
                                       CellRng = .Cells(Zhushi.Address)
                                       ' The text written is the noted cell's text, not the
                                       ' comment's text.
                                       If CellRng IsNot Nothing Then
                                          CellText = CellRng.Text
                                          Zhushis.Add(CellText)
                                       End If
                                    Next
                                    With JdsInfo
                                       .JdsName = JdsName
                                       .TitleCount = TitleCount
                                       .Titles = Titles
                                       .Zhushis = Zhushis
                                    End With
                                    JdsList.Add(JdsInfo)
                                 Next
                              End With
                              ' Saving the package writes the added region names into the workbook
                              ' file.
                              Epplus.Item1.Save()
                              Epplus = Nothing
                           Else
                              JdsList = Nothing
                           End If
                        Catch ex As Exception
                           JdsList = Nothing
                           MessageBox.Show(ex.ToString, "", MessageBoxButtons.OK, MessageBoxIcon.Hand)
                        End Try
                     End Sub)
      ' The warning is shown after the worker finishes, using the counts it collected, and also
      ' appears after an exception message.
      If JdsList Is Nothing Then
         MessageBox.Show(String.Format("", CommentCount, CommentCount - MarkCount, MarkCount), "", MessageBoxButtons.OK, MessageBoxIcon.Hand)
      End If
      Return JdsList
   End Function

   ''' <summary>
   ''' 用已打开的excel读取工作表中由批注标记的区域
   ''' </summary>
   Private Shared Async Function GetJdsRngInfo_Com(Book As Excel.Workbook, SheetName As String, Optional RowOffset As Integer = 2) As Task(Of List(Of CJdsRngInfo))
      Dim CommentCount As Integer
      Dim MarkCount As Integer
      Dim JdsList As New List(Of CJdsRngInfo)
      ' The user's link-update setting is kept so it can be restored; alerts and screen updating
      ' are off during the read.
      Dim AskLinks As Boolean = Book.Application.AskToUpdateLinks
      With Book.Application
         .AskToUpdateLinks = False
         .DisplayAlerts = False
         .ScreenUpdating = False
      End With
      Await Task.Run(Sub()
                        Dim Index As Integer
                        Dim CellText As String
                        Try
                           ' The COM objects of the running Excel are used from the worker thread
                           ' while the caller awaits.
                           Dim Sheet As Excel.Worksheet = Book.Worksheets(SheetName)
                           Dim Comments As Excel.Comments = Sheet.Comments
                           CommentCount = Comments.Count
                           Dim MarkComments = From N As Excel.Comment In Comments Where Not N.Text.Contains("")
                           Dim NoteComments = From N As Excel.Comment In Comments Where N.Text.Contains("")
                           Dim ZhushiComments As IEnumerable(Of Excel.Comment)
                           MarkCount = MarkComments.Count
                           If MarkCount Mod 2 = 0 Then
                              With Sheet
                                 Dim EndRng As Excel.Range
                                 Dim StartRng, AreaRng, CellRng As Excel.Range
                                 Dim TitleCount As Integer
                                 Dim JdsName As String
                                 Dim JdsInfo As CJdsRngInfo
                                 Dim Titles As Stack(Of String)
                                 Dim Zhushis As List(Of String)
                                 Dim Offset As Integer = 0
                                 For i As Integer = 0 To MarkCount - 1 Step 2
                                    Titles = New Stack(Of String)
                                    Zhushis = New List(Of String)
                                    Offset = 0
                                    JdsInfo = New CJdsRngInfo
                                    ' Parent of a COM comment is the cell that holds it.
                                    StartRng = MarkComments(i).Parent
                                    ' Only visible rows of a merged start cell count as header
                                    ' rows, so hidden rows in the merge are left out.
                                    TitleCount = If(StartRng.MergeCells = False, 1, CToolUtils.ExcelRngVisibleRowCount(StartRng.MergeArea))
                                    EndRng = MarkComments(i + 1).Parent
                                    ' A merged end cell is replaced by the last cell of its merge
                                    ' area, so the region covers the whole merge.
                                    If EndRng.MergeCells Then EndRng = EndRng.MergeArea.Cells(EndRng.MergeArea.Cells.Count)
                                    AreaRng = .Range(String.Format("", StartRng.Address, EndRng.Address))
                                    Index += 1
                                    JdsName = String.Format("", Index)
                                    ' An existing name is pointed at the new area through
                                    ' RefersTo; a new name is added hidden.
                                    If Not CToolUtils.IsExcelNameExist(Sheet, JdsName, True) Then
                                       .Names.Add(JdsName, AreaRng).Visible = False
                                    Else
                                       .Names.Item(JdsName).RefersTo = String.Format("", SheetName, AreaRng.Address)
                                    End If
                                    ' The same upward heading walk as the EPPlus reader, here
                                    ' using a row-only Offset from the start cell.
                                    Do While Offset + StartRng.Row > 1
                                       Offset -= 1
                                       CellRng = StartRng.Offset(Offset)
                                       CellText = CStr(CellRng.Text)
                                       If Len(CellText) > 0 AndAlso TitleRegex.IsMatch(CellText) Then
                                          Titles.Push(CellText)
                                       Else
                                          CellText = ""
                                          Exit Do
                                       End If
                                    Loop
                                    ' Note rows are read late-bound from each note's parent cell
                                    ' and use the same range rule as the EPPlus reader: below the
                                    ' end row, and at most RowOffset rows down.
                                    ZhushiComments = NoteComments.Where(Function(x) CallByName(x.Parent, "", CallType.Get) > EndRng.Row AndAlso CallByName(x.Parent, "", CallType.Get) <= EndRng.Row + RowOffset)
                                    For Each Zhushi As Excel.Comment In ZhushiComments
                                       CellText = CStr(CallByName(Zhushi.Parent, "", CallType.Get))
                                       Zhushis.Add(CellText)
                                    Next
                                    With JdsInfo
                                       .JdsName = JdsName
                                       .TitleCount = TitleCount
                                       .Titles = Titles
                                       .Zhushis = Zhushis
                                    End With
                                    JdsList.Add(JdsInfo)
                                 Next
                              End With
                           Else
                              JdsList = Nothing
                           End If
                        Catch ex As Exception
                           JdsList = Nothing
                           MessageBox.Show(ex.ToString, "", MessageBoxButtons.OK, MessageBoxIcon.Hand)
                        End Try
                     End Sub)
      ' The workbook is saved and the display settings restored on every path; DisplayAlerts and
      ' ScreenUpdating are set back to True, not to their earlier values.
      With Book
         .Save()
         .Application.DisplayAlerts = True
         .Application.ScreenUpdating = True
         .Application.AskToUpdateLinks = AskLinks
      End With
      If JdsList Is Nothing Then
         MessageBox.Show(String.Format("", CommentCount, CommentCount - MarkCount, MarkCount), "", MessageBoxButtons.OK, MessageBoxIcon.Hand)
      End If
      Return JdsList
   End Function

End Class
