' Builds report sheets inside an already open Excel workbook from a rules workbook stored under
' ProcessedPath. After checks and a confirmation prompt, the click handler opens the rules
' workbook in the same Excel instance and copies its "目录" and "封面" sheets in front of the chosen
' template sheet. It then runs number formatting and text replacement on each copied sheet, and it
' can copy a configuration workbook and repoint external links. ReplaceSheetText does the
' per-sheet substitutions with calculation paused. The StepItem bars track progress and are reset
' to 0 at the end.
Imports Pelrevan.Common
Imports Pelrevan.Tools
Imports DevComponents.DotNetBar
Imports Microsoft.Office.Interop
Imports System.IO
Imports System.Reflection
Imports WordAddin

Partial Public Class FMakeTemplate_Elrazo
    Inherits Office2007Form


    ''' <summary>
    ''' Runs the whole generation. Everything after the confirmation prompt sits inside one Try, so
    ''' any Excel error shows the full exception text and the handler then falls through to the
    ''' shared reset at the end.
    ''' </summary>
    Private Sub GenerateButton_Click(sender As Object, e As EventArgs) Handles ButtonX1.Click
        Dim excel As Excel.Workbook
        Dim countExcel As Excel.Workbook = Nothing
        StepItem1.Value = 0
        StepItem2.Value = 0
        StepItem3.Value = 0
        StepItem4.Value = 0
        StepItem5.Value = 0
        StepItem6.Value = 0
        ' The rules workbook is data\Template.dll under ProcessedPath. It is opened as an Excel
        ' workbook later on.
        Dim Excel模板 As String = Path.Combine(ProcessedPath, "data\Template.dll")
        Dim 生成Excel缺失 As Boolean = Not File.Exists(Excel模板)
        If 生成Excel缺失 Then
            MessageBox.Show(Me, "模板文件不存在！", "提示", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            Exit Sub
        End If
        ' Without an existing header file or a chosen template name, the handler exits silently,
        ' with no message.
        Dim 生成表头缺失 As Boolean = Not File.Exists(TextBoxX1.Text) Or String.IsNullOrEmpty(FuzhuCBoxEx.Text)
        If 生成表头缺失 Then
            Exit Sub
        End If
        Dim 确认生成 As Boolean = MessageBox.Show(Me, "确定要生成吗？", "提示", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = DialogResult.Yes
        If Not 确认生成 Then
            Exit Sub
        End If

        Try
            ' The area text is kept in a field and is later passed to both SetArea and
            ' SetNumberFormat.
            Me._areaName = NumberFormat.Text
            ButtonX1.Enabled = False
            Dim 所选模板列表 As New List(Of String)() From {
                "目录", "封面"
            }

            Dim Excel生成 As Boolean = DantiChb.Checked

            Dim 模板 As String = FuzhuCBoxEx.Text
            Dim 插入数 As New List(Of String())()

            Dim 总文件 As String = TextBoxX1.Text
            Dim 总文件目录 As String = Path.GetDirectoryName(总文件)
            StepItem1.Value = 2
            excel.UpdateLinks = Microsoft.Office.Interop.Excel.XlUpdateLinks.xlUpdateLinksNever
            Dim selectTemplate, templateSheet As Excel.Worksheet
            Dim excelApp As Excel.Application = excel.Application
            StepItem1.Value = 5
            ' Collects the names of sheets whose visibility is xlSheetHidden. The template check
            ' below uses only these names.
            Dim sheetNames As List(Of String) = (From item In excel.Worksheets
                                                 Select ws = CType(item, Excel.Worksheet)
                                                 Where ws.Visible = Microsoft.Office.Interop.Excel.XlSheetVisibility.xlSheetHidden
                                                 Select ws.Name).ToList()

            ' When the check fails, Return leaves the Try block early, so the handler resets the
            ' bars and the button itself before returning.
            If Not (sheetNames.Contains(模板) AndAlso Not sheetNames.Contains("封面")) OrElse sheetNames.Contains("目录") Then
                MessageBox.Show(Me, "「" & 模板 & "」模板不存在,请重新规则文件！", "提示", MessageBoxButtons.OK, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1)
                StepItem1.Value = 0
                StepItem2.Value = 0
                StepItem3.Value = 0
                StepItem4.Value = 0
                StepItem5.Value = 0
                ButtonX1.Enabled = True
                Return
            End If
            selectTemplate = CType(excel.Worksheets(模板), Excel.Worksheet)

            ' Opens the rules workbook in the same Excel instance as the target. Both workbooks
            ' must share one application for Worksheet.Copy to move sheets between them.
            countExcel = excelApp.Workbooks.Open(Excel模板, False, Missing.Value, Missing.Value, Missing.Value, Missing.Value, Missing.Value, Missing.Value, Missing.Value, Missing.Value, Missing.Value, Missing.Value, Missing.Value, Missing.Value, Missing.Value)
            countExcel.UpdateLinks = Microsoft.Office.Interop.Excel.XlUpdateLinks.xlUpdateLinksNever
            ' Hides the window that opened with the rules workbook. The DoEvents call lets the
            ' form repaint its progress bars.
            excelApp.ActiveWindow.Visible = False
            Application.DoEvents()
            StepItem1.Value = 10
            templateSheet = CType(countExcel.Worksheets("_____规则"), Excel.Worksheet)

            Application.DoEvents()
            StepItem2.Value = 5
            CToolUtils.SetArea(selectTemplate, templateSheet, _areaName)
            StepItem2.Value = 10
            ' With the two listed sheets, the counter goes 1 then 2, so StepItem3 shows 5 and then
            ' 10.
            Dim times As Byte = 0

            For Each sheetName As String In 所选模板列表
                times += 1
                templateSheet = CType(countExcel.Worksheets(sheetName), Excel.Worksheet)
                ' Copying with Before set to the selected template puts each copy into the target
                ' workbook just ahead of that sheet. The loop at 103 depends on this to find the
                ' copies by name.
                templateSheet.Copy(selectTemplate, Missing.Value)
                StepItem3.Value = times * 5
            Next

            ' Closes the rules workbook without saving. Setting it to Nothing keeps the Catch
            ' block from closing it a second time.
            countExcel.Close(False, Missing.Value, Missing.Value)
            countExcel = Nothing
            times = 0
            With 插入数
                ' The format strings have no placeholder, so the path argument does not show up in
                ' the result. The search texts are just "封面" and "目录数".
                .Add(New String() {String.Format("封面", ProcessedPath & IIf(ProcessedPath.EndsWith("\"), "", "\")), 模板})
                .Add(New String() {String.Format("目录数", ProcessedPath & IIf(ProcessedPath.EndsWith("\"), "", "\")), ""})
            End With

            Dim 工作表 As Excel.Worksheet
            For Each sheetName As String In 所选模板列表
                times += 1
                工作表 = CType(excel.Worksheets(sheetName), Excel.Worksheet)
                CToolUtils.SetNumberFormat(工作表, _areaName)
                ReplaceSheetText(工作表, 插入数)
                StepItem5.Value = times * 5
            Next

            Dim id As String = Nothing
            ' The two branches test HebingReport.Enabled in opposite ways, so at most one
            ' configuration file is copied. Either copy overwrites any existing file next to the
            ' header file.
            If Len(MugongsiReport.Text) > 0 AndAlso Not HebingReport.Enabled Then
                id = Path.Combine(总文件目录, "配置文件.xlsx")
                File.Copy(Path.Combine(ProcessedPath, "配置文件.xlsx"), id, True)
            End If
            If HebingReport.Enabled AndAlso Len(HebingReport.Text) > 0 Then
                id = Path.Combine(总文件目录, "配置总文件.xlsx")
                File.Copy(Path.Combine(ProcessedPath, "配置总文件.xlsx"), id, True)
            End If
            ' In VB, Len(Nothing) is 0, so links are only repointed after a configuration file was
            ' copied.
            If Len(id) > 0 Then
                excel.UpdateLinks = Microsoft.Office.Interop.Excel.XlUpdateLinks.xlUpdateLinksNever
                excelApp = excel.Application
                StepItem6.Maximum = 100
                Application.DoEvents()
                StepItem6.Value = 50
                ' Links whose path contains "表头准备" are pointed to the MugongsiReport file in the
                ' header file's folder. Links containing "封面" are pointed to the HebingReport
                ' file. A link that matches both is changed twice, and the second change is the
                ' one that stays.
                For Each i As Object In excel.LinkSources(Microsoft.Office.Interop.Excel.XlLinkType.xlLinkTypeExcelLinks)
                    If i.ToString().Contains("表头准备") Then
                        excel.ChangeLink(i.ToString(), String.Format("{0}\{1}", 总文件目录, MugongsiReport.Text), Microsoft.Office.Interop.Excel.XlLinkType.xlLinkTypeExcelLinks)
                    End If
                    If i.ToString().Contains("封面") Then
                        excel.ChangeLink(i.ToString(), String.Format("{0}\{1}", 总文件目录, HebingReport.Text), Microsoft.Office.Interop.Excel.XlLinkType.xlLinkTypeExcelLinks)
                    End If
                Next
                Application.DoEvents()
                StepItem6.Value = 100
            End If
            StepItem4.Value = 2
            Application.DoEvents()
            StepItem4.Value = 10
            ButtonX1.Enabled = True

            MessageBox.Show(Me, "成功", "提示", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
            ' Brings the target workbook's first window to the front.
            excel.Windows(1).Activate()

        Catch ex As Exception
            If countExcel IsNot Nothing Then countExcel.Close(False, Missing.Value, Missing.Value)

            MessageBox.Show(Me, ex.ToString(), "提示", MessageBoxButtons.OK, MessageBoxIcon.Hand)
        End Try
        StepItem1.Value = 0
        StepItem2.Value = 0
        StepItem3.Value = 0
        StepItem4.Value = 0
        StepItem5.Value = 0
        StepItem6.Value = 0
        ButtonX1.Enabled = True
    End Sub

    ''' <summary>
    ''' Runs each (find, replace) pair over the sheet's used range, in list order. That means a
    ''' later pair sees the text left by earlier ones.
    ''' </summary>
    Private Sub ReplaceSheetText(sheet As Excel.Worksheet, replacements As List(Of String()))
        Dim cells As Excel.Range
        Try
            cells = sheet.UsedRange.Cells
            ' Manual calculation stops the workbook from recalculating after every Replace call.
            cells.Application.Calculation = Excel.XlCalculation.xlCalculationManual
            For Each pair As String() In replacements
                cells.Replace(pair(0), pair(1), Missing.Value, Missing.Value, Missing.Value, Missing.Value, Missing.Value, Missing.Value)
            Next
            cells.Application.Calculation = Excel.XlCalculation.xlCalculationAutomatic
            cells.Find("", Missing.Value, Missing.Value, Missing.Value, Missing.Value, Excel.XlSearchDirection.xlNext, Missing.Value, Missing.Value, Missing.Value)
            cells = Nothing
        Catch ex As Exception
            ' Errors are shown here and not rethrown, so the caller's loop goes on to the next
            ' sheet.
            MessageBox.Show(ex.ToString(), "提示", MessageBoxButtons.OK, MessageBoxIcon.Hand)
        Finally
            ' Calculation is set back to automatic even when a replacement throws.
            sheet.Application.Calculation = Excel.XlCalculation.xlCalculationAutomatic
        End Try
    End Sub


End Class
