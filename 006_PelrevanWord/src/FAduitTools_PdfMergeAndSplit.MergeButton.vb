' Handles the merge button by turning the collected input files into PDFs and merging them into
' one GUID-named file under the PdfFile001 folder of the processed path. It can then add a picture
' or text watermark and offer to open the result. Tip shows the current stage and is cleared in
' the Finally block, and any exception is shown in an error dialog.
Imports System.IO
Imports Pelrevan.Common
Imports WordAddin

Partial Public Class FAduitTools_PdfMergeAndSplit
    Inherits DevComponents.DotNetBar.Office2007Form


    Private Async Sub OnMergeClick(sender As Object, e As EventArgs) Handles PdfMerge.Click
        ' Nothing runs unless the report has more than one row and the user answers Yes.
        If Me.Report1.RowCount > 1 AndAlso MessageBox.Show(Me, "Do you want to merge again?", "Prompt", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
            Try
                Me._pdfOperations = New CPdfMergeAndSplit("")
                Me.Tip.Text = "开始合并文件"
                ' Passing Nothing to CollectFilePaths gathers the inputs, and each is converted to
                ' PDF before the merge.
                Dim PdfPaths As List(Of String) = Await ConvertToPdfAsync(CollectFilePaths(Nothing), True)
                Me.Tip.Text = "文件合并"

                ' A GUID file name keeps each output from overwriting earlier ones in the shared
                ' folder.
                Dim OutputPath As String = Path.Combine(AppGlobals.ProcessedPath, "PdfFile001", Guid.NewGuid().ToString & ".pdf")

                ' The page style index is clamped to zero, so no selection (-1) is passed as the
                ' first style and fits in a byte.
                Await CPdfMergeAndSplit.MergePDFFiles(PdfPaths, OutputPath, AddPageCheckBox.Checked, FirstPageValue.Value, CByte(Math.Max(PageStyle.SelectedIndex, 0)))

                If (AddWaterMarkCheckbox.Checked) Then
                    Dim WatermarkFile As String = WaterMarkText.Text
                    If Not String.IsNullOrEmpty(WatermarkFile) Then
                        Dim TempOutputPath As String = Path.Combine(AppGlobals.ProcessedPath, "PdfFile001", Guid.NewGuid().ToString & ".pdf")
                        Dim ImageExtensions() As String = {".jpg", ".jpeg", ".png", ".bmp"}
                        Me.Tip.Text = "生成PDF水印"
                        ' The input counts as a picture only if it names an existing file with an
                        ' image extension; any other text becomes a text watermark.
                        If File.Exists(WatermarkFile) AndAlso ImageExtensions.Contains(Path.GetExtension(WatermarkFile).ToLowerInvariant()) Then
                            Await CPdfMergeAndSplit.AddPicWaterMark(OutputPath, TempOutputPath, WatermarkFile)
                        Else
                            Await CPdfMergeAndSplit.AddTextWaterMark(OutputPath, TempOutputPath, WatermarkFile)
                        End If
                        ' From here the watermarked copy is the result, and the plain merged file
                        ' stays on disk.
                        OutputPath = TempOutputPath
                    End If
                End If

                Me.Tip.Text = ""
                If MessageBox.Show(Me, "PDF合并完成，是否立即打开文件？", "提示", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                    Process.Start(OutputPath)
                    Me.WindowState = FormWindowState.Minimized
                    ' This cleanup, given the output's base name, runs only when the user opens
                    ' the file.
                    CPdfMergeAndSplit.DeleteAllPdf(Path.Combine(AppGlobals.ProcessedPath, "PdfFile001"), Path.GetFileNameWithoutExtension(OutputPath))
                End If
            Catch Failure As Exception
                MessageBox.Show(Me, Failure.ToString(), "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Finally
                Me.Tip.Text = ""
            End Try
        End If
    End Sub
End Class
