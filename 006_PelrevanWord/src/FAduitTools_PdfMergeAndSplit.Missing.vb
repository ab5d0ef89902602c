Imports System.IO
Imports Pelrevan.Common

' The pieces of FAduitTools_PdfMergeAndSplit that no file declares: its InitializeComponent (the
' controls the code reads; their layout is lost) and the small helpers its code calls unqualified,
' in the Object-typed style of WordAutomation/WordInteropHelpers.vb.
Partial Public Class FAduitTools_PdfMergeAndSplit

    ''' <summary>
    ''' Signature of the work started in the background: RunMergeInBackground binds it to
    ''' ProcessDocuments, BeginStyleInvoke starts it, and OnAsyncCompleted ends it.
    ''' </summary>
    Private Delegate Sub MergeWorker(invoiceType As Byte)

    ''' <summary>The controls the code uses, in the plainest layout: the three tool bars on top, the
    ''' file grid with the tip line, the options on the right and the preview beside them. Captions
    ''' are the controls' names (the first commit keeps no caption text).</summary>
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me._components = New System.ComponentModel.Container()
        Me.StyleManager1 = New DevComponents.DotNetBar.StyleManager(Me._components)
        Me.IconImageList = New System.Windows.Forms.ImageList(Me._components)
        Me.RibbonBar1 = New DevComponents.DotNetBar.RibbonBar()
        Me.RibbonBar2 = New DevComponents.DotNetBar.RibbonBar()
        Me.RibbonBar3 = New DevComponents.DotNetBar.RibbonBar()
        Me.CovertToPdfbutton = New DevComponents.DotNetBar.ButtonItem("CovertToPdfbutton", "CovertToPdfbutton")
        Me.PdfMerge = New DevComponents.DotNetBar.ButtonItem("PdfMerge", "PdfMerge")
        Me.SplitPDF = New DevComponents.DotNetBar.ButtonItem("SplitPDF", "SplitPDF")
        Me.ExtractImageFromPDF = New DevComponents.DotNetBar.ButtonItem("ExtractImageFromPDF", "ExtractImageFromPDF")
        Me.ResizeImage = New DevComponents.DotNetBar.ButtonItem("ResizeImage", "ResizeImage")
        Me.ImageCompress = New DevComponents.DotNetBar.ButtonItem("ImageCompress", "ImageCompress")
        Me.ImageRotate = New DevComponents.DotNetBar.ButtonItem("ImageRotate", "ImageRotate")
        Me.Baidu_OCRText = New DevComponents.DotNetBar.ButtonItem("Baidu_OCRText", "Baidu_OCRText")
        Me.Baidu_Table = New DevComponents.DotNetBar.ButtonItem("Baidu_Table", "Baidu_Table")
        Me.Baidu_VatInvoice = New DevComponents.DotNetBar.ButtonItem("Baidu_VatInvoice", "Baidu_VatInvoice")
        Me.HaiGuanBaoGuandan = New DevComponents.DotNetBar.ButtonItem("HaiGuanBaoGuandan", "HaiGuanBaoGuandan")
        Me.HaiGuanShuiDan = New DevComponents.DotNetBar.ButtonItem("HaiGuanShuiDan", "HaiGuanShuiDan")
        Me.SelectFiles = New DevComponents.DotNetBar.ButtonItem("SelectFiles", "SelectFiles")
        Me.ItemMoveUp = New DevComponents.DotNetBar.ButtonItem("ItemMoveUp", "ItemMoveUp")
        Me.ItemMoveDown = New DevComponents.DotNetBar.ButtonItem("ItemMoveDown", "ItemMoveDown")
        Me.ItemRemove = New DevComponents.DotNetBar.ButtonItem("ItemRemove", "ItemRemove")
        Me.ReportClear = New DevComponents.DotNetBar.ButtonItem("ReportClear", "ReportClear")
        Me.ButtonItem10 = New DevComponents.DotNetBar.ButtonItem("ButtonItem10", "ButtonItem10")
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Report1 = New Reporting.Report()
        Me.Tip = New DevComponents.DotNetBar.LabelX()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.AddPageCheckBox = New Norneto.Windows.Forms.CheckBox()
        Me.FirstPageValue = New DevComponents.Editors.IntegerInput()
        Me.PageStyle = New DevComponents.DotNetBar.ListBoxAdv()
        Me.AddWaterMarkCheckbox = New Norneto.Windows.Forms.CheckBox()
        Me.WaterMarkText = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.GroupBox1 = New Norneto.Windows.Forms.GroupBox()
        Me.EachPageSplit = New Norneto.Windows.Forms.RadioButton()
        Me.zidingyiPageSplit = New Norneto.Windows.Forms.RadioButton()
        Me.IntegerInput1 = New DevComponents.Editors.IntegerInput()
        Me.IntegerInput2 = New DevComponents.Editors.IntegerInput()
        Me.AddpageSpit = New DevComponents.DotNetBar.ButtonX()
        Me.DelpageSpit = New DevComponents.DotNetBar.ButtonX()
        Me.ListBoxAdv1 = New DevComponents.DotNetBar.ListBoxAdv()
        Me.CompressImageSize = New DevComponents.Editors.DoubleInput()
        Me.GroupBox2 = New Norneto.Windows.Forms.GroupBox()
        Me.AutoRotate = New Norneto.Windows.Forms.RadioButton()
        Me.RadioButton4 = New Norneto.Windows.Forms.RadioButton()
        Me.RotaImageAngle = New DevComponents.Editors.IntegerInput()
        Me.OverOldFile = New Norneto.Windows.Forms.CheckBox()
        Me.BaiduApikey = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.BaiduSecretKey = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.CustomsAkey = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.CustomsSkey = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.ListBoxAdv3 = New DevComponents.DotNetBar.ListBoxAdv()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.ToolBarN1 = New LiuZhenHong.Controls.WFNew.ToolBarN()
        Me.LeftXuanZhuan = New LiuZhenHong.Controls.WFNew.BaseButtonItem() With {.Text = "LeftXuanZhuan"}
        Me.RightXuanZhuan = New LiuZhenHong.Controls.WFNew.BaseButtonItem() With {.Text = "RightXuanZhuan"}
        Me.PdfViewer = New PdfiumViewer.PdfViewer()
        Me.SuspendLayout()
        Me.RibbonBar1.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {CovertToPdfbutton, PdfMerge, SplitPDF, ExtractImageFromPDF})
        Me.RibbonBar2.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {ResizeImage, ImageCompress, ImageRotate, Baidu_OCRText, Baidu_Table, Baidu_VatInvoice, HaiGuanBaoGuandan, HaiGuanShuiDan})
        Me.RibbonBar3.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {SelectFiles, ItemMoveUp, ItemMoveDown, ItemRemove, ReportClear, ButtonItem10})
        ' The file grid: 0 mark (row 0 marks all), 1 icon, 2 name, 3 path, 4 time, 5 result.
        Dim header As New Reporting.Row(), detail As New Reporting.Row()
        For c As Integer = 0 To 5
            Me.Report1.Columns.Add(New Reporting.Column() With {.Width = If(c = 3, 360, If(c < 2, 30, 90))})
            header.Cells.Add(New Reporting.Cell() With {.ReadOnly = c <> 0, .DrawMode = If(c = 0, Reporting.CellDrawMode.CheckBox, Reporting.CellDrawMode.Normal)})
            detail.Cells.Add(New Reporting.Cell() With {.ReadOnly = c <> 0, .DrawMode = If(c = 0, Reporting.CellDrawMode.CheckBox, Reporting.CellDrawMode.Normal)})
        Next
        Me.Report1.HeaderRows.Add(header)
        Me.Report1.DetailRows.Add(detail)
        Me.Report1.ReadOnly = False
        Me.Report1.AllowDrop = True
        Me.Report1.Dock = DockStyle.Fill
        Me.Report1.Name = "Report1"
        Me.Tip.Dock = DockStyle.Bottom
        Me.Tip.Name = "Tip"
        Me.Panel1.Controls.Add(Me.Report1)
        Me.Panel1.Controls.Add(Me.Tip)
        Me.Panel1.Dock = DockStyle.Fill
        ' The options, one a row.
        Me.AddPageCheckBox.Text = "AddPageCheckBox" : Me.AddWaterMarkCheckbox.Text = "AddWaterMarkCheckbox" : Me.OverOldFile.Text = "OverOldFile"
        Me.EachPageSplit.Text = "EachPageSplit" : Me.zidingyiPageSplit.Text = "zidingyiPageSplit" : Me.AutoRotate.Text = "AutoRotate" : Me.RadioButton4.Text = "RadioButton4"
        Me.AddpageSpit.Text = "AddpageSpit" : Me.DelpageSpit.Text = "DelpageSpit"
        Me.EachPageSplit.Checked = True : Me.AutoRotate.Checked = True
        Me.FirstPageValue.Value = 1 : Me.IntegerInput1.Value = 1 : Me.IntegerInput2.Value = 1 : Me.CompressImageSize.Value = 800
        For Each ctl As Control In {FirstPageValue, PageStyle, WaterMarkText, RotaImageAngle, IntegerInput1, IntegerInput2, AddpageSpit, DelpageSpit, ListBoxAdv1}
            ctl.Enabled = False
        Next
        Me.WaterMarkText.ButtonCustom.Visible = True
        Dim split As New FlowLayoutPanel() With {.Dock = DockStyle.Fill}
        split.Controls.AddRange(New Control() {EachPageSplit, zidingyiPageSplit, IntegerInput1, IntegerInput2, AddpageSpit, DelpageSpit, ListBoxAdv1})
        Me.GroupBox1.Controls.Add(split)
        Me.GroupBox1.Height = 230
        Dim rotate As New FlowLayoutPanel() With {.Dock = DockStyle.Fill}
        rotate.Controls.AddRange(New Control() {AutoRotate, RadioButton4, RotaImageAngle})
        Me.GroupBox2.Controls.Add(rotate)
        Me.GroupBox2.Height = 90
        Me.TableLayoutPanel2.ColumnCount = 1
        Me.TableLayoutPanel2.AutoScroll = True
        Me.TableLayoutPanel2.Dock = DockStyle.Right
        Me.TableLayoutPanel2.Width = 270
        For Each ctl As Control In {AddPageCheckBox, FirstPageValue, PageStyle, AddWaterMarkCheckbox, WaterMarkText, GroupBox1, CompressImageSize, GroupBox2, OverOldFile,
                BaiduApikey, BaiduSecretKey, CustomsAkey, CustomsSkey, ListBoxAdv3}
            If TypeOf ctl Is ListBox Then ctl.Height = 60
            ctl.Dock = DockStyle.Fill
            Me.TableLayoutPanel2.Controls.Add(ctl)
        Next
        ' The preview with its rotate buttons.
        Me.ToolBarN1.Items.AddRange(New ToolStripItem() {LeftXuanZhuan, RightXuanZhuan})
        Me.PdfViewer.Dock = DockStyle.Fill
        Me.Panel2.Controls.Add(Me.PdfViewer)
        Me.Panel2.Controls.Add(Me.ToolBarN1)
        Me.Panel2.Dock = DockStyle.Right
        Me.Panel2.Width = 320
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.TableLayoutPanel2)
        Me.Controls.Add(Me.Panel2)
        For Each bar In {RibbonBar3, RibbonBar2, RibbonBar1}
            bar.Dock = DockStyle.Top
            Me.Controls.Add(bar)
        Next
        Me.ClientSize = New Size(1200, 680)
        Me.Name = "FAduitTools_PdfMergeAndSplit"
        Me.ResumeLayout(False)
    End Sub

#Region "Form members"
    ''' <summary>
    ''' Returns the form's IconImageList. The DirectCast throws InvalidCastException when f is not a
    ''' FAduitTools_PdfMergeAndSplit, and the same holds for each getter below.
    ''' </summary>
    Private Shared Function BuildPageIndex(f As Object) As Object
        Return DirectCast(f, FAduitTools_PdfMergeAndSplit).IconImageList
    End Function

    Private Shared Function GetEachPageSplit(f As Object) As Object
        Return DirectCast(f, FAduitTools_PdfMergeAndSplit).EachPageSplit
    End Function

    Private Shared Function GetPdfViewer(f As Object) As Object
        Return DirectCast(f, FAduitTools_PdfMergeAndSplit).PdfViewer
    End Function

    ''' <summary>
    ''' Returns the text box control itself, not a key. The saved key is read by GetBaiduApiKey2
    ''' from the settings.
    ''' </summary>
    Private Shared Function GetBaiduApiKey(f As Object) As Object
        Return DirectCast(f, FAduitTools_PdfMergeAndSplit).BaiduApikey
    End Function

    Private Shared Function GetBaiduSecretKey2(f As Object) As Object
        Return DirectCast(f, FAduitTools_PdfMergeAndSplit).BaiduSecretKey
    End Function

    Private Shared Function GetCustomsAKey(f As Object) As Object
        Return DirectCast(f, FAduitTools_PdfMergeAndSplit).CustomsAkey
    End Function

    Private Shared Function GetCustomsSkey(f As Object) As Object
        Return DirectCast(f, FAduitTools_PdfMergeAndSplit).CustomsSkey
    End Function

    ''' <summary>
    ''' Works on any Form, not only this one.
    ''' </summary>
    Private Shared Sub SetRibbonWindowState(f As Object, state As FormWindowState)
        DirectCast(f, Form).WindowState = state
    End Sub

    Private Shared Sub SetTextBoxText(tb As Object, text As Object)
        DirectCast(tb, Control).Text = CStr(text)
    End Sub

    ''' <summary>
    ''' Checked is bound late, at run time, so any object with a Checked property is accepted. An
    ''' object without one throws MissingMemberException.
    ''' </summary>
    Private Shared Function IsRadioChecked(rb As Object) As Boolean
        Return CBool(rb.Checked)
    End Function

    ''' <summary>
    ''' ShowBookmarks is bound late in the same way as Checked in IsRadioChecked.
    ''' </summary>
    Private Shared Sub SetShowBookmarks(viewer As Object, value As Boolean)
        viewer.ShowBookmarks = value
    End Sub

    ''' <summary>Shows the pdf at path in the preview; other files are not shown.</summary>
    Private Sub ShowPdfByPath(path As String)
        ' LCase makes ".PDF" match as well. A missing file or any other extension returns here and
        ' leaves the current preview as it is.
        If Not File.Exists(path) OrElse LCase(IO.Path.GetExtension(path)) <> ".pdf" Then Return
        ' The current document is held so it can be disposed after the viewer has switched away
        ' from it.
        Dim old As PdfiumViewer.IPdfDocument = PdfViewer.Document
        PdfViewer.Document = LoadPdfDocument(path)
        ' Disposal comes after the assignment, so the viewer is never left pointing at a disposed
        ' document.
        If old IsNot Nothing Then old.Dispose()
    End Sub

    ''' <summary>
    ''' owner must implement IWin32Window, or the DirectCast throws before any dialog opens.
    ''' </summary>
    Private Shared Function ShowMessageDialog(owner As Object, text As Object, caption As Object, buttons As MessageBoxButtons, icon As MessageBoxIcon) As DialogResult
        Return MessageBox.Show(DirectCast(owner, IWin32Window), CStr(text), CStr(caption), buttons, icon)
    End Function

    Private Shared Function ShowMsgBox(text As Object, style As MsgBoxStyle, title As Object) As MsgBoxResult
        Return MsgBox(text, style, title)
    End Function
#End Region

#Region "Settings"
    ''' <summary>
    ''' Each settings getter below takes this instance and reads one saved value from it.
    ''' </summary>
    Private Shared Function GetAppSettings() As My.MySettings
        Return My.Settings
    End Function

    ''' <summary>
    ''' RunMergeInBackground starts work only when this value and GetBaiduSecretKey are both
    ''' non-blank. MergeAndSplitPdfs passes both values to RunBaiduOcr.
    ''' </summary>
    Private Shared Function GetBaiduApiKey2(c As My.MySettings) As String
        Return c.BaiduApiKey
    End Function

    Private Shared Function GetBaiduSecretKey(c As My.MySettings) As String
        Return c.BaiduSecretKey
    End Function

    Private Shared Function GetChinaCustomsAppKey(c As My.MySettings) As String
        Return c.ChinaCustomsAppKey
    End Function

    Private Shared Function GetChinaCustomsSecretKey(c As My.MySettings) As String
        Return c.ChinaCustomsSecretKey
    End Function
