' Lets the user pick a replacement .xlsx workbook, splits the chosen path into directory and
' file-name boxes, reloads the sheet list from that file, and ticks all three change options.
' COldPath carries a directory, workbook name and sheet name.
Imports System.IO
Imports Pelrevan.Common
Imports DevComponents.DotNetBar
Imports Microsoft.Office.Interop

''' <summary>
''' 查询——变更路径
''' </summary>
Partial Public Class FTableAndSingleValue_AdvanceChangePath
    Inherits DevComponents.DotNetBar.Office2007Form


    Private Async Sub BrowseButtonClickAsync(sender As Object, e As EventArgs) Handles BookText.ButtonCustomClick
        Dim selPath As String = CToolUtils.OpenFileDialoge("请选择更换的Excel文件", "Excel文件(*.xlsx)|*.xlsx", Nothing)
        ' When the dialog gives Nothing, every field keeps its current value.
        If selPath IsNot Nothing Then
            DirText.Text = Path.GetDirectoryName(selPath)
            BookText.Text = Path.GetFileName(selPath)
            '获取excel的sheet名称
            With SheetNameText
                ' The data source is detached first, because the item list cannot be cleared while
                ' it is bound.
                .DataSource = Nothing
                .Items.Clear()
                .DataSource = Await CExcelToolUtils.BackSheetsName(selPath)
            End With
            ChangeDirCheck.Checked = True
            ChangeBookCheck.Checked = True
            ChangeSheetCheck.Checked = True
        End If
    End Sub

End Class

Public Class COldPath
    Public Property Dir As String
    Public Property BookName As String
    Public Property SheetName As String

End Class
