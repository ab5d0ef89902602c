' Extracts text from the files listed in the form's report grid and saves it as one text file.
' PDFs are rendered to images for each page range, and each image is compressed and sent to Baidu
' OCR. Plain image files go straight to compression and OCR. The recognised text builds up in one
' StringBuilder and is written once all rows are done. The click handler only checks preconditions
' before it hands the work to a background delegate.
Imports Microsoft.Office.Interop.Word
Imports Pelrevan.Common
Imports Pelrevan.Word.ExpandFunc
Imports System.Text

Partial Public Class FAduitTools_PdfMergeAndSplit
    Inherits DevComponents.DotNetBar.Office2007Form

    Private Sub MergeAndSplitPdfs()
        Dim rpt As Reporting.Report = GetReport1(Me)
        ' Data rows start at index 1, so the grid needs at least two rows before anything runs.
        Dim bAnySelected As Boolean = CountRows(GetReportRows(rpt)) > 1

        If bAnySelected Then

            Dim arrSupportedFormat As String() = New String() {".pdf", ".jpeg", ".png", ".gif", ".bmp"}

            Dim listPageRanges As New List(Of String)
            ' Each-page mode uses a single range taken from resources. Otherwise every list-box
            ' entry becomes a range, and a Nothing list stops the run before any row is touched.
            Dim eachPageSplit As Boolean = IsRadioChecked(GetEachPageSplit(Me))
            If eachPageSplit Then
                listPageRanges.Add(GetResourceString(86690))
            Else
                Dim listItems As List(Of String) = GetListBoxItems()
                Dim hasItems As Boolean = listItems IsNot Nothing
                If hasItems Then
                    listPageRanges.AddRange(ConvertListToArray(listItems))
                Else
                    ShowMsgBox("没有检测到可以支持的转换环境,请检查服务器是否安装OFFICE对应组件[或者版本是否太低].", MsgBoxStyle.Critical, "提示")
                    Return
                End If
            End If

            Dim processedDir As String = CombinePath(WordAddin.AppGlobals.ProcessedPath, GetResourceString(74916))

            Dim sb As New System.Text.StringBuilder
            Dim apiKey As String = GetBaiduApiKey2(GetAppSettings())
            Dim secretKey As String = GetBaiduSecretKey(GetAppSettings())
            Try

                For i As Integer = 1 To CountRows(GetReportRows(rpt)) - 1

                    ' Status column 4 is reset to 0 here and set to 1 only after a supported file
                    ' finishes, so files with unsupported extensions stay at 0.
                    SetCellValue2(GetReportCell(rpt, i, 4), 0)
                    Dim saveName As String = ConvertToText(GetCellValue(GetReportCell(rpt, i, 2)))
                    SetLabelXText(GetTip(Me), FormatText(GetResourceString(86740), saveName))

                    ' Lowercasing the extension lets a name like "SCAN.PNG" match the lowercase
                    ' list.
                    Dim extname As String = LowercaseText(GetFileExtension(saveName))
                    If arrSupportedFormat.Contains(extname) Then
                        If TextEquals(LowercaseText(extname), ".pdf") Then

                            For Each pageRange As String In listPageRanges
                                SetLabelXText(GetTip(Me), FormatText(GetResourceString(86766), pageRange))

                                ' Each range text is split on a resource separator, and its first
                                ' and second pieces are passed as integers. A range without the
                                ' separator has no second piece and throws, which ends the loop
                                ' through the Catch below.
                                Dim pps As List(Of String) = Pelrevan.Common.CPdfMergeAndSplit.PDFToImage(saveName,
                                                                                     processedDir,
                                                                                     ConvertToInteger(CType(SplitText(pageRange, GetResourceString(64938), -1, CompareMethod.Binary), Object())(0)),
                                                                                     ConvertToInteger(CType(SplitText(pageRange, GetResourceString(64938), -1, CompareMethod.Binary), Object())(1)))

                                For Each item As String In pps
                                    AppendLineTo(sb, FormatText(GetResourceString(86792), GetFileStem(item)))
                                    SetLabelXText(GetTip(Me), FormatText(GetResourceString(86836), item))
                                    CompressImageFile(item, _defaultFolder, 90, 800, True)
                                    ' OCR is pointed at _defaultFolder rather than at item, so it
                                    ' depends on the compression call just above having written
                                    ' there. Swapping the two calls would make OCR read whatever
                                    ' that location held before.
                                    AppendTo(sb, GetBoxedValue(RunBaiduOcr(apiKey, secretKey, _defaultFolder, 0, Nothing)))
                                Next
                            Next
                        Else
                            ' Non-PDF images ignore page ranges and get one compression and one
                            ' OCR call per file.
                            SetLabelXText(GetTip(Me), FormatText(GetResourceString(86836), saveName))
                            CompressImageFile(saveName, _defaultFolder, 90, 800, True)
                            AppendLineTo(sb, FormatText(GetResourceString(86792), GetFileStem(saveName)))
                            SetLabelXText(GetTip(Me), FormatText(GetResourceString(86856), saveName))
                            AppendTo(sb, GetBoxedValue(RunBaiduOcr(apiKey, secretKey, _defaultFolder, 0, Nothing)))
                        End If

                        SetCellValue2(GetReportCell(rpt, i, 4), 1)
                    End If
                Next

                SetLabelXText(GetTip(Me), "")

                ' The text file is written only after the loop. Any exception skips this write, so
                ' text gathered from earlier rows is not saved.
                Dim savepath As String = CombinePath(processedDir, GetResourceString(86876))
                WriteTextFile(savepath, BuilderToText(sb))

            Catch ex As Exception
                ' Errors are shown to the user and swallowed, not rethrown.
                ShowMsgBox(GetExceptionText(ex), MsgBoxStyle.Information, "提示")
            End Try

        End If

        rpt = Nothing

    End Sub


    Private Sub HandleLoad(sender As Object, e As EventArgs)


    End Sub

    Private Sub RunMergeInBackground(sender As Object, e As EventArgs) Handles Baidu_VatInvoice.Click

        ' A grid with a single row has no data rows, so the click does nothing.
        Dim bSingleRow As Boolean = GetRowCount(GetReport1(Me)) = 1
        If bSingleRow Then
            Return
        End If

        Dim bKeysSet As Boolean = Not IsBlankText(GetBaiduApiKey2(GetAppSettings())) AndAlso Not IsBlankText(GetBaiduSecretKey(GetAppSettings()))
        If bKeysSet Then
            ' ProcessDocuments runs asynchronously through the MergeWorker delegate, and
            ' OnAsyncCompleted is called when it ends. The UI thread returns at once.
            Dim worker As New MergeWorker(AddressOf ProcessDocuments)
            BeginStyleInvoke(worker, 0, New AsyncCallback(AddressOf OnAsyncCompleted), Nothing)
        Else
            ShowMsgBox("没有选择要转换的文件,转换操作中止.", MsgBoxStyle.OkOnly, Nothing)
        End If

    End Sub
End Class