#End Region

#Region "Report grid"
    Private Shared Function GetReportRows(rpt As Object) As Object
        Return DirectCast(rpt, Reporting.Report).Rows
    End Function

    Private Shared Function CountRows(rows As Object) As Integer
        Return DirectCast(rows, Reporting.RowCollection).Count
    End Function

    ''' <summary>
    ''' Uses RowCount, while CountRows reads Rows.Count. RunMergeInBackground tests this one for a
    ''' value of 1.
    ''' </summary>
    Private Shared Function GetRowCount(rpt As Object) As Integer
        Return DirectCast(rpt, Reporting.Report).RowCount
    End Function

    Private Shared Function GetReportCell(rpt As Object, row As Integer, col As Integer) As Object
        Return DirectCast(rpt, Reporting.Report).Cell(row, col)
    End Function

    Private Shared Function GetCellValue(cell As Object) As Object
        Return DirectCast(cell, Reporting.Cell).Value
    End Function

    Private Shared Sub SetCellValue2(cell As Object, value As Object)
        DirectCast(cell, Reporting.Cell).Value = value
    End Sub

    ''' <summary>
    ''' ImageFillMode is set late bound, so cell may be any object that has that property.
    ''' </summary>
    Private Shared Sub SetCellImageFillMode(cell As Object, mode As Object)
        cell.ImageFillMode = mode
    End Sub

    ''' <summary>Adds count rows of the band and returns the index of the last one.</summary>
    Private Shared Function AddReportRow(rpt As Object, band As Reporting.Band, count As Integer) As Integer
        Return DirectCast(rpt, Reporting.Report).AddRow(band, count)
    End Function

    ''' <summary>A click on the select-all cell (row 0, column col) gives every row below it that
    ''' cell's state.</summary>
    Private Shared Sub ApplySelectAllToReport(e As Reporting.CellEventArgs, col As Integer, value As Boolean, rpt As Reporting.Report)
        ' Any click other than on row 0 in column col returns without changing a row.
        If e.Cell.RowIndex <> 0 OrElse e.Cell.ColumnIndex <> col Then Return
        ' Starts at 1 so the select-all cell keeps the value it was clicked to. When only row 0
        ' exists, the loop does not run.
        For i As Integer = 1 To rpt.Rows.Count - 1
            rpt.Cell(i, col).Value = value
        Next
        ' The values were set on the cells directly, so the grid is repainted to show them.
        rpt.Invalidate()
    End Sub

    ''' <summary>Moves the current row one place up (True) or down (False); row 0 stays on top.</summary>
    Private Shared Sub MoveReportSelection(up As Boolean, rpt As Reporting.Report)
        ' With no current cell there is no row to move.
        Dim cur As Reporting.Cell = rpt.CurrentCell
        If cur Is Nothing Then Return
        Dim r As Integer = cur.RowIndex
        Dim t As Integer = If(up, r - 1, r + 1)
        ' Example with rows 0 to 3 (Count 4): row 1 moving up gives t = 0 and returns; row 3
        ' moving down gives t = 4 and returns; row 2 moving up swaps with row 1. A current cell on
        ' row 0 never moves.
        If r < 1 OrElse t < 1 OrElse t >= rpt.Rows.Count Then Return
        ' Row r's values are taken before being overwritten, which makes the two SetValues calls a
        ' swap.
        Dim values As Object() = rpt.Rows(r).Values
        rpt.Rows(r).SetValues(rpt.Rows(t).Values)
        rpt.Rows(t).SetValues(values)
        ' The current cell moves with the row and keeps its column, so repeated clicks keep moving
        ' the same row.
        rpt.SetCurrentCell(rpt.Cell(t, cur.ColumnIndex))
        rpt.Invalidate()
    End Sub

    Private Shared Function GetImageListImages(list As Object) As Object
        Return DirectCast(list, ImageList).Images
    End Function

    ''' <summary>The image at index, or Nothing when the list holds no such image.</summary>
    Private Shared Function GetImageAt(images As Object, index As Integer) As Object
        Dim c As ImageList.ImageCollection = DirectCast(images, ImageList.ImageCollection)
        ' An out-of-range index returns Nothing instead of throwing. With 3 images, index 3 or -1
        ' gives Nothing.
        If index < 0 OrElse index >= c.Count Then Return Nothing
        Return c(index)
    End Function
