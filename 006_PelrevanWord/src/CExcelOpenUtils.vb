' Opens an Excel workbook for a path and counts the visible columns in a range. GetExcelWorkBook
' starts a new Excel instance when the file is not already open. Otherwise it attaches to the
' running workbook, and it returns a flag saying which path was taken. ExcelRngVisibleColCount
' checks each column between a range's first and last cells.
Imports Microsoft.Office.Core
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel
Imports Microsoft.Office.Interop.Word
Imports Microsoft.Office.Interop.Word.WdAutoFitBehavior
Imports Microsoft.Office.Interop.Word.WdCellVerticalAlignment
Imports Microsoft.Office.Interop.Word.WdPreferredWidthType
Imports Microsoft.Office.Interop.Word.WdSeekView
Imports Pelrevan.Common
Public Class CExcelOpenUtils
    ''' <summary>
    ''' 获取EXCEL表格工作簿
    ''' </summary>
    ''' <param name="ExcelPath"></param>
    Public Shared Function GetExcelWorkBook(ExcelPath As String, Visible As Boolean, ScreenUpdating As Boolean) As (Workbook, Boolean)
        Dim app As Excel.Application
        Dim workbook As Excel.Workbook
        Dim OpenedBef As Boolean
        ' A fresh instance gets link-update prompts off and the caller's visibility and
        ' screen-updating settings before opening the file.
        If Not Pelrevan.Common.CToolUtils.isOpened(ExcelPath) Then
RESET:
            OpenedBef = False
            app = New Excel.ApplicationClass
            With app
                .AskToUpdateLinks = False
                .Visible = Visible
                ' 屏幕更新关闭，否则在运行过程中，能看到宏的运行过程（目前已测试是否控制运行时的效果，未控制稳定性方面的影响）
                ' 警告开关，关闭所有警告对话框
                CToolUtils.AppUpdateAndDisplayAlerts(ScreenUpdating, app)
                workbook = .Workbooks.Open(ExcelPath, False)
            End With
        Else
            workbook = GetObject(ExcelPath) '由于文件已经打开，需要获取文件
            OpenedBef = True
            ' A workbook whose first window is hidden is closed unsaved and reopened through
            ' RESET, so the returned flag ends up False.
            If Not workbook.Windows(1).Visible Then
                '为正常打开的情况下，无法获取正常的窗体
                ' 当前悬空的窗体，只能通过open的方式重新打开，保证前期的open方法能正常使用
                workbook.Close(SaveChanges:=False)
                GoTo RESET
            End If
        End If
        Return (workbook, OpenedBef)
    End Function
    ''' <summary>
    ''' 判断表格中可见的列数
    ''' </summary>
    ''' <param name="Rng"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ExcelRngVisibleColCount(ByVal Rng As Excel.Range) As Int32
        Dim RngVisibleStart As Int32
        Dim RngCount As Int32
        Dim RngEnd As Int32
        Dim FindVisible As Boolean

        ' 循环已判断的次数
        Dim StartCount As Int32
        RngVisibleStart = Rng.Cells(1).Column

        ' The span comes from the first and last cells, so for A1:C5 the start is 1 and the end is
        ' 3.
        RngEnd = Rng.Cells(Rng.Count).Column

        If RngVisibleStart = RngEnd Then
            If Rng(1, 1).Columns.Hidden = False Then RngCount = 1
        Else
            ' The loop runs RngEnd+1-start times, three for A1:C5, and adds one for each column
            ' not hidden.
            For StartCount = 1 To RngEnd + 1 - RngVisibleStart
                FindVisible = Rng(1, StartCount).Columns.Hidden = False
                If FindVisible Then
                    RngCount += 1
                End If
            Next
        End If
        ExcelRngVisibleColCount = RngCount
    End Function
End Class
