''' <summary>
''' Shows a borderless dialog of tiles that start Word and Excel template tools. Dragging the panel
''' moves the form, and loading it gives each tile a random color. Each tile either runs an Excel
''' formatter, opens another modal dialog owned by the active window, or processes the active Word
''' document. The update tile backs up the saved document and turns off Word's screen updates and
''' alerts while an asynchronous helper works. It then reports the three counts the helper returns.
''' </summary>
Public Class FMakeTemplate_Other
    Private Declare Function SendMessageA Lib "user32" (ByVal p1%, ByVal p2%, ByVal p3%, ByVal p4%) As Integer
    Private Declare Function ReleaseCapture Lib "user32" () As Integer

    Private Sub Panel1_MouseDown(sender As Object, e As MouseEventArgs) Handles Panel1.MouseDown '窗体移动
        ' Releasing capture first lets the message below act as a fresh title-bar press, so
        ' Windows drags the form.
        ReleaseCapture()
        SendMessageA(Me.Handle, &HA1, 2, 0)
    End Sub

    Private Sub CloseBox_Click(sender As Object, e As EventArgs) Handles CloseBox.Click 'close
        Me.Close()
    End Sub


    Private Sub RandomColors()
        Try
            Dim r As New Random

            For Each item As DevComponents.DotNetBar.Metro.MetroTileItem In Me.ItemPanel1.Items
                ' NextDouble*21 lies in [0,21) and CInt rounds to the nearest value, so indexes
                ' run from 0 to 21; for example, 20.6 gives 21.
                item.TileColor = CType(CInt(r.NextDouble * 21), DevComponents.DotNetBar.Metro.eMetroTileColor)
            Next
        Catch ex As Exception
            MessageBox.Show(ex.ToString, "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub FMakeTemplate_Other_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        RandomColors()
    End Sub

    Private Sub DojiuQi_Click(sender As Object, e As EventArgs) Handles DojiuQi.Click
        ExcelReportFormatting.WorkbookFormatter.FormatWorkbook()
    End Sub

    Private Sub CopyNewFile(sender As Object, e As EventArgs) Handles ElraZo.Click
        Dim FDahua As New FMakeTemplate_Elrazo
        ' The modal dialog is owned by the wrapped active window and stays above it, while this
        ' form stays open.
        FDahua.ShowDialog(New CGetWinHandle(CToolUtils.GetActiveWindow))
    End Sub

    Private Sub CopyToExcels(sender As Object, e As EventArgs) Handles CopyjdsTo.Click
        ' Closes this dialog before showing the next one, unlike the ElraZo tile, which leaves it
        ' open underneath.
        Me.Close()
        With New FMakeTemplate_CopyParamaterToExcel
            .ShowDialog(New CGetWinHandle(CToolUtils.GetActiveWindow))
        End With
    End Sub

    Private Sub CreateWordFromExcel_Click(sender As Object, e As EventArgs) Handles CreateWordFromExcel.Click
        Me.Close()
        With New FMakeTemplate_ExcelCreateWord
            .ShowDialog(New CGetWinHandle(CToolUtils.GetActiveWindow))
        End With
    End Sub

    Private Async Sub CopyWordTaskText(sender As Object, e As EventArgs) Handles UpdateTemplate.Click
        Try
            Dim doc As Microsoft.Office.Interop.Word.Document = WordAddin.AppGlobals.WordApp.ActiveDocument
            ' A new, unsaved document has no file on disk, so the method stops here before
            ' anything is copied.
            If System.IO.File.Exists(doc.FullName) = False Then
                CToolUtils.NotisFyShow(Nothing, "没有打开任何文档", ToolTipIcon.Info, 200)
                Exit Sub
            End If

            If Windows.Forms.MessageBox.Show("是否要执行此操作？此操作需要拷贝原文档，并生成一个新的文档", "提示", MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> System.Windows.Forms.DialogResult.Yes Then Exit Sub

            ' Saving first makes the backup below include the current edits.
            If doc.Saved = False Then
                doc.Save()
            End If

            Dim ritem As System.ValueTuple(Of Integer, Integer, Integer)

            ' The backup name is the base name, the marker, a yyyyMMddHHmmss timestamp and the
            ' original extension, and any file with that name is overwritten.
            IO.File.Copy(doc.FullName, System.IO.Path.Combine(WordAddin.AppGlobals.ProcessedPath, "", String.Format("{0}副本{1}{2}", System.IO.Path.GetFileNameWithoutExtension(doc.FullName), Date.Now.ToString("yyyyMMddHHmmss"), System.IO.Path.GetExtension(doc.FullName))), True)
            ' Both Catch and Finally turn updates and alerts back on, so Word is restored even if
            ' the helper throws.
            CToolUtils.AppUpdateAndDisplayAlerts(False, WordAddin.AppGlobals.WordApp)
            ritem = Await WordDocumentTools.WordFieldHelpers.ProcessDocumentAsync(doc)

            CToolUtils.AppUpdateAndDisplayAlerts(True, WordAddin.AppGlobals.WordApp)
            ' The tuple's three items fill the message's placeholders in order.
            CToolUtils.NotisFyShow(Nothing, String.Format("复制物资{0}行，设备{1}台，人工{2}行", ritem.Item1, ritem.Item2, ritem.Item3), ToolTipIcon.Info, 200)
        Catch ex As Exception
            CToolUtils.AppUpdateAndDisplayAlerts(True, WordAddin.AppGlobals.WordApp)
            MessageBox.Show(ex.ToString, "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            CToolUtils.AppUpdateAndDisplayAlerts(True, WordAddin.AppGlobals.WordApp)
        End Try
    End Sub
End Class