#End Region

#Region "Text and files"
    ''' <summary>
    ''' String.Format throws FormatException when format refers to more arguments than args holds.
    ''' </summary>
    Private Shared Function FormatText(format As Object, ParamArray args As Object()) As String
        Return String.Format(CStr(format), args)
    End Function

    Private Shared Function LowercaseText(text As Object) As String
        Return LCase(CStr(text))
    End Function

    Private Shared Function ConvertToText(value As Object) As String
        Return CStr(value)
    End Function

    ''' <summary>
    ''' CInt throws InvalidCastException on non-numeric text. MergeAndSplitPdfs relies on it for the
    ''' start and end parts of each page range.
    ''' </summary>
    Private Shared Function ConvertToInteger(value As Object) As Integer
        Return CInt(value)
    End Function

    Private Shared Function GetBoxedValue(value As Object) As Object
        Return value
    End Function

    ''' <summary>
    ''' String.Contains compares ordinally and is case-sensitive.
    ''' </summary>
    Private Shared Function TextContains(text As Object, part As Object) As Boolean
        Return CStr(text).Contains(CStr(part))
    End Function

    Private Shared Function TextEquals(a As Object, b As Object) As Boolean
        Return String.Equals(CStr(a), CStr(b))
    End Function

    ''' <summary>
    ''' Nothing, empty text and text of only whitespace all count as blank.
    ''' </summary>
    Private Shared Function IsBlankText(text As Object) As Boolean
        Return String.IsNullOrWhiteSpace(CStr(text))
    End Function

    ''' <summary>
    ''' A limit of -1 returns every part. MergeAndSplitPdfs casts the result to Object() and reads
    ''' parts 0 and 1.
    ''' </summary>
    Private Shared Function SplitText(text As Object, delimiter As Object, limit As Integer, compare As CompareMethod) As Object
        Return Split(CStr(text), CStr(delimiter), limit, compare)
    End Function

    Private Shared Function ConvertListToArray(list As List(Of String)) As String()
        Return list.ToArray()
    End Function

    ''' <summary>
    ''' Append(Object) adds value's ToString text, and nothing for Nothing.
    ''' </summary>
    Private Shared Sub AppendTo(sb As System.Text.StringBuilder, value As Object)
        sb.Append(value)
    End Sub

    ''' <summary>
    ''' Unlike AppendTo, adds a line break after the text, so each OCR heading sits on its own line.
    ''' </summary>
    Private Shared Sub AppendLineTo(sb As System.Text.StringBuilder, value As Object)
        sb.AppendLine(CStr(value))
    End Sub

    Private Shared Function BuilderToText(sb As System.Text.StringBuilder) As String
        Return sb.ToString()
    End Function

    Private Shared Function GetExceptionText(ex As Exception) As String
        Return ex.ToString()
    End Function

    Private Shared Function CombinePath(ParamArray parts As String()) As String
        Return Path.Combine(parts)
    End Function

    Private Shared Function GetFileExtension(filePath As Object) As String
        Return Path.GetExtension(CStr(filePath))
    End Function

    Private Shared Function GetFileStem(filePath As Object) As String
        Return Path.GetFileNameWithoutExtension(CStr(filePath))
    End Function

    Private Shared Function GetDirectoryPath(filePath As Object) As String
        Return Path.GetDirectoryName(CStr(filePath))
    End Function

    Private Shared Function GetFileLastWriteTime(filePath As Object) As Date
        Return File.GetLastWriteTime(CStr(filePath))
    End Function

    ''' <summary>
    ''' Creates the file or overwrites it. The folder must already exist.
    ''' </summary>
    Private Shared Sub WriteTextFile(filePath As String, text As String)
        File.WriteAllText(filePath, text)
    End Sub

    ''' <summary>
    ''' On the .NET Framework this opens the file with the program associated with its type, as in
    ''' the PDF merge handler.
    ''' </summary>
    Private Shared Sub StartProcess(fileName As Object)
        Process.Start(CStr(fileName))
    End Sub

    ''' <summary>
    ''' When wait is True, Shell returns 0 if the program ends within timeout milliseconds.
    ''' Otherwise it returns the program's process ID.
    ''' </summary>
    Private Shared Function RunShellCommand(command As String, style As AppWinStyle, wait As Boolean, timeout As Integer) As Integer
        Return Shell(command, style, wait, timeout)
    End Function

    ''' <summary>Writes the table to the sheet sheetName of the workbook at filePath (the sheet is
    ''' replaced), with the column names as its first row.</summary>
    Private Shared Sub DataTableToExcel(filePath As String, sheetName As String, table As DataTable)
        ' The package cannot save into a missing folder. CreateDirectory does nothing when the
        ' folder already exists.
        Directory.CreateDirectory(Path.GetDirectoryName(filePath))
        Using package As New OfficeOpenXml.ExcelPackage(New FileInfo(filePath))
            ' Removing an existing sheet of that name first leaves the name free for Add.
            If package.Workbook.Worksheets(sheetName) IsNot Nothing Then package.Workbook.Worksheets.Delete(sheetName)
            ' LoadFromDataTable starts at A1, with True putting the column names there and the
            ' rows below them.
            package.Workbook.Worksheets.Add(sheetName).Cells(1, 1).LoadFromDataTable(table, True)
            ' Save writes the whole package back to filePath, so sheets other than sheetName keep
            ' their content.
            package.Save()
        End Using
    End Sub
