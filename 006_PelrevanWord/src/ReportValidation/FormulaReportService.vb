' Reads labelled figures from an Excel workbook and from tables in a Word document, gives each one
' a bracketed argument id such as "[5]", and builds and checks equality formulas that pair an
' Excel figure with a Word figure. ReadExcelItems and ReadWordItems produce item lists.
' BuildFormulas clears the stored formulas for one plan name and rebuilds them by joining the
' stored Excel and Word item tables. EvaluateFormulas replaces each token with its stored amount
' and evaluates the result with DynamicExpresso. The other functions look up items, formulas and
' results through the "Jiaoyan" SqlSugar connection. The module-level South_counter is shared by
' every Add_Item_excelData call and reset only in ReadExcelItems, so Excel ids run across all
' sheets of one read.
Imports Pelrevan.Word
Imports System.Linq.Expressions
Imports System.Text.RegularExpressions
Imports System.Windows.Forms
Imports Pelrevan.Common
Imports Pelrevan.Word.CSystem_Table
Imports DocumentFormat.OpenXml.Wordprocessing
Imports DynamicExpresso
Imports OfficeOpenXml
Imports WordAddin
Imports SqlSugar
Imports CJiaoyanFormula = Pelrevan.Word.CSystem_Table.CJiaoyanFormula
Imports CInstance = WordAddin.AppGlobals

