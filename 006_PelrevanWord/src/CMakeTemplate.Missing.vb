Imports System.IO
Imports System.Runtime.CompilerServices
Imports Pelrevan.Common
Imports Microsoft.Office.Interop
Imports OfficeOpenXml
Imports OfficeOpenXml.Style
Imports Dw = DocumentFormat.OpenXml.Wordprocessing

' Members of CMakeTemplate that its pieces call and no file declares, in the style of the helpers
' of CMakeTemplate.VB.vb.
Partial Public Class CMakeTemplate

#Region "Border set of the template workbook (CreatEpplusBorder)"
    Friend Shared Function ParseInt(pText As Object) As Integer
        Return CInt(pText)
    End Function
    ''' <summary>VB equality of two values; TextCompare ignores case for text.</summary>
    Friend Shared Function CompareObjectsEqual(pLeft As Object, pRight As Object, TextCompare As Boolean) As Boolean
        Return Microsoft.VisualBasic.CompilerServices.Operators.ConditionalCompareObjectEqual(pLeft, pRight, TextCompare)
    End Function
    Friend Shared Sub SetTableTitleTop(pBorder As Object, pValue As Object)
        DirectCast(pBorder, CEpplus_CTableBorder).TitleTop = DirectCast(pValue, CEpplus_CBorder)
    End Sub
    Friend Shared Sub SetTableTitleBottom(pBorder As Object, pValue As Object)
        DirectCast(pBorder, CEpplus_CTableBorder).TitleBottom = DirectCast(pValue, CEpplus_CBorder)
    End Sub
    Friend Shared Sub SetTableBorderLeft(pBorder As Object, pValue As Object)
        DirectCast(pBorder, CEpplus_CTableBorder).Left = DirectCast(pValue, CEpplus_CBorder)
    End Sub
    Friend Shared Sub SetTableBorderRight(pBorder As Object, pValue As Object)
        DirectCast(pBorder, CEpplus_CTableBorder).Right = DirectCast(pValue, CEpplus_CBorder)
    End Sub
    Friend Shared Sub SetTableMidVertical(pBorder As Object, pValue As Object)
        DirectCast(pBorder, CEpplus_CTableBorder).MidVer = DirectCast(pValue, CEpplus_CBorder)
    End Sub
    Friend Shared Sub SetTableMidHorizontal(pBorder As Object, pValue As Object)
        DirectCast(pBorder, CEpplus_CTableBorder).MidHor = DirectCast(pValue, CEpplus_CBorder)
    End Sub
    Friend Shared Sub SetTableFooterTop(pBorder As Object, pValue As Object)
        DirectCast(pBorder, CEpplus_CTableBorder).FooterTop = DirectCast(pValue, CEpplus_CBorder)
    End Sub
    Friend Shared Sub SetTableFooterBottom(pBorder As Object, pValue As Object)
        DirectCast(pBorder, CEpplus_CTableBorder).FooterBottom = DirectCast(pValue, CEpplus_CBorder)
    End Sub
    Friend Shared Function GetRangeStyle(pRng As Object) As Object
        Return DirectCast(pRng, ExcelRangeBase).Style
    End Function
    Friend Shared Function GetStyleFill(pStyle As Object) As Object
        Return DirectCast(pStyle, ExcelStyle).Fill
    End Function
    Friend Shared Sub SetFillPatternType(pFill As Object, pValue As ExcelFillStyle)
        DirectCast(pFill, ExcelFill).PatternType = pValue
    End Sub
    Friend Shared Function GetFillBackgroundColor(pFill As Object) As Object
        Return DirectCast(pFill, ExcelFill).BackgroundColor
    End Function
    Friend Shared Sub SetColorValue(pColor As Object, pValue As Color)
        DirectCast(pColor, ExcelColor).SetColor(pValue)
    End Sub
#End Region

#Region "Excel ranges and COM"
    Friend Shared Function GetMergeCells(pRng As Object) As Object
        Return DirectCast(pRng, Excel.Range).MergeCells
    End Function
    Friend Shared Function GetMergeArea(pRng As Object) As Object
        Return DirectCast(pRng, Excel.Range).MergeArea
    End Function
    Friend Shared Function GetExcelCells(pRng As Object) As Object
        Return DirectCast(pRng, Excel.Range).Cells
    End Function
    Friend Shared Function GetRangeAt(pRng As Object, pRow As Object, pColumn As Object) As Object
        Return DirectCast(pRng, Excel.Range).Item(pRow, pColumn)
    End Function
    Friend Shared Function GetRangeCount(pRng As Object) As Integer
        Return DirectCast(pRng, Excel.Range).Count
    End Function
    Friend Shared Function GetAddressLocal(pRng As Object, pRowAbsolute As Object, pColumnAbsolute As Object, pStyle As Excel.XlReferenceStyle, pExternal As Object, pRelativeTo As Object) As Object
        Return DirectCast(pRng, Excel.Range).Address(pRowAbsolute, pColumnAbsolute, pStyle, pExternal, pRelativeTo)
    End Function
    Friend Shared Sub CloseWorkbook(pWorkbook As Object, pSaveChanges As Object, pFileName As Object, pRouteWorkbook As Object)
        DirectCast(pWorkbook, Excel._Workbook).Close(pSaveChanges, pFileName, pRouteWorkbook)
    End Sub
    Friend Shared Sub QuitExcel(pApp As Object)
        DirectCast(pApp, Excel._Application).Quit()
    End Sub
    ''' <summary>The reference count left; 0 for an object that is not a COM object.</summary>
    Friend Shared Function ReleaseComObjectRef(pObject As Object) As Integer
        If pObject Is Nothing OrElse Not Runtime.InteropServices.Marshal.IsComObject(pObject) Then Return 0
        Return Runtime.InteropServices.Marshal.ReleaseComObject(pObject)
    End Function
    Friend Shared Function GetWorksheets(pWorkbook As Object) As Object
        Return DirectCast(pWorkbook, Excel._Workbook).Worksheets
    End Function
    ''' <summary>The sheet of the closed workbook, read with EPPlus; the index is the sheet name.</summary>
    Friend Shared Function GetExcelSheet(pPath As Object, pSheet As Object) As Object
        Return CEpplusReader.GetESheet(CStr(pPath), CStr(pSheet))
    End Function
    Friend Shared Function GetSheetColumn(pSheet As Object, pIndex As Integer) As Object
        Return DirectCast(pSheet, ExcelWorksheet).Column(pIndex)
    End Function
    Friend Shared Sub SetColumnWidth(pColumn As Object, pWidth As Double)
        DirectCast(pColumn, ExcelColumn).Width = pWidth
    End Sub
#End Region

#Region "Documents"
    ''' <summary>The tables of the open document with more than one cell.</summary>
    Friend Shared Function GetMultiplyCellsTablesCount(pDocument As Object) As Integer
        Return DirectCast(pDocument, Microsoft.Office.Interop.Word._Document).Tables.Cast(Of Microsoft.Office.Interop.Word.Table)().Count(Function(t) t.Range.Cells.Count > 1)
    End Function
    Friend Shared Function GetDocumentBody(pHelper As Object) As Object
        Return DirectCast(pHelper, CWordReadHelper).Body
    End Function
    ''' <summary>The tables of the body with more than one cell, as CXmlTable.IsSingleCell tells.</summary>
    Friend Shared Function GetXmlMultiplyCellsCount(pBody As Object) As Integer
        Return DirectCast(pBody, Dw.Body).Descendants(Of Dw.Table)().Count(Function(t) Not CXmlTable.IsSingleCell(t))
    End Function
    Friend Shared Function GetStringLength2(pText As Object) As Integer
        Return Len(pText)
    End Function
    Friend Shared Function GetParentId(pTitle As Object) As Object
        Return DirectCast(pTitle, CTitleOutLinelevel.CXmlDocMapTree).ParentID
    End Function
#End Region

    ''' <summary>The Word application, as SetAllTableTitleInfo_Com reaches it.</summary>
    Private NotInheritable Class mdlWordTables
        Friend Shared ReadOnly Property oWordApp As Microsoft.Office.Interop.Word.Application
            Get
                Return WordAddin.AppGlobals.WordApplication
            End Get
        End Property
    End Class

    Private NotInheritable Class Instance
        Friend Shared ReadOnly Property App As Microsoft.Office.Interop.Word.Application
            Get
                Return WordAddin.AppGlobals.WordApplication
            End Get
        End Property
    End Class

    ''' <summary>The status text after the titles are set; its text is lost, so it is its token.</summary>
    Private NotInheritable Class msg1
        Friend Const Msg As String = "#msg1"
    End Class

    ''' <summary>
    ''' Gives every table of more than one cell in the document at WordPath the link to its area of
    ''' the workbook: the area is JdsList(i) for the i-th such table, or 续表(i+1) without a list.
    ''' The document is saved by CWriteExcelToWord_xml.SaveWordDocument.
    ''' </summary>
    Private Shared Sub GenerateAllTableAndSetTitle(WordPath As String, ExcelPath As String, SheetName As String, JdsList As List(Of String))
        Dim WordXml As New CWriteExcelToWord_xml(WordPath, CType(Nothing, CCFont), CType(Nothing, CWordTableBorder_Xml))
        Dim i As Integer
        For Each OneTable As Dw.Table In WordXml.MymainDocumentPart.Document.Body.Descendants(Of Dw.Table)().ToList()
            If Not CXmlTable.IsSingleCell(OneTable) Then
                CXmlTable.SetOneTableCaption(OneTable, CChangePath.CreateOneTitleInfo(ExcelPath, SheetName, If(JdsList Is Nothing, $"续表{i + 1}", JdsList(i)), Nothing))
                i += 1
            End If
        Next
    End Sub

    ''' <summary>
    ''' Builds the template workbook of the document: a new workbook at SaveExcelFilePath with one
    ''' sheet, filled by Epplus_ExportToExcel. Returns what that returns.
    ''' </summary>
    Private Shared Function MakeTemplate_StepOne_New(WordPath As String, SaveExcelFilePath As String) As List(Of String)
        Dim SheetName As String = If(String.IsNullOrEmpty(My.Settings.MakeTP_RecentSheetName), "Sheet1", My.Settings.MakeTP_RecentSheetName)
        Using Package As New ExcelPackage()
            Package.Workbook.Worksheets.Add(SheetName)
            Package.SaveAs(New FileInfo(SaveExcelFilePath))
        End Using
        Return Epplus_ExportToExcel(WordPath, SaveExcelFilePath, SheetName, True, True, SaveExcelFilePath).Result
    End Function

    ''' <summary>
    ''' Lists the areas of the open workbook (the names holding the area mark on each sheet) and
    ''' writes them as JSON beside the workbook, in TemplateName.json. Returns the JSON text.
    ''' </summary>
    Friend Shared Function Com_CheckAndAddAreaJson(TemplateName As String, ExcelPath As String) As String
        Dim Book As Excel.Workbook = CType(GetComObject(ExcelPath, Nothing), Excel.Workbook)
        Dim Areas As New List(Of CExcelPublicClass.CJdsArea)
        For Each Sheet As Excel.Worksheet In Book.Worksheets
            For Each n As CExcelRangeName In CExcelToolUtils.Com_GetJdsNames(Sheet, CStr(LookupString(79886)))
                Areas.Add(New CExcelPublicClass.CJdsArea With {.JdsName = n.AreaName, .Address = n.Address, .TableTitle = Sheet.Name})
            Next
        Next
        Return WriteAreaJson(TemplateName, ExcelPath, Areas)
    End Function

    ''' <summary>As Com_CheckAndAddAreaJson, for a closed workbook read with EPPlus.</summary>
    Friend Shared Function Xml_CheckAndAddAreaJson(TemplateName As String, ExcelPath As String) As String
        Dim Areas As New List(Of CExcelPublicClass.CJdsArea)
        Using Package As New ExcelPackage(New FileInfo(ExcelPath))
            For Each Sheet As ExcelWorksheet In Package.Workbook.Worksheets
                For Each n As CExcelRangeName In CEpplusUtils.Epplus_GetJdsNames(Sheet, CStr(LookupString(79886)))
                    Areas.Add(New CExcelPublicClass.CJdsArea With {.JdsName = n.AreaName, .Address = n.Address, .TableTitle = Sheet.Name})
                Next
            Next
        End Using
        Return WriteAreaJson(TemplateName, ExcelPath, Areas)
    End Function

    Private Shared Function WriteAreaJson(TemplateName As String, ExcelPath As String, Areas As List(Of CExcelPublicClass.CJdsArea)) As String
        Dim Json As String = Newtonsoft.Json.JsonConvert.SerializeObject(New CExcelPublicClass.CCheckArea With {.Data = Areas})
        WriteTextFile(Path.Combine(Path.GetDirectoryName(Path.GetFullPath(ExcelPath)), TemplateName & ".json"), Json)
        Return Json
    End Function
End Class

''' <summary>The paragraph style a title of the document map stands for.</summary>
Friend Module CXmlDocMapTreeExtensions
    ''' <summary>
    ''' "Heading n" for a title of outline level n-1 (Word's built-in headings carry levels 0 to 8),
    ''' "Normal" for body text.
    ''' </summary>
    <Extension>
    Friend Function NodeStyle(ByVal Title As CTitleOutLinelevel.CXmlDocMapTree) As String
        Return If(Title.OutlineLevel < 9, "Heading " & (Title.OutlineLevel + 1), "Normal")
    End Function
End Module