#End Region

#Region "PDF, images and OCR (Pelrevan.Common)"
    Private Shared Sub SplitPdfEachPage(inFile As String, saveDir As String, tip As Object)
        CPdfMergeAndSplit.EachPagePdfSplit(inFile, saveDir, tip)
    End Sub

    Private Shared Sub RotateImageByAngle(source As String, angle As Integer, target As String)
        CImageResize.RotateImgbyangle(source, angle, target)
    End Sub

    Private Shared Sub RotateImageFromExif(source As String, target As String)
        CImageResize.RotateImageByExif(source, target)
    End Sub

    Private Shared Function CompressImageFile(source As String, target As String, quality As Integer, size As Integer, firstCall As Boolean) As Boolean
        Return CImageResize.CompressImage(source, target, quality, size, firstCall)
    End Function

    Private Shared Function RunBaiduOcr(apiKey As String, secretKey As String, picturePath As String, style As Byte, invoicePath As String) As Object
        Return CBaiduApiOcr.BaiduOcr(apiKey, secretKey, picturePath, style, invoicePath)
    End Function

    Private Shared Function RecognizeCustomsDocument(hostStyle As Byte, appKey As String, secretKey As String, picturePath As String, searchStyle As Integer, oldPath As String) As Object
        ' searchStyle goes to the customs call as text, through CStr.
        Return CChinaCustoms.Recogizeyidaoboshi(hostStyle, appKey, secretKey, picturePath, CStr(searchStyle), oldPath)
    End Function

    Private Shared Function BeginStyleInvoke(worker As MergeWorker, invoiceType As Byte, callback As AsyncCallback, state As Object) As IAsyncResult
        ' BeginInvoke runs the worker on a thread-pool thread and calls callback when it returns.
        ' The form's thread goes on at once.
        Return worker.BeginInvoke(invoiceType, callback, state)
    End Function

    Private Shared Sub OnAsyncCompleted(ar As IAsyncResult)
        ' The worker is recovered from the AsyncResult so EndInvoke can end the call. EndInvoke
        ' rethrows any exception the worker raised, here on the callback's thread.
        DirectCast(DirectCast(ar, System.Runtime.Remoting.Messaging.AsyncResult).AsyncDelegate, MergeWorker).EndInvoke(ar)
    End Sub
#End Region

End Class
