' Builds Excel templates from Word document tables and handles the Excel and Word interop around
' them. Each file can be read two ways: through a running Office instance (COM) when IsFileOpened
' reports it open, or straight from disk (EPPlus for workbooks, Open XML for documents). Titles
' above a table are gathered by walking the parent chain of a document-map tree, and then written
' into the sheet above the table cells. Xml_SearchTableTitle fills the stack that
' WriteCellValuesToExcel_EPPLUS reads.
Imports Pelrevan.Common
Imports Pelrevan.Tools
Imports OfficeOpenXml
Imports OfficeOpenXml.Style

Partial Public Class CMakeTemplate
    ''' <summary>
    ''' Maps a document key to the titles CollectParentTitles has gathered for it, from the starting
    ''' title up through each ancestor.
    ''' </summary>
    Private _titleInfoMap As Dictionary(Of String, List(Of CTitleInfo))

    Private _sourcePath As String

    Public Sub New()
    End Sub

    ''' <summary>
    ''' Recursively adds the node with ID titleId, then its parent, grandparent and so on, to the
    ''' list for docKey, so the nearest title comes first. The chain stops at an empty or null
    ''' ParentID or at an ID not in docMapTrees, so parent links must not form a cycle.
    ''' </summary>
    Private Function CollectParentTitles(docKey As String, titleId As String, docMapTrees As List(Of CSystem_Table.CDocMapTree)) As Object
        Dim o As CSystem_Table.CDocMapTree
        Dim n As CTitleInfo
        ' The Exists check guarantees that Find below returns a node rather than Nothing.
        If docMapTrees.Exists(Function(p)
                                  Return p.ID = titleId
                              End Function) Then
            o = docMapTrees.Find(Function(p)
                                     Return p.ID = titleId
                                 End Function)
            n = New CTitleInfo With {
                    .Id = titleId,
                    .TitleText = o.RngText.Replace(Global.ResourceLookup.ResourceStrings.BoxInt(128096), ""),
                    .Titlelevel = o.Level
                }
            ' The first title for a key creates its list; later ones append to it, so repeated
            ' calls for one key accumulate.
            If _titleInfoMap.ContainsKey(docKey) Then
                _titleInfoMap(docKey).Add(n)
            Else
                _titleInfoMap.Add(docKey, New List(Of CTitleInfo) From {
                    n
                })
            End If

            ' Len returns 0 for a null string, so a missing ParentID ends the recursion just as an
            ' empty one does.
            If Len(o.ParentID) > 0 Then
                CollectParentTitles(docKey, o.ParentID, docMapTrees)
            End If
        End If
    End Function

    ''' <summary>
    ''' Builds the area template for a workbook and records it in the settings. It returns the
    ''' template path on success. A missing file only shows a notification, and any exception shows
    ''' a message box; in both cases the caller gets Nothing.
    ''' </summary>
    Public Shared Function MakeTemplate_StepTwo(ExcelPath As String) As String
        Try
            If FileExists(ExcelPath) Then
                Dim SaveTemplatePath As String = CStr(GetFileStem(ExcelPath))
                ' A workbook already open is read through COM; otherwise the file is read
                ' directly.
                If IsFileOpened(ExcelPath) Then
                    CheckAndAddComAreaJson(SaveTemplatePath, ExcelPath) '制作模板
                Else
                    CheckAndAddXmlAreaJson(SaveTemplatePath, ExcelPath) '制作模板
                End If
                ' Both settings are set before a single save, so they are persisted together.
                Dim settings As My.MySettings = CType(GetSettings(), My.MySettings)
                SetRecentExcelPath(settings, ExcelPath)
                SetAreaFile(settings, SaveTemplatePath)
                SaveSettings(settings)
                settings = Nothing
                Return SaveTemplatePath
            Else
                CToolUtils.NotisFyShow(Nothing, CStr(FormatString(LookupString(128104), ExcelPath)), ToolTipIcon.Error, 200)
            End If
        Catch ex As Exception
            ShowMessageBox(ExceptionToString(ex), LookupString(12134), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' For a merged cell, reads a late-bound property of the first or last cell of its merge area.
    ''' FirstOrLast True takes index 1; False takes the last index, e.g. 6 for a 2×3 merge. For an
    ''' unmerged cell, it returns Rng's own local A1 address.
    ''' </summary>
    Public Shared Function BackExcelRngAddress(Rng As Microsoft.Office.Interop.Excel.Range, FirstOrLast As Boolean) As String
        Dim rngAddress As String
        Dim mergeRng As Microsoft.Office.Interop.Excel.Range = Rng
        Dim isMerge As Boolean = CBool(GetMergeCells(mergeRng))

        If isMerge Then
            If FirstOrLast Then
                rngAddress = CStr(CallByName(GetRangeAt(GetExcelCells(GetMergeArea(mergeRng)), 1, Type.Missing), CStr(LookupString(54782)), CallType.Get))
            Else
                rngAddress = CStr(CallByName(GetRangeAt(GetExcelCells(GetMergeArea(mergeRng)), GetRangeCount(GetExcelCells(GetMergeArea(mergeRng))), Type.Missing), CStr(LookupString(128388)), CallType.Get))
            End If
        Else
            rngAddress = CStr(GetAddressLocal(mergeRng, Type.Missing, Type.Missing, Microsoft.Office.Interop.Excel.XlReferenceStyle.xlA1, Type.Missing, Type.Missing))
        End If
        Return rngAddress
    End Function

    ''' <summary>
    ''' Releases objects child-first: sheet, then workbook (closed before release), then the
    ''' Workbooks collection, then the application after Quit. This order keeps no live child
    ''' reference when the Excel process is asked to end.
    ''' </summary>
    Private Sub ReleaseExcelObjects(excelApp As Microsoft.Office.Interop.Excel.Application, workbooks As Microsoft.Office.Interop.Excel.Workbooks, workbook As Microsoft.Office.Interop.Excel.Workbook, worksheet As Microsoft.Office.Interop.Excel.Worksheet, saveChanges As Boolean)
        ReleaseComObject(worksheet)
        CloseWorkbook(workbook, saveChanges, Type.Missing, Type.Missing)
        ReleaseComObject(workbook)
        ReleaseComObject(workbooks)
        QuitExcel(excelApp)
        ReleaseComObject(excelApp)
    End Sub

    ''' <summary>
    ''' Calls ReleaseComObjectRef until the reference count reaches zero. Exceptions are swallowed.
    ''' Clearing comObject affects only this ByVal parameter, not the caller's variable.
    ''' </summary>
    Private Sub ReleaseComObject(comObject As Object)
        Try
            While ReleaseComObjectRef(comObject) > 0
            End While
        Catch ex As Exception
        Finally
            comObject = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Returns 0 when the file does not exist. Otherwise it counts through the Word interop
    ''' document when the file is open, or through the Open XML body read by CWordReadHelper.
    ''' </summary>
    Private Shared Function CountDocumentElements(filePath As Object) As Integer
        Dim body As DocumentFormat.OpenXml.Wordprocessing.Body
        Dim iCount As Integer
        If FileExists(filePath) Then
            Dim isWord As Boolean = IsFileOpened(filePath)
            If isWord = True Then
                Dim docx As Microsoft.Office.Interop.Word.Document = CType(GetComObject(filePath, Nothing), Microsoft.Office.Interop.Word.Document)
                iCount = GetMultiplyCellsTablesCount(docx)
            Else
                body = CType(GetDocumentBody(New CWordReadHelper(CStr(filePath))), DocumentFormat.OpenXml.Wordprocessing.Body)
                iCount = GetXmlMultiplyCellsCount(body)
            End If
        End If

        Return iCount
    End Function

    ''' <summary>
    ''' Counts the names found on the sheet at sheetIndex, through COM when the workbook is open or
    ''' EPPlus otherwise. It yields 0 for a missing file or sheet, and also after an exception,
    ''' which is shown in a message box.
    ''' </summary>
    Private Shared Function CountSheetNames(filePath As Object, sheetIndex As Object) As Integer
        Dim namesCount As Integer
        Try
            If FileExists(filePath) Then
                If IsFileOpened(filePath) Then
                    Dim book As Microsoft.Office.Interop.Excel.Workbook = CType(GetComObject(filePath, Nothing), Microsoft.Office.Interop.Excel.Workbook)
                    Dim comSheet As Microsoft.Office.Interop.Excel.Worksheet = CType(GetSheetByIndex(GetWorksheets(book), sheetIndex), Microsoft.Office.Interop.Excel.Worksheet)
                    If comSheet Is Nothing Then Return 0
                    namesCount = CExcelToolUtils.Com_GetJdsNames(comSheet, CStr(LookupString(79886))).Count()
                Else
                    Dim epplusSheet As OfficeOpenXml.ExcelWorksheet = CType(GetExcelSheet(filePath, sheetIndex), OfficeOpenXml.ExcelWorksheet)
                    namesCount = CEpplusUtils.Epplus_GetJdsNames(epplusSheet, CStr(LookupString(79886))).Count()
                End If
            End If
            Return namesCount
        Catch ex As Exception
            ShowMessageBox(ExceptionToString(ex), LookupString(12134), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Column 2 gets width 35, columns 3–7 get 18 and columns 8–12 get 15. Column 1 and columns
    ''' past 12 keep their widths.
    ''' </summary>
    Public Shared Sub EpplusSetColumnWidth(WorkSheet As ExcelWorksheet)
        Dim ws As ExcelWorksheet
        ws = WorkSheet
        SetColumnWidth(GetSheetColumn(ws, 2), 35.0)
        For b As Byte = 3 To 7
            SetColumnWidth(GetSheetColumn(ws, b), 18.0)
        Next
        For c As Byte = 8 To 12
            SetColumnWidth(GetSheetColumn(ws, c), 15.0)
        Next
        ws = Nothing
    End Sub

    ''' <summary>
    ''' Pushes each ancestor of ParentIDStr onto MyTableTitiles. For a chain parent A → B → root C,
    ''' the pushes are A, B, C, and enumerating the stack gives C, B, A, outermost first. With
    ''' AllTitleOrPart False, each found title is removed from AllPartTitleList so later searches
    ''' cannot push it again.
    ''' </summary>
    Public Shared Sub Xml_SearchTableTitle(ParentIDStr As String, ByRef AllPartTitleList As List(Of CTitleOutLinelevel.CXmlDocMapTree), ByRef MyTableTitiles As Stack(Of CTitleOutLinelevel.CXmlDocMapTree), AllTitleOrPart As Boolean)
        Dim hasParent As Boolean
        Dim parentTitle As CTitleOutLinelevel.CXmlDocMapTree
        hasParent = GetStringLength2(ParentIDStr) > 0
        If hasParent = False Then
            Return
        End If
        parentTitle = AllPartTitleList.FirstOrDefault(Function(t As CTitleOutLinelevel.CXmlDocMapTree) t.NodeID = ParentIDStr)
        If parentTitle IsNot Nothing Then
            MyTableTitiles.Push(parentTitle)
            If Not AllTitleOrPart Then
                AllPartTitleList.Remove(parentTitle)
            End If
            Xml_SearchTableTitle(CStr(GetParentId(parentTitle)), AllPartTitleList, MyTableTitiles, AllTitleOrPart)
        End If
    End Sub

    ''' <summary>
    ''' Writes titles, then table cells, from StartPoint, where X is the row and Y the column
    ''' offset. It adds comments, an optional hidden name, borders, fills and formulas, and returns
    ''' the used-row count plus two.
    ''' </summary>
    Public Shared Function WriteCellValuesToExcel_EPPLUS(Sheet As ExcelWorksheet, MyTableTitiles As Stack(Of CTitleOutLinelevel.CXmlDocMapTree), StartPoint As Point, CCellValues As IEnumerable(Of CCell), TableColsCount As Byte, ZeroShow As String, Optional TitleCount As Byte = 1, Optional Epplus_TableBorder As CEpplus_CTableBorder = Nothing, Optional jdsName As String = Nothing, Optional SetBackColor As Boolean = False, Optional SetSumFormula As Boolean = False) As Integer
        Dim noteComment As ExcelComment
        Dim AllText As New List(Of ExcelRange)
        Dim xx As ExcelWorksheet = Sheet
        Dim row As Integer
        Dim col As Integer
        Dim endCol As Integer
        Dim c As ExcelRange
        Dim numText As String
        Dim CellText As String
        ' Titles go one per row in column Y+1, e.g. StartPoint (5,2) with two titles fills C5 and
        ' C6.
        For Each Title As CTitleOutLinelevel.CXmlDocMapTree In MyTableTitiles
            Dim iRow = xx.Cells(StartPoint.X + row, StartPoint.Y + 1)
            ' Levels 11 and above are written as bare text; lower levels go through the format
            ' resource with the level shown one higher.
            iRow.Value = If(Title.OutlineLevel >= 11, CObj(Title.RngText), String.Format(Global.ResourceLookup.ResourceStrings.BoxInt(128416), Title.OutlineLevel + 1, Title.RngText))
            row += 1
        Next
        ' X becomes the last title row (6 in the example above), so a cell with RowIndex 1 lands
        ' on the row just below the titles.
        StartPoint.X = StartPoint.X + row - 1
        endCol = StartPoint.Y + TableColsCount
        For Each c1 As CCell In CCellValues
            With c1
                row = StartPoint.X + .RowIndex
                col = StartPoint.Y + .ColIndex
                c = Sheet.Cells(row, col)
                CellText = Trim(.CellText)
                '单元格内容是否数字？
                Dim str20260115 As String = Replace(CellText, Global.ResourceLookup.ResourceStrings.BoxInt(55840), "")
                Dim ss As Double = CDbl(numText)
                ' Text that parses as a number after the resource substring is removed is stored
                ' as a Double, e.g. "1234" gives 1234. Its parsed string form longer than 16
                ' characters keeps the original text instead.
                Dim isDigit As Boolean = Double.TryParse(str20260115, ss)
                numText = CStr(ss)

                If isDigit Then
                    If Not numText.Length > 16 Then
                        c.Value = Double.Parse(numText, Globalization.NumberStyles.Number Or Globalization.NumberStyles.AllowExponent)
                    Else
                        c.Value = CellText
                    End If
                Else
                    c.Value = CellText
                    '非数字 要设置公式 并且是第一列
                    If (SetBackColor Or SetSumFormula) AndAlso .ColIndex = 1 AndAlso Pelrevan.Common.CToolUtils.SumCellReg.IsMatch(CellText) Then
                        AllText.Add(c)
                    End If
                End If

                ' Widens c to the merged block, so the style covers it all. Example: VMergeCount 2
                ' and GridspanCount 3 at row 7, column 3 give rows 7–8, columns 3–5.
                If .VMergeStart Then
                    c = Sheet.Cells(row, col, row + .VMergeCount - 1, col + .GridspanCount - 1)
                    c.Merge = True
                End If
                CEpplusUtils.SetCellStyle(c, .IsBold, .HorizontalAlignment, .UnderLine)
            End With
        Next
        ' A hidden comment marks the table's first cell.
        noteComment = xx.Cells(StartPoint.X + 1, StartPoint.Y + 1).AddComment(Global.ResourceLookup.ResourceStrings.BoxInt(128434), Global.ResourceLookup.ResourceStrings.BoxInt(128442))
        With noteComment
            .Font.Size = 7
            .Visible = False
        End With
        ' At this point row holds the row of the last cell written, so this comment sits at the
        ' table's bottom-right corner.
        CEpplusUtils.GetCell(Sheet, row, endCol, True).AddComment(Global.ResourceLookup.ResourceStrings.BoxInt(128458), Global.ResourceLookup.ResourceStrings.BoxInt(128442)).Font.Size = 7
        If jdsName IsNot Nothing Then
            ' The hidden name spans the table from its first row to the last written row, across
            ' columns Y+1 to endCol.
            xx.Names.Add(jdsName, xx.Cells(StartPoint.X + 1, StartPoint.Y + 1, row, endCol))
            xx.Names(jdsName).IsNameHidden = True
        End If
        c = xx.Cells(StartPoint.X + 1, StartPoint.Y + 1, row, endCol)
        c.Style.VerticalAlignment = ExcelVerticalAlignment.Center
        Dim x As ExcelRange
        CEpplus_CTableBorder.SetTableBorder_Epplus(Sheet, c, ZeroShow, Epplus_TableBorder, TitleCount)
        If SetBackColor Or SetSumFormula Then
            '设置背景，用在行背景颜色 和设置合计列
            If SetBackColor Then
                ' TitleCount rows starting at the table's first row are filled as header rows,
                ' then each collected row across the full table width.
                x = xx.Cells(StartPoint.X + 1, StartPoint.Y + 1, StartPoint.X + TitleCount, endCol)
                SetCellFill(x, My.Settings.MakeTP_Color)
                For Each a As ExcelRangeBase In AllText
                    x = xx.Cells(a.Start.Row, StartPoint.Y + 1, a.Start.Row, endCol)
                    SetCellFill(x, My.Settings.MakeTP_Color)
                Next
            End If
            If SetSumFormula Then
                ' Data rows begin right after the TitleCount header rows.
                Dim firstDataRow As Integer = StartPoint.X + TitleCount + 1
                Dim firstDataCol As Byte = CByte(StartPoint.Y + 1)
                ApplyRowFormulas(Sheet, AllText, endCol, firstDataRow)
            End If
        End If
        ' Dimension.Rows counts the used range. With a used range of A1:L20 this returns 22,
        ' leaving row 21 blank.
        Return xx.Dimension.Rows + 2
    End Function
End Class
