' Runs OCR over the files listed in the form's Report1 grid and gathers the recognized fields into
' a DataTable, which is written out as an Excel workbook whose columns depend on an invoice-type
' code of 0, 1 or 2. ProcessDocuments walks the grid rows from row 1, reading each path from
' column 3 and using column 5 as a per-row flag that is reset to 0 and set to 1 when recognition
' returns a result. Paths that yield nothing are listed in ListBoxAdv1. CreateHyperlinks
' post-processes a saved workbook, and the text-changed handlers save API keys to settings on
' every edit.
Imports System.IO
Imports System.Text.RegularExpressions
Imports Pelrevan.Common
Imports Reporting

Partial Public Class FAduitTools_PdfMergeAndSplit
    Inherits DevComponents.DotNetBar.Office2007Form

    ''' <summary>
    ''' invoiceType selects both the header set and the recognition path: 0 converts pages or
    ''' compresses images before calling RunBaiduOcr, while 1 and 2 go through
    ''' RecognizeCustomsDocument.
    ''' </summary>
    Private Sub ProcessDocuments(invoiceType As Byte)
        ' Declared outside the row loop and shared by every row; after each row's branch runs, the
        ' flag in column 5 is set from whatever value this variable then holds.
        Dim inovicehead As Object
        Try
            Me.ListBoxAdv1.Items.Clear()
            Dim document As Reporting.Report = Me.Report1
            ' Row 0 is treated as a header, so at least one data row is needed; with only the
            ' header nothing is processed and no workbook is written.
            If document.Rows.Count > 1 Then
                Dim allowtitle() As String = {"送出统计表", "送出企业函", "统计资料", "函件清单", "送出统计表附表"}
                Dim zgnrq As New List(Of String)
                ' When EachPageSplit is checked, the page-range list holds one fixed entry;
                ' otherwise it comes from GetListBoxItems, and a Nothing result aborts with an
                ' error before any row is touched.
                If Me.EachPageSplit.Checked Then
                    zgnrq.Add("未进行任何选择")
                Else
                    Dim yosSelectedItems As List(Of String) = Me.GetListBoxItems()
                    If Not yosSelectedItems Is Nothing Then
                        zgnrq.AddRange(yosSelectedItems.ToArray())
                    Else
                        MsgBox("请选择子级文件夹！", MsgBoxStyle.Critical, "Error")
                        Return
                    End If

                End If
                ' Page images and the output workbook both go under AppDirectory inside the
                ' processed path.
                Dim temfolder As String = Path.Combine(WordAddin.AppGlobals.ProcessedPath, "AppDirectory")
                Dim apiKey As String = My.Settings.BaiduApiKey
                Dim secretKey As String = My.Settings.BaiduSecretKey
                Dim templist As New List(Of String)
                Dim custome As New DataTable
                Dim celllist As New List(Of String)
                ' Each name becomes a string column of custome, so the workbook's header row
                ' follows the order listed here.
                Select Case invoiceType
                    Case 0
                        celllist.AddRange(New String() {"序号", "发票代码", "发票号码", "开票日期", "购方统一社会信用代码", "销售方识别号", "价税合计", "发票金额", "税收分类编码", "单位", "数量", "单价",
                                          "折扣金额", "折扣率", "运输工具号", "发票种类", "开票人", "校验码", "发票状态", "地址、电话", "开户行及账号", "销售方名称", "购买方名称", "发票类型",
                                          "发票来源", "发票票种", "项目名称"})
                    Case 1
                        celllist.AddRange(New String() {"序号", "发票代码", "发票号码", "总单号", "分单号", "境外发货人", "境外发货人地址", "报关单号", "贸易国别", "运抵国", "运抵国国内地区", "装货港",
                                   "离境口岸", "入境口岸", "批准文号", "成交方式", "运费", "保费", "杂费", "合同协议号", "件数", "包装种类", "毛重（公斤）", "净重（公斤）",
                                   "成交数量及单位", "成交币制", "备案号", "集装箱编号", "集装箱规格", "集装箱货重", "项号", "申报计量单位", "最终目的", "第一法定数量", "第一法定计量单位",
                                   "第二法定数量", "第二法定计量单位", "申报单价", "申报总价", "录入类型", "成交总价", "法定总价", "商品编号", "商品名称", "规格型号", "原产国（地区）",
                                   "境内货源地", "征免性质", "征免方式"})
                    Case 2
                        celllist.AddRange(New String() {"序号", "发票代码", "发票号码", "字轨号", "海关需要", "币种及汇率", "合同协议号", "开票日期", "付款期限", "分单号", "大额风险", "数量",
                                      "折扣率", "折扣金额", "税收分类号", "开票人", "最终目的国", "原产地", "贸易方式", "备案号", "是否退运", "境内货源地", "运输方式", "运输工具代码",
                                      "起运国", "入境口岸", "项号"})
                End Select
                Dim columuscount = custome.Columns()
                For Each inobutname In celllist
                    columuscount.Add(New DataColumn(inobutname, GetType(String)))
                Next
                columuscount = Nothing
                ' Data rows run from 1 to Count-1; for example, Rows.Count 4 processes rows 1, 2
                ' and 3.
                Dim hasnocontenttable As Integer = document.Rows.Count - 1
                Dim emptylist As New List(Of String)
                For i = 1 To hasnocontenttable
                    ' Reset before recognition so that a row which produces no result stays marked
                    ' 0.
                    document.Cell(i, 5).Value = 0
                    Dim tempaddress As String = CStr(document.Cell(i, 3).Value)
                    Me.Tip.Text = String.Format("start address:", tempaddress, i, hasnocontenttable)

                    Select Case invoiceType
                        Case 0
                            inovicehead = CType(inovicehead, CVatInvoice)
                            Dim filename As String = Path.GetExtension(tempaddress).ToLower
                            If allowtitle.Contains(filename) Then '判断文件是否是符合条件的
                                If filename.ToLower = "送出统计表" Then

                                    ' Each entry is split on "_" into two integers that are passed
                                    ' to PDFToImage; for example, "2_5" yields 2 and 5.
                                    For Each tempin In zgnrq
                                        Me.Tip.Text = "存在文件名相符的文件份数：" & tempin

                                        Dim pdflis = CPdfMergeAndSplit.PDFToImage(tempaddress, temfolder, CInt(Split(tempin, "_")(0)), CInt(Split(tempin, "_")(1)))
                                        For Each item In pdflis
                                            Me.Tip.Text = "generate image::" & item
                                            ' Each generated image is recognized separately, so
                                            ' one PDF can add several rows to custome, and its
                                            ' path can enter emptylist once for each image that
                                            ' fails.
                                            inovicehead = RunBaiduOcr(apiKey, secretKey, item, 1, tempaddress)
                                            If inovicehead Is Nothing Then
                                                emptylist.Add(tempaddress)
                                                Continue For
                                            Else
                                                MOcrToDt.AddVatinvoiceRowToDatatable(custome, CType(inovicehead, CVatInvoice))
                                            End If
                                        Next
                                    Next

                                Else
                                    Me.Tip.Text = "generate image::" & tempaddress
                                    ' The file is compressed into _defaultFolder, and that path is
                                    ' then handed to RunBaiduOcr as the image to recognize.
                                    CompressImageFile(tempaddress, _defaultFolder, 90, 800, True)
                                    inovicehead = RunBaiduOcr(apiKey, secretKey, _defaultFolder, 1, tempaddress)
                                    If Not inovicehead Is Nothing Then
                                        MOcrToDt.AddVatinvoiceRowToDatatable(custome, CType(inovicehead, CVatInvoice))
                                    Else
                                        emptylist.Add(tempaddress)
                                    End If
                                End If
                            End If
                        Case 1
                            inovicehead = CType(inovicehead, CChinaCustoms) '普通海关发票
                            ' invoiceType - 1 maps type 1 to 0 and type 2 to 1 for
                            ' RecognizeCustomsDocument; the file path is passed in both path
                            ' arguments.
                            inovicehead = RecognizeCustomsDocument(CByte(invoiceType - 1), apiKey, secretKey, tempaddress, 0, tempaddress)
                            If Not inovicehead Is Nothing Then
                                MOcrToDt.AddCustomsRowToDatatable(custome, CType(inovicehead, CChinaCustoms))
                            Else
                                emptylist.Add(tempaddress)
                            End If
                        Case 2
                            inovicehead = CType(inovicehead, CTariffandV)
                            inovicehead = RecognizeCustomsDocument(CByte(invoiceType - 1), apiKey, secretKey, tempaddress, 0, tempaddress)
                            If Not inovicehead Is Nothing Then
                                MOcrToDt.AddhaiguanshuidantoDatatable(custome, CType(inovicehead, CTariffandV))
                            Else
                                emptylist.Add(tempaddress)
                            End If
                    End Select
                    If Not inovicehead Is Nothing Then
                        document.Cell(i, 5).Value = 1 '生成识别结果
                    End If
                Next
                Me.Tip.Text = ""
                Dim d As String
                Dim c As String
                ' Picks the output file name and sheet title that DataTableToExcel receives.
                Select Case invoiceType
                    Case 0
                        d = Path.Combine(temfolder, "VatInvoice.xlsx")
                        c = "增值税发票"
                    Case 1
                        d = Path.Combine(temfolder, "CustomsVat.xlsx")
                        c = "海关进口增值税专用缴款书"
                    Case 2
                        d = Path.Combine(temfolder, "CustomsVatOld.xlsx")
                        c = "旧版海关进口增值税专用缴款书"
                End Select
                ' The list box was cleared at the start, so it shows only this run's failed paths,
                ' and is rebound only when there are any.
                If emptylist.Count > 0 Then
                    Me.ListBoxAdv1.DataSource = emptylist
                End If
                ' Written even when custome has no rows, which leaves a workbook containing only
                ' the header row.
                DataTableToExcel(d, c, custome)
            End If
            document = Nothing
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Hand)
        End Try
    End Sub

    ''' <summary>
    ''' Opens the workbook with EPPlus and scans column A from row 2 to the sheet's used row count,
    ''' so the header in row 1 is never converted.
    ''' </summary>
    Public Sub CreateHyperlinks(Excelpath As String, SheetName As String, Colindex As Integer)
        Try
            Dim excelPackage As New OfficeOpenXml.ExcelPackage(New FileInfo(Excelpath))
            Dim excelWorkbook = excelPackage.Workbook
            Dim excelWorksheet = excelWorkbook.Worksheets(SheetName)
            Dim rowcont = excelWorksheet.Dimension.Rows
            Dim excelRange As OfficeOpenXml.ExcelRange = excelWorksheet.Cells(2, 1, rowcont, 1)
            Dim linkRegex As New Regex("^https?://\w+\.\w+\.\w+\.\w+\/\w+\.\w+", RegexOptions.IgnoreCase)
            Dim StyleName = "HyperLink"
            ' A blue, underlined named style that is assigned to every cell turned into a link.
            Dim hplinksheet As OfficeOpenXml.Style.XmlAccess.ExcelNamedStyleXml = excelWorkbook.Styles.CreateNamedStyle(StyleName)
            hplinksheet.Style.Font.UnderLine = True
            hplinksheet.Style.Font.Color.SetColor(Color.Blue)

            For Each cell In excelRange
                Dim excelHyperLink As OfficeOpenXml.ExcelHyperLink
                Dim strhl As String
                Dim isMathc As Boolean
                strhl = CStr(cell.Value)
                ' Empty or Nothing values count as no match, so IsMatch is only ever given real
                ' text.
                If Len(strhl) > 0 Then
                    isMathc = linkRegex.IsMatch(strhl) = True
                Else
                    isMathc = False
                End If
                If isMathc = True Then
                    ' The cell text itself becomes the absolute link target, and the value is
                    ' written back so the cell still displays the URL.
                    excelHyperLink = New OfficeOpenXml.ExcelHyperLink(strhl, UriKind.Absolute)
                    cell.Hyperlink = excelHyperLink
                    cell.Value = strhl
                    cell.StyleName = StyleName
                End If
            Next

            ' Saves back to the same file; if anything throws before this line, none of the link
            ' changes are kept.
            excelPackage.Save()
        Catch err As Exception
            MessageBox.Show(err.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Hand)
        End Try

    End Sub

    ''' <summary>
    ''' Every keystroke writes the key to settings and saves it, so the stored key tracks the text
    ''' box.
    ''' </summary>
    Private Sub OnFormLoad(sender As Object, e As EventArgs) Handles BaiduApikey.TextChanged
        Dim setting = My.Settings
        setting.BaiduApiKey = Me.BaiduApikey.Text
        setting.Save()
        setting = Nothing
    End Sub


    ''' <summary>
    ''' Passes a fixed identifier string to StartProcess; the second button passes a different one.
    ''' </summary>
    Private Sub OnFirstButtonClick(sender As Object, e As EventArgs)
        StartProcess("DE3FDACF-BBD5-46B1-9C10-B9230B7250CE")
    End Sub


    ''' <summary>
    ''' Same persistence pattern as the API key: each text change is saved immediately.
    ''' </summary>
    Private Sub OnSettingsSaved(sender As Object, e As EventArgs) Handles CustomsAkey.TextChanged
        Dim setting = My.Settings
        setting.ChinaCustomsAppKey = Me.CustomsAkey.Text
        setting.Save()
        setting = Nothing
    End Sub

    Private Sub OnSecondButtonClick(sender As Object, e As EventArgs)
        StartProcess("50F1B7F5-C450-4F13-B1E1-FAE91770A8EC")
    End Sub

    ''' <summary>
    ''' tempfolder is used as a file path. With insert False it is copied beside docpath as a
    ''' "_copy" sibling, so C:\d\report.docx becomes C:\d\report_copy.docx; with insert True docpath
    ''' is deleted and replaced.
    ''' </summary>
    Private Sub SaveTextToFile(insert As Boolean, docpath As String, tempfolder As String)
        Try
            Dim tempfile As IO.FileInfo
            tempfile = New IO.FileInfo(tempfolder)
            If insert = False Then
                tempfile.CopyTo(Path.Combine(Path.GetDirectoryName(docpath), Path.GetFileNameWithoutExtension(docpath) & "_copy" & Path.GetExtension(docpath)), True)
            Else
                File.Delete(docpath)
                tempfile.CopyTo(docpath, True)
            End If
            ' Reached only after a successful copy; a failed copy jumps to the handler and leaves
            ' the temp file in place.
            tempfile.Delete()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Hand)
        End Try

    End Sub

End Class
