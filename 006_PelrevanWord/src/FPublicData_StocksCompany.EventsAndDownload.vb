' Wires this form's events: closing, activation, context-menu setup and clicks on report cells.
' Closing only hides the form, so the instance and its report contents survive between showings.
' Activation makes the form topmost, and opening a file clears that so the launched window can
' come forward. A click on a band 4 row either opens a file named from that row or copies the
' row's values into CompanyInfo_Other and resizes its rows. Downloads run asynchronously, and each
' one carries its own state object holding the target cell.
Imports Reporting
Imports System.Windows.Forms
Imports System.ComponentModel
Imports System.IO
Imports System.Net

Partial Public Class FPublicData_StocksCompany
    Inherits DevComponents.DotNetBar.Office2007Form

    Friend WithEvents 信披网ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 导出ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CompanyInfo_Other As Reporting.Report
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip


    Private Sub HandleMouseEvent(sender As Object, e As MouseEventArgs)
    End Sub

    ''' <summary>
    ''' Cancelling the close and hiding instead keeps this instance and its controls for later
    ''' reuse.
    ''' </summary>
    Private Sub OnFormClosing(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles Me.FormClosing
        e.Cancel = True
        Me.Hide()
    End Sub

    ''' <summary>
    ''' Returns Nothing at once, before the download finishes. Each call makes its own WebClient and
    ''' DownloadCompletionState, so parallel downloads report back to their own cells.
    ''' </summary>
    Private Function DownloadCellData(URL As String, path As String, cell As Reporting.Cell) As Object


        Dim c As New DownloadCompletionState
        c.TargetCell = cell


        Dim Request As WebClient
        Request = New WebClient()

        AddHandler Request.DownloadFileCompleted, AddressOf c.OnDownloadFileCompleted

        Request.DownloadFileAsync(New Uri(URL), path)
        Return Nothing

    End Function

    Private Function CheckDownloadCompleted(ByVal s As Object, ByVal f As System.ComponentModel.AsyncCompletedEventArgs) As Boolean
        Return False
    End Function

    Private Sub OnCellClick(sender As Object, e As CellEventArgs) Handles announcementReport.CellClick

        Dim c As Cell = e.Cell
        ' Only rows in band 4 react; clicks on other bands do nothing.
        If c.Row.Band = CType(4, Band) Then
            ' The file name is formatted from columns 3 and 2 of the clicked row, under the
            ' processed-files folder.
            Dim filePath As String = Path.Combine(WordAddin.AppGlobals.ProcessedPath, "", String.Format("", AnnouncementReport.Cells(c.RowIndex, 3).Value, AnnouncementReport.Cells(c.RowIndex, 2).Value))
            If File.Exists(filePath) Then
                ' TopMost is cleared so the launched program's window is not covered; Activated
                ' sets it again when the form regains focus.
                Me.TopMost = False
                Process.Start(filePath)
            End If

        End If
        c = Nothing

    End Sub

    Private Sub OnContextMenuOpening(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles ContextMenuStrip1.Opening

        ' Which menu items show depends on the Text of the clicked control's parent.
        Dim b As String = ContextMenuStrip1.SourceControl.Parent.Text

        If b = "基本情况" Then
            下载ToolStripMenuItem.Visible = False
            导出ToolStripMenuItem.Visible = True
            文件夹ToolStripMenuItem.Visible = True '文件夹菜单
            展开ToolStripMenuItem.Visible = False
            收缩ToolStripMenuItem.Visible = False

        ElseIf b = "" Then
            ' For this case every item is shown first, and only the 信披网 item is hidden afterwards.
            For Each it As ToolStripItem In ContextMenuStrip1.Items
                it.Visible = True

            Next
            信披网ToolStripMenuItem.Visible = False

        Else
            下载ToolStripMenuItem.Visible = False
            导出ToolStripMenuItem.Visible = True
            文件夹ToolStripMenuItem.Visible = False '文件夹菜单
            展开ToolStripMenuItem.Visible = True
            收缩ToolStripMenuItem.Visible = True
            信披网ToolStripMenuItem.Visible = CurrentSearchStyle = 2

        End If


    End Sub

    Private Sub OnFormActivated(sender As Object, e As EventArgs) Handles Me.Activated
        Me.TopMost = True

    End Sub

    Private Sub FillReportCells(sender As Object, e As CellEventArgs)

        Dim rowIndex As Integer
        Dim rpt As Report
        Dim lastRow As Byte

        If e.Cell.Row.Band = CType(4, Band) AndAlso String.Equals(CompanyInfoReport.Text, "") Then

            ' Unhides the dock bar so the filled details panel is visible.
            Bar1.AutoHide = False
            DockContainerItem1.Expanded = True

            rowIndex = e.Cell.RowIndex
            rpt = CompanyInfoReport
            CompanyInfo_Other.Rows(0).Cells(0).Value = String.Format("", rpt.Cells(rowIndex, "").Value, rpt.Cells(rowIndex, "").Value, rpt.Cells(rowIndex, "").Value)
            CompanyInfo_Other.Rows(2).Cells(0).Value = rpt.Cells(rowIndex, "").Value

            CompanyInfo_Other.Rows(3).Cells(0).Value = rpt.Cells(rowIndex, "").Value

            ' CByte raises OverflowException when RowCount is 0 or above 256, so this loop expects
            ' 1 to 256 rows.
            lastRow = CByte(CompanyInfo_Other.RowCount - 1)
            ' For example, 4 rows give lastRow 3, and rows 0 to 3 are each sized with the 32.0
            ' value.
            For i As Byte = 0 To lastRow
                CompanyInfo_Other.AutoHeight(i, 32.0F)
            Next
            rpt = Nothing

        End If

    End Sub

End Class