Namespace Global.ReportValidation
    Module FormulaReportService
        ''' <summary>
        ''' Counts non-empty Excel item cells, and each count becomes the number inside that item's
        ''' ArgumentId. It is reset to 0 at the start of ReadExcelItems, so every read numbers its
        ''' ids again from [1].
        ''' </summary>
        Private South_counter As Integer '月份列的游标
        ''' <summary>
        ''' The lazy ".*?" stops at the first closing bracket, so "[3]==[12]" yields the two tokens
        ''' "[3]" and "[12]" rather than one match spanning both. The field is typed Object, so
        ''' every use casts it back to Regex.
        ''' </summary>
        Public TokenRegex As Object = New Regex("\[.*?\]")

        ''' <summary>
        ''' Treats an Excel item and a stored data row as the same when date, item name, class name
        ''' and item index all agree. Being an Expression tree, it can be handed to a query provider
        ''' as well as compiled.
        ''' </summary>
        Public ExcelItemFilter As Expression(Of Func(Of CJiaoyanExcelItem, CJiaoyanExcelItems_Data, Boolean)) =
            Function(x, y) Equals(x._Date, y._Date) AndAlso Equals(x.Item, y.Item) AndAlso Equals(x.ClassName, y.ClassName) AndAlso Equals(x.ItemIndex, y.ItemIndex)

        ''' <summary>
        ''' Does the same matching for Word items, using the table title where the Excel filter uses
        ''' the class name.
        ''' </summary>
        Public WordItemFilter As Expression(Of Func(Of CJiaoyanWordItem, CJiaoyanWordItems_Data, Boolean)) =
            Function(x, y) Equals(x._Date, y._Date) AndAlso Equals(x.Item, y.Item) AndAlso Equals(x.ItemIndex, y.ItemIndex) AndAlso Equals(x.TableTitle, y.TableTitle)

        ''' <summary>
        ''' Works on a copy of the workbook made by CToolUtils.CopyFile and skips any setting whose
        ''' sheet is not found. On any exception it shows the error in a message box and returns
        ''' Nothing.
        ''' </summary>
        Public Function ReadExcelItems(excelPath As Object, TiqushezhiList As List(Of CExcelBaobiaoSet), baobiaomingchengstr As Object) As List(Of CJiaoyanExcelItem)
            Try
                Dim ext As String = Pelrevan.Word.CToolUtils.CopyFile(excelPath, "[72600]").Result
                Dim exBook = CEpplusReader.GetEWorkBookandApp(ext)
                Dim ws As ExcelWorksheet

                Dim rev As New List(Of CJiaoyanExcelItem)

                ' Turns a setting's ClassName (the Chinese numerals one to eight) into a class
                ' index of 1 to 8. A ClassName outside these eight keys raises
                ' KeyNotFoundException, which ends the whole read through the Catch.
                Dim cap_To_int = New Dictionary(Of String, Integer) From {
                    {"一", 1},
                    {"二", 2},
                    {"三", 3},
                    {"四", 4},
                    {"五", 5},
                    {"六", 6},
                    {"七", 7},
                    {"八", 8}
                }
                South_counter = 0

                For Each item In TiqushezhiList
                    ' Holds the position of the current item area and picks the date list and note
                    ' area at the same position. DateAreaList and the split ZhushiArea must have
                    ' at least as many entries as ItemArea, or the index fails and the read stops.
                    Dim capInt As Byte = 0
                    With item
                        ws = CEpplusReader.GetESheet(exBook.Item2, .SheetName)
                        If ws Is Nothing Then Continue For

                        '注释
                        Dim ZhuShiArea As Array = Split(.ZhushiArea, CJiaoyanDefaultSetting.SpliteSymbol)
                        'item
                        Dim itemStrArray() As String = Split(.ItemArea, CJiaoyanDefaultSetting.SpliteSymbol)

                        For Each itemstr In itemStrArray
                            Dim dateStr = .DateAreaList(capInt)
                            Dim zhushiText As String = ZhuShiArea(capInt)
                            ' One date-area entry can name several date cells separated by a
                            ' full-width comma. Each date cell produces its own full set of items
                            ' for the same item and note areas.
                            Dim datestrArray() As String = Split(dateStr, "，")
                            For Each dstr In datestrArray
                                Add_Item_excelData(ws, itemstr, dstr, zhushiText, .ClassName, cap_To_int(.ClassName), baobiaomingchengstr, rev)
                            Next
                            capInt += 1
                        Next
                    End With
                Next
                ' Releases both parts of the tuple returned by GetEWorkBookandApp once every
                ' setting has been read.
                exBook.Item2.Dispose()
                exBook.Item1.Dispose()
                Return rev

            Catch ex As Exception
                MessageBox.Show(ex.ToString, "错误", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End Function


        ''' <summary>
        ''' The item area and note area both begin with a header row. Each range is shifted down one
        ''' row and then stretched back to its original end, so "A3:A10" becomes "A4:A10". The date
        ''' cell holds the column's date, and the amounts sit directly below it, one row per item.
        ''' The item at 0-based offset r reads its amount from dateRow+r+1 and its note from the
        ''' first note data row + r, so the three areas must be row-aligned.
        ''' </summary>
        Private Sub Add_Item_excelData(ws As Object, itemArea As Object, dateCell As Object, zhushiArea As Object,
                                       classname As Object, adrindex As Integer, FangAn As Object, ByRef rev As List(Of CJiaoyanExcelItem))
            Dim rowOffset As Integer = 0
            With DirectCast(ws, ExcelWorksheet)
                Dim endAdr As ExcelCellAddress = .Cells(itemArea).End
                Dim itemRange As ExcelRangeBase = .Cells(itemArea).Offset(1, 0)
                Dim startAdr As ExcelCellAddress = itemRange.Start
                itemRange = .Cells($"{startAdr.Address}:{endAdr.Address}")

                endAdr = .Cells(zhushiArea).End
                Dim zhushiRange As ExcelRangeBase = .Cells(zhushiArea).Offset(1, 0)
                startAdr = zhushiRange.Start
                zhushiRange = .Cells($"{startAdr.Address}:{endAdr.Address}")

                ' System.Drawing.Point is used only as a (row, column) pair: X holds the sheet row
                ' and Y the column.
                Dim zhushiPoint As New System.Drawing.Point(zhushiRange.Start.Row, zhushiRange.Start.Column)
                Dim dateRange As ExcelRangeBase = .Cells(dateCell)
                Dim datePoint As New System.Drawing.Point(dateRange.Start.Row, dateRange.Start.Column)

                Dim dateVAl As String = CStr(.Cells(datePoint.X, datePoint.Y).Value)
                ' A numeric date cell is an Excel serial number and is turned into date text by
                ' DoubleToDate; a date already stored as text is kept as it is.
                If IsNumeric(dateVAl) Then
                    dateVAl = Pelrevan.Common.CStringUtils.DoubleToDate(dateVAl)
                End If

                For Each cell In itemRange
                    ' Trims the item text and removes every ASCII space inside it, so "a b" and
                    ' "ab" become the same item key. Cells that end up empty produce no item.
                    Dim itemText As String = Trim(CStr(cell.Value)).Replace(" ", "")
                    If Len(itemText) > 0 Then
                        South_counter += 1
                        ' An empty amount cell gives Nothing through CStr and is stored as "0".
                        Dim amount As String = CStr(.Cells(datePoint.X + rowOffset + 1, datePoint.Y).Value)
                        If amount Is Nothing Then
                            amount = CStr(0)
                        End If
                        Dim zhushi As String = CStr(.Cells(zhushiPoint.X + rowOffset, zhushiPoint.Y).Value)

                        ' ItemIndex joins the class index and the 1-based row position as text, so
                        ' class 2, third row gives "23". ArgumentId comes from the shared counter,
                        ' for example "[7]".
                        rev.Add(New CJiaoyanExcelItem With {.FangAnName = FangAn,
                            .Item = itemText,
                            ._Date = dateVAl,
                            .ZhuShi = zhushi,
                            .Amout = amount,
                            .ItemIndex = adrindex & $"{rowOffset + 1}",
                            .ClassNameIndex = adrindex,
                            .ClassName = classname,
                            .ArgumentId = $"[{South_counter}]"
                        })
                    End If
                    ' Advances for empty item cells too, so the amount and note rows stay aligned
                    ' with the item rows.
                    rowOffset += 1
                Next
            End With
        End Sub

        ''' <summary>
        ''' 从教案word中获取模板中的数据，单位要注意与计算统计算的单位一致
        ''' </summary>
        ''' <param name="wordPath"></param>
        ''' <param name="JiaoyanTitleList"></param>
        ''' <param name="seaskeyList"></param>
        ''' <returns></returns>
        Public Function ReadWordItems(wordPath As Object,
                                      JiaoyanTitleList As List(Of String),
                                      seaskeyList As List(Of String),
                                      FanganName As Object) As List(Of CJiaoyanWordItem)
            ' Matches a column header that contains one of the given titles followed by a
            ' bracketed part. The titles are joined with the default split symbol inside a
            ' non-capturing group.
            Dim JiaoyanOperatePattern = New Regex($"(?:{Join(JiaoyanTitleList.ToArray, CJiaoyanDefaultSetting.SpliteSymbol)})\[.*?\]")
            ' A body row is read only when its first cell, with spaces removed, contains one of
            ' these keys. An empty key list gives "(?:)", which matches every row.
            Dim seaskey = New Regex($"(?:{Join(seaskeyList.ToArray, "|")})")


            Dim wordreader As New CWordReadHelper(wordPath)
            Dim body = wordreader.Body


            Dim ItemList As New List(Of CJiaoyanWordItem)


            ' Heading nodes whose NodeID contains "11" form the tree searched for a table's
            ' heading chain. Nodes containing "10" are table titles, taken by position through
            ' jiaoyanindex. So the n-th such title must belong to the n-th table that has more
            ' than one cell.
            Dim jiaoyantinies = CTitleOutLinelevel.Xml_GetAllTitle(body, True)
            Dim TreenodeS = jiaoyantinies.Where(Function(x) x.NodeID.Contains("11")).ToList()
            Dim tableTitleNodes = jiaoyantinies.Where(Function(x) x.NodeID.Contains("10"))

            Dim AllCellList = New List(Of CCell)
            Dim DataCellsDic = New Dictionary(Of Integer, String)
            Dim argumentCounter As Integer = 0

            Dim jiaoyanindex As Integer = 0
            ' Descendants also visits tables nested inside other tables' cells.
            For Each table In body.Descendants(Of DocumentFormat.OpenXml.Wordprocessing.Table)()
                DataCellsDic.Clear()
                AllCellList.Clear()

                '只有一列的是注释
                If CXmlTable.IsSingleCell(table) = True Then
                    ' Single-cell tables are skipped before jiaoyanindex advances, so they use up
                    ' no table title.
                    Continue For
                End If

                Dim currentIndex = 1

                Dim TitleRowNumering As Byte = CXmlTable.GetTableTitleCount(table)
                '从上到下，顺序读取每个单元格--把一行合并的单元格，添加到每个列中---把一个表中的所有单元格，统一到一个集合中

                Dim rows = table.Elements(Of TableRow)()
                ' Flattens the header rows into grid columns: a cell spanning three columns is
                ' recorded at three consecutive column indices with the same text. For example, a
                ' header "Item | Jan" with Jan spanning two columns gives col1 "Item", col2 "Jan"
                ' and col3 "Jan".
                For i = 0 To TitleRowNumering - 1
                    currentIndex = 1
                    Dim row = rows(i)

                    For Each cell In row.Descendants(Of TableCell)()
                        Dim celltext = CXmlParagraph.GetParagraphsText_Xml(cell)

                        AllCellList.Add(New CCell With {.CellText = celltext, .ColIndex = currentIndex, .RowIndex = i + 1})
                        Dim SpanCount = CXmlTable.GetGridSpanValue_Xml(cell)
                        If SpanCount > 1 Then
                            For n As Byte = 1 To SpanCount - 1
                                currentIndex += 1
                                AllCellList.Add(New CCell With {.CellText = celltext, .ColIndex = currentIndex, .RowIndex = i + 1})
                            Next
                        End If

                        currentIndex += 1
                    Next
                Next


                '上面知道了表中所有单元格的字符
                Dim columnCount = currentIndex - 1

                ' Joins each column's header texts from top to bottom with no separator. For
                ' example, "Amount" above "Jan[1]" gives "AmountJan[1]". That joined text becomes
                ' the _Date of every item read from the column.
                For idx = 1 To columnCount
                    DataCellsDic.Add(idx, Join(AllCellList.Where(Function(x) x.ColIndex = idx).Select(Function(xx) xx.CellText).ToArray, ""))
                Next

                ' Keeps only the columns whose joined header matches JiaoyanOperatePattern. A
                ' table with no such column yields no items but still advances jiaoyanindex.
                Dim kaiyuanxintaiye = DataCellsDic.Where(Function(n) JiaoyanOperatePattern.IsMatch(n.Value)).
                    Select(Function(n) n).
                    ToDictionary(Function(K) K.Key, Function(V) V.Value)

                If kaiyuanxintaiye.Count > 0 Then
                    Dim currentTitle = tableTitleNodes(jiaoyanindex)
                    Dim TitleStack = New Stack(Of CTitleOutLinelevel.CXmlDocMapTree)
                    ' A level-11 title starts the stack itself. Xml_SearchTableTitle then collects
                    ' headings from the title's parent into the same stack.
                    If currentTitle.OutlineLevel = 11 Then
                        TitleStack.Push(currentTitle)
                    End If

                    CMakeTemplate.Xml_SearchTableTitle(currentTitle.ParentID, TreenodeS, TitleStack, True)

                    ' Enumerating a Stack returns the most recently pushed node first, so the
                    ' heading texts are joined in reverse push order with "|".
                    Dim JiaoyanName = Join(TitleStack.Select(Function(n) n.RngText).ToArray, "|")

                    Dim rowCount2 = (rows.Count - 1)

                    '自下往上移动
                    For rowIndex = rowCount2 To TitleRowNumering Step -1
                        Dim row = rows(rowIndex)
                        currentIndex = 1
                        Dim currentCell = row.Elements(Of TableCell)().FirstOrDefault()

                        ' Numbers the matched columns of one row from 0, left to right, and the
                        ' number becomes ItemIndex.
                        Dim itemCount = 0
                        ' The first cell's text, with spaces removed, is both the row filter input
                        ' and the Item of every value in the row.
                        Dim firsdcellText = CXmlParagraph.GetParagraphsText_Xml(currentCell).Replace(" ", "")

                        If seaskey.IsMatch(firsdcellText) Then
                            For Each cell In row.Elements(Of TableCell)()
                                '只有DataCellsDic中的统计了才执行代码
                                If kaiyuanxintaiye.ContainsKey(currentIndex) Then
                                    Dim celltext = CXmlParagraph.GetParagraphsText_Xml(cell)
                                    argumentCounter += 1

                                    ' An empty cell is stored with amount 0. CellPoint records the
                                    ' 1-based row and the grid column, so the fifth row, third
                                    ' column gives "(5,3)".
                                    ItemList.Add(New CJiaoyanWordItem With {.FangAnName = FanganName,
                                                                            .TableIndex = $"{currentTitle.TableIndex}",
                                                                            ._Date = kaiyuanxintaiye(currentIndex),
                                                                            .Amout = If(Len(celltext) > 0, celltext, 0),
                                                                            .ItemIndex = CStr(itemCount),
                                                                            .Item = firsdcellText,
                                                                            .ClassName = "",
                                                                            .TableTitle = JiaoyanName,
                                                                            .ArgumentId = $"[{argumentCounter}]",
                                                                            .CellPoint = $"({rowIndex + 1},{currentIndex})"})


                                    itemCount += 1
                                End If
                                ' Advancing by the cell's grid span keeps currentIndex in grid
                                ' columns even when body cells are merged.
                                currentIndex += CXmlTable.GetGridSpanValue_Xml(cell)
                            Next
                        End If
                    Next

                End If

                jiaoyanindex += 1
            Next

            ' Closes the document through the reader once every table has been read.
            wordreader.docApp.Close()

            Return ItemList

        End Function


        ''' <summary>
        ''' 代入参数，得到公式
        ''' </summary>
        Public Function BuildFormulas(fanganName As Object) As List(Of CJiaoyanFormula)
            ' Deletes the plan's existing formulas. For each time-point mapping it pairs each
            ' ExcelDate with a NotesDate, and does the same for each of the two class kinds. It
            ' builds Excel-to-Word equality formulas twice and inserts both batches. On error it
            ' shows a message and returns Nothing.
            Dim planName As String = fanganName
            Try
                Dim result As List(Of CJiaoyanFormula) = Nothing
                Dim db As SqlSugarProvider = DirectCast(CInstance.SqlClient, SqlSugarClient).GetConnection("Jiaoyan")

                ' Loads the plan's "基础设置" rows as Item-to-Value pairs. Both table-name keys listed
                ' in dateKinds must be present, because each is read with the indexer.
                Dim basicSet As Dictionary(Of String, Object) = db.Queryable(Of CJiaoyanbasicSet)().
                    Where(Function(x) x.FangAnName.Equals(planName) AndAlso x.ClassName.Equals("基础设置")).
                    Select("Item,Value").
                    ToDictionary(Function(x) x.Item, Function(x) x.Value)

                ' Clearing the plan's formulas first means running the build again replaces them
                ' instead of adding duplicates.
                db.Deleteable(Of CJiaoyanFormula)().Where("FangAnName=@FangAnName", New With {.FangAnName = planName}).ExecuteCommand()

                Dim shidianList As List(Of CShidianduiying) = db.Queryable(Of CShidianduiying)().
                    Where("FangAnName=@FangAnName", New With {.FangAnName = planName}).
                    Select("*").ToList()

                ' Each key is matched against the Excel ClassName. Its value is the basic-setting
                ' key whose value must appear in the Word table title.
                Dim dateKinds As New Dictionary(Of String, String) From {
                    {"各班级", "各班级表名"},
                    {"单一班级", "单一班级表名"}
                }

                For Each shidian In shidianList
                    For Each pair In dateKinds
                        Dim excelQuery = db.Queryable(Of CJiaoyanExcelItem)().
                            Where(Function(x) x._Date.Equals(shidian.ExcelDate) AndAlso x.FangAnName.Equals(planName) AndAlso x.ClassName.Contains(pair.Key)).
                            Select("*")

                        ' Word items are taken from columns whose header contains the notes date,
                        ' excluding total columns whose header contains 合计 or 小计.
                        Dim wordQuery = db.Queryable(Of CJiaoyanWordItem)().
                            Where(Function(x) x._Date.Contains(shidian.NotesDate) AndAlso x.FangAnName.Equals(planName) AndAlso
                                      x.TableTitle.Contains(basicSet(pair.Value)) AndAlso
                                      Not x._Date.Contains("合计") AndAlso Not x._Date.Contains("小计")).
                            Select("*")

                        ' The left join keeps every selected Excel item, pairing it with any Word
                        ' item whose title contains the Excel item name. Excel "[4]" with Word
                        ' "[17]" gives the Formula "[4]==[17]". FormulaString holds the readable
                        ' item, date and title text.
                        result = db.Queryable(excelQuery, wordQuery, JoinType.Left, Function(x, y) y.TableTitle.Contains(x.Item)).
                            Select(Function(x, y) New CJiaoyanFormula With {
                                .Account = x.Item,
                                .FangAnName = planName,
                                .Formula = SqlFunc.MergeString(x.ArgumentId, "==", y.ArgumentId),
                                .FormulaString = SqlFunc.MergeString(x.Item, x._Date, "==", y.TableTitle, "|", y._Date, y.Item),
                                .ItemIndex = x.ItemIndex,
                                .SelectItem = 1,
                                .TableIndex = y.TableIndex,
                                .CellPoint = y.CellPoint,
                                .FormulaStyle = "Equal"
                            }).ToList()

                        ' Id is left out so the database assigns the keys.
                        db.Insertable(result).IgnoreColumns("Id").ExecuteCommand()

                        ' This second pass uses an inner join on identical item names,
                        ' concatenating with the SQL || operator. The title keyword is "班级数" for
                        ' the all-classes kind and "课时数" otherwise.
                        Dim sql = "
select a.Item as Account, a.FangAnName as FangAnName,
a.ArgumentId || '==' || b.ArgumentId as Formula,
a.Item || a._Date || '==' || b.TableTitle || '|' || b._Date || b.Item as FormulaString,
a.ItemIndex as ItemIndex, 1 as SelectItem, b.TableIndex as TableIndex, b.CellPoint as CellPoint, 'Equal' as FormulaStyle
from CJiaoyanExcelItem a
inner join CJiaoyanWordItem b on b.Item = a.Item and b.FangAnName = @FangAnName and b._Date like '%' || @NotesDate || '%'
where a.FangAnName = @FangAnName and a.ClassName like '%' || @ClassKey || '%' and a._Date = @ExcelDate
and b.TableTitle like '%' || @TitleKey || '%'
"
                        result = db.Ado.SqlQuery(Of CJiaoyanFormula)(sql, New With {
                            .FangAnName = planName,
                            .NotesDate = shidian.NotesDate,
                            .ClassKey = pair.Key,
                            .ExcelDate = shidian.ExcelDate,
                            .TitleKey = If(pair.Key = "各班级", "班级数", "课时数")
                        })

                        db.Insertable(result).IgnoreColumns("Id").ExecuteCommand()
                    Next
                Next

                ' The returned list holds only the last batch inserted. It is Nothing when the
                ' plan has no time-point mappings.
                db.Close()
                db = Nothing
                Return result
            Catch ex As Exception
                MessageBox.Show(ex.ToString, "错误", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return Nothing
            End Try

        End Function


        ''' <summary>
        ''' Matches each formula's tokens to Word and Excel items by ArgumentId and substitutes
        ''' their amounts. It evaluates the text as a Boolean and records 1 for true and 0 for
        ''' false, with the filled-in expression. On Error Resume Next means a failed lookup or
        ''' evaluation does not stop the loop.
        ''' </summary>
        Public Function EvaluateFormulas(excelOrWord As Object, fanganName As Object) As List(Of CJiaoyanResult)
            On Error Resume Next
            Dim FormulaList As List(Of CJiaoyanFormula) = LoadFormulasByPlan(excelOrWord)
            Dim revList As New List(Of CJiaoyanResult)

            Dim itemList As Dictionary(Of String, CJiaoyanWordItem) = LoadWordItemsByKey(excelOrWord, fanganName)

            Dim di As String
            Dim aa As Integer
            Dim engine As Interpreter = New Interpreter()
            Dim tableindex As String

            Dim patternItem = New Regex("\[[0-9]+\]") ' only tokens left without an amount count as 0
            Dim expNew, cellpoint As String

            For Each fm In FormulaList
                di = fm.Formula
                ' Defaults used when no token in the formula contains "计算表".
                tableindex = CStr(-1)
                cellpoint = "[0,0]"

                For Each m As Match In DirectCast(TokenRegex, Regex).Matches(di)
                    ' Replacing with a count of 1 swaps out the first remaining token each pass,
                    ' so the tokens are filled in left to right. For example, "[4]==[17]" becomes
                    ' "120==[17]" and then "120==95". Full-width commas are removed from the
                    ' amounts first.
                    di = DirectCast(TokenRegex, Regex).Replace(di, itemList(m.Value).Amout.Replace("，", ""), 1)
                    If m.Value.Contains("计算表") Then
                        tableindex = itemList(m.Value).TableIndex
                        cellpoint = itemList(m.Value).CellPoint
                    End If
                Next

                ' expNew keeps the text with amounts filled in, taken before the tokens left
                ' without an amount are turned into 0 below, and it is what FormulaValue shows.
                expNew = di

                If patternItem.IsMatch(di) Then
                    di = patternItem.Replace(di, "0")
                End If

                ' CInt(True) is -1 in Visual Basic, so Math.Abs below turns a passing check into 1
                ' and a failing one into 0.
                aa = CInt(engine.Eval(Of Boolean)(di))

                revList.Add(New CJiaoyanResult With {
                    .Account = fm.Account,
                    .FangAnName = fanganName,
                    .Formula = fm.Formula,
                    .FormulaString = fm.FormulaString,
                    .ItemIndex = fm.ItemIndex,
                    .Note = fm.Note,
                    .FormulaValue = expNew,
                    .Result = Math.Abs(aa),
                    .TableIndex = $"{tableindex}",
                    .CellPoint = cellpoint
                })

            Next
            ' The list is returned by assigning it to the function name.
            EvaluateFormulas = revList
        End Function

        ''' <summary>
        ''' Returns every stored formula whose FangAnName equals the given value, passed as a query
        ''' parameter.
        ''' </summary>
        Public Function LoadFormulasByPlan(fanganName As Object) As List(Of CJiaoyanFormula)
            Return DirectCast(CInstance.SqlClient, SqlSugarClient).GetConnection("Jiaoyan").Queryable(Of CJiaoyanFormula)().
                Where("FangAnName=@FangAnName", New With {.FangAnName = fanganName}).ToList()
        End Function

        Public Function SelectFormulaTexts(formulaList As List(Of CJiaoyanFormula)) As List(Of String)
            Return formulaList.Select(Function(n) n.Formula).ToList()
        End Function

        ''' <summary>
        ''' Every value is 0, and the dictionary serves as a set of the distinct bracketed tokens in
        ''' the text. QueryResultsByFormula uses only its keys. On error it shows a message and
        ''' returns Nothing.
        ''' </summary>
        Public Function ExtractTokenCounts(formulaString As Object) As Dictionary(Of String, Byte)
            Try
                Dim rev As New Dictionary(Of String, Byte)

                For Each m As Match In DirectCast(TokenRegex, Regex).Matches(formulaString)
                    If rev.ContainsKey(m.Value) = False Then
                        rev.Add(m.Value, 0)
                    End If
                Next
                Return rev
            Catch ex As Exception
                MessageBox.Show(ex.ToString, "错误", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End Function

        ''' <summary>
        ''' Uses only the first "[n]" token in the text. It returns that Word item's TableIndex, or
        ''' "-1" when there is no such token or no Word item of the plan has that id.
        ''' </summary>
        Public Function ResolveWordValue(argumentText As Object, fanganName As Object) As String
            Dim pattern As New Regex("\[\d+\]")
            Dim token As String = Nothing
            If pattern.IsMatch(argumentText) Then
                token = pattern.Matches(argumentText)(0).Value
                Dim wordItem As CJiaoyanWordItem = DirectCast(CInstance.SqlClient, SqlSugarClient).GetConnection("Jiaoyan").Queryable(Of CJiaoyanWordItem)().
                    Where("FangAnName=@FangAnName and ArgumentId=@ArgumentId", New With {.FangAnName = fanganName, .ArgumentId = token}).First()
                If wordItem IsNot Nothing Then
                    Return wordItem.TableIndex
                Else
                    Return CStr(-1)
                End If
            Else
                Return CStr(-1)
            End If
        End Function

        ''' <summary>
        ''' Returns the Excel item's ItemIndex (class index followed by row position), or Nothing
        ''' when the plan has no item with that ArgumentId.
        ''' </summary>
        Public Function ResolveExcelValue(argumentId As Object, fanganName As Object) As String
            Dim excelItem As CJiaoyanExcelItem = DirectCast(CInstance.SqlClient, SqlSugarClient).GetConnection("Jiaoyan").Queryable(Of CJiaoyanExcelItem)().
                Where("FangAnName=@FangAnName and ArgumentId=@ArgumentId", New With {.FangAnName = fanganName, .ArgumentId = argumentId}).First()
            If excelItem IsNot Nothing Then
                Return excelItem.ItemIndex
            Else
                Return Nothing
            End If
        End Function

        ''' <summary>
        ''' Builds one lookup keyed by ArgumentId from two queries and adds the second set into the
        ''' first. ArgumentIds must be unique across both sets: a repeat makes ToDictionary or Add
        ''' throw, the error is shown, and Nothing is returned.
        ''' </summary>
        Public Function LoadWordItemsByKey(excelOrWord As Object, fanganName As Object) As Dictionary(Of String, CJiaoyanWordItem)

            Try
                Dim revList As New Dictionary(Of String, CJiaoyanWordItem)

                Dim revList1 As New Dictionary(Of String, CJiaoyanWordItem)

                Dim sql As String
                Dim db As SqlSugarProvider = DirectCast(CInstance.SqlClient, SqlSugarClient).GetConnection("Jiaoyan")

                sql = "
select 
*
from
CJiaoyanExcelItem
where Account=@Account and FangAnName=@FangAnName
"
                revList = db.Ado.SqlQuery(Of CJiaoyanWordItem)(sql, New With {.Account = excelOrWord, .FangAnName = fanganName}).
                    ToDictionary(Function(x) x.ArgumentId, Function(x) x)

                sql = "
select 
*
from
CJiaoyanWordItem
where Account=@Account and FangAnName=@FangAnName
"
                If revList.Count = 0 Then revList = New Dictionary(Of String, CJiaoyanWordItem)

                revList1 = db.Ado.SqlQuery(Of CJiaoyanWordItem)(sql, New With {.Account = excelOrWord, .FangAnName = fanganName}).
                    ToDictionary(Function(x) x.ArgumentId, Function(x) x)

                For Each kvp In revList1
                    ' Any non-empty Word amount matched by ShitongZero is replaced with "0" before
                    ' it is added.
                    If Len(kvp.Value.Amout) > 0 AndAlso Pelrevan.Common.CToolUtils.ShitongZero.IsMatch(kvp.Value.Amout) Then
                        kvp.Value.Amout = CStr(0)
                    End If
                    revList.Add(kvp.Key, kvp.Value)
                Next

                db.Close()
                db = Nothing

                Return revList
            Catch ex As Exception
                MessageBox.Show(ex.ToString, "错误", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try


        End Function

        ''' <summary>
        ''' Returns the plan's first formula with the given ArgumentId, or Nothing when none
        ''' matches.
        ''' </summary>
        Public Function FindFormula(ArgumentId As Object, fanganName As Object) As CJiaoyanFormula

            Dim Formula = DirectCast(CInstance.SqlClient, SqlSugarClient).GetConnection("Jiaoyan").Queryable(Of CJiaoyanFormula)().
                Where("ArgumentId=@ArgumentId and FangAnName=@FangAnName", New With {.ArgumentId = ArgumentId, .FangAnName = fanganName}).First()
            Return Formula
        End Function

        ''' <summary>
        ''' Sorts the distinct tokens in the text: tokens beginning with "[72600]" are looked up as
        ''' Excel items and all others as Word items. Excel rows are recast as Word items with an
        ''' empty TableTitle. The Word rows are then appended. fanganName is matched against
        ''' Account, and classname, when given, adds a ClassName filter to both queries.
        ''' </summary>
        Public Function LoadItemsForTokens(itemcontent As Object, fanganName As Object, Optional ByVal classname As String = Nothing) As List(Of CJiaoyanWordItem)
            Dim ItemList As New List(Of CJiaoyanWordItem)

            Dim itemHash = New Dictionary(Of String, List(Of String)) From {{"Excel", New List(Of String)}, {"Word", New List(Of String)}}
            '需要存在的items，不能重复
            Dim allitemdic As New Dictionary(Of String, Byte)

            For Each itemkey As Match In DirectCast(TokenRegex, Regex).Matches(itemcontent)
                If allitemdic.ContainsKey(itemkey.Value) = False Then
                    If itemkey.Value.StartsWith("[72600]") Then
                        itemHash("Excel").Add(itemkey.Value) '从花名册中提取
                    Else
                        itemHash("Word").Add(itemkey.Value)
                    End If
                    allitemdic.Add(itemkey.Value, 0)
                End If
            Next

            Dim db As SqlSugarProvider = DirectCast(CInstance.SqlClient, SqlSugarClient).GetConnection("Jiaoyan")
            Dim sql1 As String

            If itemHash("Excel").Count > 0 Then
                sql1 = "
select 
*
from
CJiaoyanExcelItem
where Account=@Account and Item in (@Items)
"
                If classname IsNot Nothing Then
                    sql1 = $"{sql1} and ClassName=@ClassName"
                End If

                ' ItemList is replaced here, so the Excel rows come first and the Word rows
                ' follow.
                ItemList = db.Ado.SqlQuery(Of CJiaoyanExcelItem)(sql1, New With {.Account = fanganName, .Items = itemHash("Excel").ToArray, .ClassName = classname}).
                    Select(Function(x) New CJiaoyanWordItem With {
                        .Amout = x.Amout,
                        .ArgumentId = x.ArgumentId,
                        .ClassName = x.ClassName,
                        .Item = x.Item,
                        ._Date = x._Date,
                        .TableTitle = "",
                        .ItemIndex = x.ItemIndex
                    }).ToList
            End If

            If itemHash("Word").Count > 0 Then
                sql1 = "
select 
*
from
CJiaoyanWordItem
where Account=@Account and Item in (@Items)
"
                If classname IsNot Nothing Then
                    sql1 = $"{sql1} and ClassName=@ClassName"
                End If

                ItemList.AddRange(db.Ado.SqlQuery(Of CJiaoyanWordItem)(sql1, New With {.Account = fanganName, .Items = itemHash("Word").ToArray, .ClassName = classname}).ToList())
            End If

            db.Close()
            db = Nothing
            Return ItemList
        End Function

        ''' <summary>
        ''' Without a classname, it reads the plan's formulas where SelectItem is 1 and wraps them
        ''' as empty results with value 0. With a classname, it reads stored results whose
        ''' FangAnName equals that classname. Both reads match itemKey as a substring, and the loop
        ''' below keeps only rows where itemKey is a whole bracketed token of the formula.
        ''' </summary>
        Public Function QueryResultsByFormula(itemcontent As Object, fanganName As Object, Optional ByVal classname As String = Nothing) As List(Of CJiaoyanResult)
            Dim itemKey As String = itemcontent
            Dim planKey As String = fanganName

            Dim ItemList As New List(Of CJiaoyanResult)
            Dim results As New List(Of CJiaoyanResult)
            Dim db As SqlSugarProvider = DirectCast(CInstance.SqlClient, SqlSugarClient).GetConnection("Jiaoyan")

            If classname Is Nothing Then
                results = db.Queryable(Of CJiaoyanFormula)().
                    Where(Function(x) SqlFunc.Contains(x.Formula, itemKey) AndAlso x.FangAnName.Equals(planKey) AndAlso x.SelectItem = 1).
                    Select(Function(x) New CJiaoyanResult With {
                        .Account = x.Account,
                        .Formula = x.Formula,
                        .FormulaString = x.FormulaString,
                        .FormulaValue = "",
                        .Result = 0
                    }).ToList()
            Else
                results = db.Queryable(Of CJiaoyanResult)().
                    Where(Function(x) SqlFunc.Contains(x.Formula, itemKey) AndAlso x.FangAnName.Equals(classname)).
                    Select("*").ToList()
            End If

            For Each resultItem In results
                Dim tokens As Dictionary(Of String, Byte) = ExtractTokenCounts(resultItem.Formula)
                If tokens.ContainsKey(itemKey) Then
                    ItemList.Add(resultItem)
                End If
            Next

            Return ItemList
        End Function

        ''' <summary>
        ''' Gathers the Excel items and then the Word items for one account and plan, optionally
        ''' limited by ClassName. Excel rows carry only ArgumentId, Item, _Date and Amout once
        ''' recast as Word items.
        ''' </summary>
        Public Function LoadWordItemsForPlan(account As Object, fanganName As Object, Optional ByVal classname As String = Nothing) As List(Of CJiaoyanWordItem)
            Dim ItemList As New List(Of CJiaoyanWordItem)
            Dim db As SqlSugarProvider = DirectCast(CInstance.SqlClient, SqlSugarClient).GetConnection("Jiaoyan")

            Dim sql As String = "
select 
*
from
CJiaoyanExcelItem
where Account=@Account and FangAnName=@FangAnName
"
            If classname IsNot Nothing Then
                sql = $"{sql} and ClassName=@ClassName"
            End If

            ItemList = db.Ado.SqlQuery(Of CJiaoyanExcelItem)(sql, New With {.Account = account, .FangAnName = fanganName, .ClassName = classname}).
                Select(Function(x) New CJiaoyanWordItem With {
                    .ArgumentId = x.ArgumentId,
                    .Item = x.Item,
                    ._Date = x._Date,
                    .Amout = x.Amout
                }).ToList()

            sql = "
select 
*
from
CJiaoyanWordItem
where Account=@Account and FangAnName=@FangAnName
"
            If classname IsNot Nothing Then
                sql = $"{sql} and ClassName=@ClassName"
            End If

            If ItemList Is Nothing Then ItemList = New List(Of CJiaoyanWordItem)

            ' The Word items are appended after the Excel items, so callers see the Excel rows
            ' first.
            ItemList.AddRange(db.Ado.SqlQuery(Of CJiaoyanWordItem)(sql, New With {.Account = account, .FangAnName = fanganName, .ClassName = classname}).ToList())

            db.Close()
            db = Nothing
            Return ItemList
        End Function

    End Module
End Namespace
