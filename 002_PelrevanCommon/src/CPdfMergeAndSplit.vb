' Builds PDFs with iTextSharp and transforms existing PDF files, using PdfiumViewer to render
' pages as PNG images. The instance members wrap one Document. The constructor fixes the page
' size, SetBaseFont and Open(stream) prepare the font and the writer, the Add methods append
' content in a font rebuilt on each call, and Close finishes the file. The shared members work
' from file to file: converting by extension, splitting per page or by "start-end" ranges,
' extracting text, rendering pages, merging with optional page numbers and stamping watermarks.
' The split and merge routines import each source page as a template and apply a matrix that
' matches its rotation.
Imports iTextSharp.text
Imports iTextSharp.text.pdf
Imports System.Drawing.Imaging
Imports System.IO

''' <summary>
''' pdf合并，拆分
''' </summary>
''' <remarks></remarks>
Partial Public Class CPdfMergeAndSplit

    ''' <summary>
    ''' Points at the font file under the application folder; Covertopdf uses only its directory, as
    ''' the default output folder.
    ''' </summary>
    Private Shared BasePdfPath As String = Path.Combine(CommonPath.AppPath, "Font\TIMYBd.ttf")

    'iTextSharp字体
    Private FontContent As iTextSharp.text.Font

    ''' <summary>
    ''' Rectangle对象 用于指定页面大小
    ''' </summary>
    ''' <remarks></remarks>
    Private rectpagesize As iTextSharp.text.Rectangle

    ''' <summary>
    ''' document对象 表示现在要进行pdf操作的对象
    ''' </summary>
    ''' <remarks></remarks>
    Private document1 As Document

    ''' <summary>
    ''' BaseFont对象
    ''' </summary>
    ''' <remarks></remarks>
    Private pdfBaseFont As BaseFont

    ''' <summary>
    ''' 设置页面大小 无边距
    ''' </summary>
    ''' <param name="type"></param>
    ''' <remarks></remarks>
    Public Sub New(type As String)
        ' Must run before the Document is built, because the Document takes rectpagesize as its
        ' fixed initial size; a type other than "A4" or "A8" leaves rectpagesize unassigned.
        SetPageSize(type)
        document1 = New Document(rectpagesize)
    End Sub

    ''' <summary>
    ''' 设置页面大小 及页面四边边距 使用 Point(1pt=1/72英寸）为单位
    ''' </summary>
    ''' <param name="type"></param>
    ''' <param name="marginLeft">左边距</param>
    ''' <param name="marginRight">右边距</param>
    ''' <param name="marginTop">上边距</param>
    ''' <param name="marginBottom">下边距</param>
    ''' <remarks></remarks>
    Public Sub New(ByVal type As String, marginLeft As Single, marginRight As Single, marginTop As Single, marginBottom As Single)
        ' Same ordering as the other constructor; the four margins are passed in points straight
        ' to the Document.
        SetPageSize(type)
        document1 = New Document(rectpagesize, marginLeft, marginRight, marginTop, marginBottom)
    End Sub

#Region "设置"

    ''' <summary>
    '''  创建基础字体
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub SetBaseFont(path As String)
        ' Identity-H encoding lets the font address any glyph of a Unicode font such as Chinese
        ' text; it must be called before any Add method, since SetFont builds on pdfBaseFont.
        Me.pdfBaseFont = BaseFont.CreateFont(path, BaseFont.IDENTITY_H, BaseFont.NOT_EMBEDDED)
    End Sub

    ''' <summary>
    ''' 设置字体大小
    ''' </summary>
    ''' <param name="size"></param>
    ''' <remarks></remarks>
    Public Sub SetFont(size As Single)
        ' Wraps the shared base font at the requested size; called at the start of every
        ' text-adding method.
        FontContent = New Font(Me.pdfBaseFont, size)
    End Sub

    ''' <summary>
    ''' 设置页面大小 'A4 A8
    ''' </summary>
    ''' <param name="type"></param>
    ''' <remarks></remarks>
    Public Sub SetPageSize(type As String)
        'A4 A8
        Select Case type.Trim
            ' Only these two names are recognised, after trimming spaces; matching is
            ' case-sensitive.
            Case "A4"
                rectpagesize = PageSize.A4
            Case "A8"
                rectpagesize = PageSize.A8
        End Select
    End Sub

    ''' <summary>
    ''' 设置获取PdfWriter实例
    ''' </summary>
    ''' <param name="os">接收对象 文件流，Document对象</param>
    ''' <remarks></remarks>
    Public Sub GetInstance(ByVal os As Stream)
        ' Binds a writer to document1 so that later Add calls are written to the stream; it has to
        ' happen before document1.Open.
        PdfWriter.GetInstance(document1, os)
    End Sub

    ''' <summary>
    ''' 打开文档
    ''' </summary>
    ''' <param name="os"></param>
    ''' <remarks></remarks>
    Public Sub Open(ByVal os As Stream)
        ' The writer is attached first because iText needs a listener registered before the
        ' document is opened.
        GetInstance(os)
        document1.Open()
    End Sub


    ''' <summary>
    ''' 关闭文档
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub Close()
        ' Closing flushes the remaining pages to the stream given to Open; content added after
        ' this is not written.
        document1.Close()
    End Sub

    ''' <summary>
    ''' 添加文本
    ''' </summary>
    ''' <param name="content">文本</param>
    ''' <param name="fontsize">字体大小</param>
    ''' <remarks></remarks>
    Public Sub AddParagraph(content As String, fontsize As Single)
        ' The font is rebuilt on each call, so each paragraph can use its own size.
        SetFont(fontsize)
        Dim para = New Paragraph(content, FontContent)
        document1.Add(para)
    End Sub

    ''' <summary>
    ''' Extended variant: alignment is always applied, while a zero for spacing or leading means the
    ''' Paragraph default is kept.
    ''' </summary>
    Public Sub AddParagraph(content As String, fontsize As Single, Alignment As Integer, SpacingAfter As Single,
         SpacingBefore As Single, MultipliedLeading As Single)
        SetFont(fontsize)
        Dim para = New Paragraph(content, FontContent)
        para.Alignment = Alignment
        If SpacingAfter <> 0 Then
            para.SpacingAfter = SpacingAfter
        End If
        If SpacingBefore <> 0 Then
            para.SpacingBefore = SpacingBefore
        End If
        If MultipliedLeading <> 0 Then
            para.MultipliedLeading = MultipliedLeading
        End If
        document1.Add(para)
    End Sub

    ''' <summary>
    ''' 添加图片
    ''' </summary>
    ''' <param name="path">路径</param>
    ''' <param name="newWidth"></param>
    ''' <param name="newHeight"></param>
    ''' <param name="Alignment">图片对齐方式，具体参照ENUM Alignment</param>
    ''' <remarks></remarks>
    Public Sub AddImage(path As String, Alignment As Integer, newWidth As Single, newHeight As Single)
        ' Loads the image from a file path or URL through iTextSharp, not System.Drawing.
        Dim imgpath = Image.GetInstance(path)
        imgpath.Alignment = Alignment
        ' A non-zero width forces both dimensions exactly, ignoring aspect ratio; newHeight is
        ' used as given even when zero.
        If newWidth <> 0 Then
            imgpath.ScaleAbsolute(newWidth, newHeight)
        Else
            ' With no size given, an image wider than the A4 width of 595 pt is scaled to the
            ' current page width with its aspect ratio kept, e.g. 1190×842 on A4 becomes 595×421;
            ' narrower images stay at natural size.
            If imgpath.Width > PageSize.A4.Width Then
                imgpath.ScaleAbsolute(rectpagesize.Width, rectpagesize.Width * imgpath.Height / imgpath.Width)
            End If
        End If

        document1.Add(imgpath)
    End Sub

    ''' <summary>
    ''' 添加超链接
    ''' </summary>
    ''' <param name="Content"></param>
    ''' <param name="FontSize"></param>
    ''' <param name="Reference"></param>
    ''' <remarks></remarks>
    Public Sub AddAnchorReference(Content As String, FontSize As Single, Reference As String)
        ' Produces clickable text whose target is the Reference string, typically a URL or a
        ' "#name" jump.
        SetFont(FontSize)
        Dim anchor As New Anchor(Content, FontContent)
        anchor.Reference = Reference
        document1.Add(anchor)
    End Sub

    ''' <summary>
    ''' 添加书签，为对应的页码跳转
    ''' </summary>
    ''' <param name="Content"></param>
    ''' <param name="FontSize"></param>
    ''' <param name="Name"></param>
    ''' <remarks></remarks>
    Public Sub AddAnchorName(Content As String, FontSize As Single, Name As String)
        ' Setting Name marks this text as a named destination that a "#Name" reference in the same
        ' document can jump to.
        SetFont(FontSize)
        Dim anchor As New Anchor(Content, FontContent)
        anchor.Name = Name
        document1.Add(anchor)
    End Sub

#End Region

    ''' <summary>
    ''' 按最后修改时间对文件排序
    ''' </summary>
    ''' <param name="arr">文件列表</param>
    ''' <remarks></remarks>
    Public Shared Sub BubbleSort(arr As FileInfo())
        ' Exchange sort into ascending LastWriteTime, oldest first: on each pass i, every later
        ' element that is older than arr(i) is swapped in, so arr(i) ends as the oldest of the
        ' rest; an empty array skips both loops.
        For i As Integer = 0 To arr.Length - 1
            ' Starting j at i compares an element with itself, which gives 0 and never swaps.
            For j As Integer = i To arr.Length - 1
                If DateTime.Compare(arr(i).LastWriteTime, arr(j).LastWriteTime) > 0 Then
                    Dim temp As FileInfo = arr(i)
                    arr(i) = arr(j)
                    arr(j) = temp
                End If
            Next
        Next
    End Sub

#Region "拆分、转换、合并"
    ''' <summary>
    ''' 将word、excel、pdf、图片等格式转换为pdf格式
    ''' </summary>
    ''' <param name="FilePath">源文件路径</param>
    ''' <param name="OutFilePath">输出文件路径，为空时输出到默认目录</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Async Function Covertopdf(ByVal FilePath As String, Optional OutFilePath As String = Nothing) As Task(Of Boolean)
        ' The conversion runs on a pool thread. True is returned whenever no exception
        ' escapes; ImageToPdf shows its own errors and then rethrows them.
        Await Task.Run(Sub()
                           ' OutFilePath is captured by the lambda and replaced here, e.g.
                           ' "report.docx" becomes "report.pdf" in the font file's folder.
                           If OutFilePath Is Nothing Then
                               OutFilePath = Path.Combine(Path.GetDirectoryName(BasePdfPath), Path.GetFileNameWithoutExtension(FilePath) & ".pdf")
                           End If
                           ' Lower-casing lets ".PDF" or ".DOCX" match; any other extension,
                           ' including none, falls through to the image branch.
                           Dim ext As String = Path.GetExtension(FilePath).ToLower
                           Select Case ext
                               Case ".doc", ".docx"
                                   WordToPdf(FilePath, OutFilePath)
                               Case ".xls", ".xlsx"
                                   ExcelToPdf(FilePath, OutFilePath)
                               Case ".pdf"
                                   ' A PDF source is only copied to the output path, overwriting
                                   ' any existing file.
                                   PdfTopdf(FilePath, OutFilePath)
                               Case Else
                                   ImageToPdf(FilePath, OutFilePath)
                           End Select
                       End Sub)
        Return True
    End Function

    ''' <summary>
    ''' 将Images格式文件转换为pdf文件，Jpg、png、tif、bmp  注意：大小一定要小于A4纸，即像素为 1660*1200
    ''' </summary>
    ''' <param name="ImagePath">需要导入的图片路径</param>
    ''' <param name="OutFilePath">生成的pdf文件路径（pdf后缀）</param>
    ''' <remarks></remarks>
    Public Shared Sub ImageToPdf(ImagePath As String, OutFilePath As String)
        ' A4 with 25 pt margins on every side; the image is placed within this area.
        Dim doc As New Document(PageSize.A4, 25, 25, 25, 25)
        Try
            ' The FileStream is handed to the writer, and closing the document in Finally also
            ' closes it.
            PdfWriter.GetInstance(doc, New FileStream(OutFilePath, FileMode.Create, FileAccess.ReadWrite))
            doc.Open()
            ' An empty path leaves the opened document without an image; Finally still closes it.
            If String.IsNullOrEmpty(ImagePath) Then Exit Sub
            Dim img = Image.GetInstance(ImagePath)
            ' ScaleToFit keeps aspect ratio inside 570×817 pt; e.g. a 1200×900 image is wider than
            ' 570, so its factor is min(570/1200, 817/900) = 0.475, giving 570×427.5.
            If img.Height > PageSize.A4.Height - 25 Then
                img.ScaleToFit(PageSize.A4.Width - 25, PageSize.A4.Height - 25)
            Else
                If img.Width > PageSize.A4.Width - 25 Then
                    img.ScaleToFit(PageSize.A4.Width - 25, PageSize.A4.Height - 25)
                End If
            End If
            img.Alignment = 5
            doc.NewPage()
            doc.Add(img)
        Catch ex As Exception
            ' The error is shown to the user and then rethrown, so Covertopdf's task faults
            ' instead of returning True.
            MsgBox(ex.ToString, MsgBoxStyle.Information, "Err")
            Throw
        Finally
            doc.Close()
        End Try
    End Sub

    '''<summary>
    '''将Pdf格式文件转换为Pdf文件
    '''</summary>
    '''<param name="PdfPath">源PDF路径</param>
    '''<param name="OutFilePath">自己定义的PDF路径</param>
    '''<remarks></remarks>
    Public Shared Sub PdfTopdf(PdfPath As String, OutFilePath As String)
        File.Copy(PdfPath, OutFilePath, True)
    End Sub

    ''' <summary>
    ''' Pdf按单页拆分源文件，拆分到保存到临时目录，用于上传。并获取原始页码。前台用获取的原始页码，调用下面的Pdf单页拆分处理程序处理，避免重复操作
    ''' </summary>
    ''' <param name="inFile">  源文件名 </param>
    ''' <param name="SaveTempdir">保存目录 </param>
    ''' <remarks></remarks>
    Public Shared Sub EachPagePdfSplit(ByVal inFile As String, SaveTempdir As String, TipObject As Object)
        Dim reader As PdfReader = Nothing
        Dim fileExtension As String
        Dim pageCount, Rotation As Integer
        Dim PdfFileName As String
        Dim i, j As Integer
        Dim doc As Document
        Dim writer As PdfWriter
        Dim dc As PdfContentByte
        Dim page As PdfImportedPage

        ' Variable i tracks the next source page to import, while j counts output files.
        reader = New PdfReader(inFile)
        i = 1
        pageCount = reader.NumberOfPages
        PdfFileName = String.Empty
        fileExtension = Path.GetFileNameWithoutExtension(inFile)
        For j = 1 To pageCount
            ' The new document starts at the rotated size of page i, which at this point equals j,
            ' so the single page is not squeezed to a default size.
            doc = New Document(reader.GetPageSizeWithRotation(i))
            ' Output name is "loop" + source name without extension + page number, e.g.
            ' "loopreport3.pdf" for page 3 of report.pdf; an existing file of that name is deleted
            ' first.
            PdfFileName = Path.Combine(SaveTempdir, String.Format("loop{0}{1}.pdf", fileExtension, j))
            If File.Exists(PdfFileName) Then
                File.Delete(PdfFileName)
            End If

            writer = PdfWriter.GetInstance(doc, New FileStream(PdfFileName, FileMode.Create))
            doc.Open()
            dc = writer.DirectContent
            ' TipObject is late-bound; any object with a settable Text property, such as a label,
            ' receives the "page j/total" progress.
            TipObject.Text = String.Format("页码 {0}/{1}", j, pageCount)
            ' Because i already equals j on entry, this loop runs exactly once per output file and
            ' imports only page j.
            While i < j + 1
                ' SetPageSize affects the next page, so it must come before NewPage.
                doc.SetPageSize(reader.GetPageSizeWithRotation(i))
                doc.NewPage()
                page = writer.GetImportedPage(reader, i)
                Rotation = reader.GetPageRotation(i)
                ' A page with /Rotate 90 is drawn through the matrix (0,-1,1,0) shifted up by the
                ' rotated height, which turns it upright on the rotated-size page; 270 uses the
                ' mirror matrix shifted right by the width, and every other value is copied
                ' unchanged.
                If Rotation = 90 Then
                    dc.AddTemplate(page, 0, -1, 1, 0, 0, reader.GetPageSizeWithRotation(i).Height)
                ElseIf Rotation = 270 Then
                    dc.AddTemplate(page, 0, 1, -1, 0, reader.GetPageSizeWithRotation(i).Width, 0)
                Else
                    dc.AddTemplate(page, 1, 0, 0, 1, 0, 0)
                End If
                i += 1
            End While
            doc.Close()
        Next
        ' The reader stays open until all files are written, because each imported page reads from
        ' it.
        reader.Close()
        reader = Nothing
    End Sub

    ''' <summary>
    ''' 按自定义页码拆分PDF文件
    ''' </summary>
    ''' <param name="InFile">  源文件 </param>
    ''' <param name="SaveTempdir">保存文件目录 </param>
    ''' <param name="CustomSplitlist">拆分列表</param>
    ''' <remarks></remarks>
    Public Shared Sub CustomPagepdfsplit(ByVal InFile As String, SaveTempdir As String, CustomSplitlist As List(Of String), TipObject As Object)
        Dim reader As PdfReader = Nothing
        Dim PdfFileName As String
        Dim fs As FileStream = Nothing
        Dim j, k As Integer
        Dim i As Integer = 0
        Try

            ' Each entry of CustomSplitlist must be "start-end" with 1-based page numbers; a
            ' missing end or non-numeric part throws and lands in the Catch.
            reader = New PdfReader(InFile)
            For Each numberOfPages As String In CustomSplitlist
                i += 1
                ' For "3-5", j = 3 and k = 5, giving a file named source + "f-3-5.pdf" with pages
                ' 3, 4 and 5.
                j = CInt(Split(numberOfPages, "-", , CompareMethod.Binary)(0))
                k = CInt(Split(numberOfPages, "-", , CompareMethod.Binary)(1))
                ' Progress counts ranges, not pages: the third of four entries shows "3/4".
                TipObject.Text = String.Format("页码 {0}/{1}", i, CustomSplitlist.Count)
                PdfFileName = Path.Combine(SaveTempdir, $"{Path.GetFileNameWithoutExtension(InFile)}f-{j}-{k}.pdf")
                If File.Exists(PdfFileName) Then File.Delete(PdfFileName)
                ' The document opens at the first page's rotated size; each following page sets
                ' its own size before NewPage.
                Dim doc = New Document(reader.GetPageSizeWithRotation(j))
                fs = New FileStream(PdfFileName, FileMode.Create)
                Dim writer = PdfWriter.GetInstance(doc, fs)

                doc.Open()
                Dim Rotation As Integer
                Dim dc = writer.DirectContent
                ' When start exceeds end, no page is imported for that entry.
                While j <= k
                    doc.SetPageSize(reader.GetPageSizeWithRotation(j))
                    doc.NewPage()
                    Dim page As PdfImportedPage = writer.GetImportedPage(reader, j)
                    Rotation = reader.GetPageRotation(j)
                    ' Same rotation handling as EachPagePdfSplit: 90 and 270 get matching rotation
                    ' matrices and other values are copied unchanged.
                    If Rotation = 90 OrElse Rotation = 270 Then
                        If Rotation = 90 Then
                            dc.AddTemplate(page, 0, -1, 1, 0, 0, reader.GetPageSizeWithRotation(j).Height)
                        End If

                        If Rotation = 270 Then
                            dc.AddTemplate(page, 0, 1, -1, 0, reader.GetPageSizeWithRotation(j).Width, 0)
                        End If
                    Else
                        dc.AddTemplate(page, 1, 0, 0, 1, 0, 0)
                    End If

                    j += 1
                End While
                ' Closing the document also writes the trailer of this output file before the next
                ' range begins.
                doc.Close()
            Next

            reader.Close()
            reader = Nothing
        Catch ex As Exception
            ' Errors are shown in a message box and not rethrown, so the caller cannot tell
            ' whether every range was written.
            MsgBox(ex.Message.ToString)
        Finally
            ' Only the stream of the last range is held in fs; the Finally closes it and the
            ' reader when an exception interrupted the work.
            If fs IsNot Nothing Then fs.Close()
            If reader IsNot Nothing Then reader.Close()
        End Try
    End Sub

    ' Check To see if the object is an image object and if so, convert it to Image 
    Private Shared Function IsImage(img As Object, File As Object) As Boolean
        Dim bi As System.Drawing.Bitmap
        Dim pdfImage As iTextSharp.text.pdf.parser.PdfImageObject

        ' Cast the object to an Image Object
        pdfImage = CType(img, iTextSharp.text.pdf.parser.ImageRenderInfo).GetImage()

        ' GetDrawingImage decodes the PDF image stream into a System.Drawing image; the Using
        ' disposes it on every path.
        Using imgl As System.Drawing.Image = pdfImage.GetDrawingImage()
            ' Test to Ensure the Object is Actually an Image
            If imgl IsNot Nothing Then

                ' Create new stream and save to Image.tiff (tiff Format)
                Using ms As MemoryStream = New MemoryStream()
                    imgl.Save(ms, ImageFormat.Tiff)

                    ' Set Bitmap object to the Image
                    bi = New System.Drawing.Bitmap(imgl)

                    ' Save the image to an Image file Physically
                    bi.Save(File)
                    ' Returns True once a decoded image was written to File; a null decode returns
                    ' False and writes nothing.
                    Return True
                End Using
            End If
        End Using

        Return False
    End Function

    ''' <summary>
    ''' 将PDF文档内容提取到TXT文件(注意测试时长)
    ''' </summary>
    ''' <param name="pdfFile">Pdf路径</param>
    ''' <param name="SaveFilename">保存文件</param>
    ''' <param name="PageList">起始页码-截止页码 定格式字符串集合</param>
    ''' <remarks></remarks>
    Public Shared Function ExtractTextPdf(ByVal pdfFile As String, SaveFilename As String, MyObject As Object, PageList As List(Of String))
        ' Every page from every range is appended into one StringBuilder and written at the end,
        ' so the output file is created only after all parsing succeeds.
        Dim s, e As Integer
        Dim reader As New PdfReader(pdfFile)
        Dim fileExtension As String = Path.GetFileNameWithoutExtension(pdfFile)
        Dim sb As New System.Text.StringBuilder
        Dim originalCount As Integer = reader.NumberOfPages
        Dim index As Integer
        Try
        For Each page As String In PageList
            ' Both ends are clamped to the page count: on a 6-page file, "3-10" reads pages 3 to
            ' 6, and "8-9" becomes 6 to 6.
            s = Math.Min(CInt(Split(page, "-")(0)), originalCount)
            e = Math.Min(CInt(Split(page, "-")(1)), originalCount)
            index += 1
            For i As Integer = s To e
                ' Progress is per range: every page of the second of three ranges shows "2/3".
                MyObject.Text = String.Format("页码 {0}/{1}", index, PageList.Count)
                Dim strategy As iTextSharp.text.pdf.parser.ITextExtractionStrategy
                ' A fresh strategy per page keeps text from one page from mixing into the next;
                ' text is appended with no separator between pages.
                strategy = New iTextSharp.text.pdf.parser.SimpleTextExtractionStrategy()
                sb.Append(iTextSharp.text.pdf.parser.PdfTextExtractor.GetTextFromPage(reader, i, strategy))
            Next
        Next

        Finally
            ' The reader is closed even when a range string is malformed, and in that case the
            ' file write below is skipped.
            reader.Close()
        End Try
        File.WriteAllText(SaveFilename, sb.ToString())
    End Function

    ''' <summary>
    '''  pdf转图片 多个页面生成多张图片
    ''' </summary>
    ''' <param name="pdfPath">pdf文件路径</param>
    ''' <param name="outdir">输出目录，转换的图片保存目录</param>
    ''' <param name="StartPage">开始页码</param>
    ''' <param name="EndPage">结束页码</param>
    ''' <remarks></remarks>
    Public Shared Function PDFToImage(pdfPath As String, outdir As String, StartPage As Integer, EndPage As Integer) As List(Of String)
        Dim PdfDoc As PdfiumViewer.PdfDocument = Nothing
        Try
            ' This handle only reads the page count and sizes; each page is rendered by
            ' RenderPdfPage, which loads the file again.
            PdfDoc = PdfiumViewer.PdfDocument.Load(pdfPath)
            Dim PageCount = PdfDoc.PageCount
            Dim PageSizes = PdfDoc.PageSizes
            ' Only the end page is clamped; StartPage is used as given and is treated as 1-based
            ' below.
            EndPage = Math.Min(EndPage, PageCount)
            Dim ImgSize As System.Drawing.Size
            Dim ImgPdfPath As String
            Dim ImagePaths As New List(Of String)

            For i = StartPage To EndPage
                ImgSize = New System.Drawing.Size()
                ' Pixel size equals the page size in points, cast to integers, e.g. a 595×842 pt
                ' page yields a 595×842 image.
                ImgSize.Height = CInt(PageSizes(i - 1).Height)
                ImgSize.Width = CInt(PageSizes(i - 1).Width)
                ' Files are named by page number only, so converting two PDFs into the same folder
                ' overwrites matching pages.
                ImgPdfPath = Path.Combine(outdir, "Page_" & i & ".png")
                While File.Exists(ImgPdfPath)
                    File.Delete(ImgPdfPath)
                End While
                RenderPdfPage(pdfPath, i, ImgSize, ImgPdfPath)
                ImagePaths.Add(ImgPdfPath)
            Next

            Return ImagePaths
        Catch ex As Exception
            ' An exception is reported in a message box, and the function then returns Nothing
            ' rather than a list.
            MsgBox(ex.ToString, MsgBoxStyle.Information, "Err")
        Finally
            If PdfDoc IsNot Nothing Then PdfDoc.Dispose()
        End Try
    End Function

    ''' <summary>
    ''' Loads the PDF, renders one page and saves it as PNG, disposing the document, stream and
    ''' image in reverse order.
    ''' </summary>
    Private Shared Sub RenderPdfPage(pdfPath As Object, PageNo As Integer, ImgSize As System.Drawing.Size, outputFilePath As Object, Optional dpi As Integer = 800)
        ' Load a PDF document using the PdfDocument class
        Using document = PdfiumViewer.PdfDocument.Load(CStr(pdfPath))
            Using out As New FileStream(CStr(outputFilePath), FileMode.Create)
                Using pageImage As System.Drawing.Image = RenderPageImage(PageNo, ImgSize, document, dpi)
                    pageImage.Save(out, ImageFormat.Png)
                End Using

            End Using
        End Using
    End Sub

    Private Shared Function RenderPageImage(PageNo As Integer, ImgSize As System.Drawing.Size, document As Object, dpi As Integer) As System.Drawing.Image
        ' Converts the 1-based page number to Pdfium's 0-based index; annotations are drawn
        ' together with the page content.
        Return DirectCast(document, PdfiumViewer.PdfDocument).Render(PageNo - 1, ImgSize.Width, ImgSize.Height, dpi, dpi, PdfiumViewer.PdfRenderFlags.Annotations)
    End Function

#End Region


    ''' <summary>
    ''' 合并 Pdf 文件
    ''' </summary>
    ''' <param name="pdfFileLst">需要合并的pdf文件路径列表</param>
    ''' <param name="outMergeFile">合并的目标文件</param>
    ''' <param name="AddPage">是否添加页码</param>
    ''' <param name="FirstPage">起始页码</param> 
    ''' <param name="PageStyle">添加页码的样式</param>   
    Public Shared Async Function MergePDFFiles(ByVal pdfFileLst As List(Of String), ByVal outMergeFile As String, AddPage As Boolean, FirstPage As Integer, Optional PageStyle As Byte = 0) As Task
        Await Task.Run(Sub()
                           Dim reader As PdfReader = Nothing
                           ' The 1660×1000 size applies only until the first SetPageSize below;
                           ' every merged page then takes its source page's size.
                           Dim pageRect As New iTextSharp.text.Rectangle(1660, 1000)
                           Dim doc As New Document(pageRect)
                           Dim fs As New FileStream(outMergeFile, FileMode.Create)
                           Try
                           Dim writer As PdfWriter = PdfWriter.GetInstance(doc, fs)
                           doc.Open()
                           Dim dc As PdfContentByte = writer.DirectContent
                           ' TotalPage starts at FirstPage − 1 and gets every file's page count
                           ' added, so it equals the last printed page number.
                           Dim TotalPage As Integer = FirstPage - 1
                           Dim PageText As String = Nothing
                           If AddPage Then
                               Select Case PageStyle
                                   Case 0
                                       PageText = String.Format("", "")
                                   Case 1
                                       PageText = String.Format("", "", "")
                                   Case 2
                                       PageText = String.Format("", "", "")
                                   Case 3
                                       PageText = String.Format("页码 {0}/{1}", "", "")
                               End Select
                           End If
                           ' A first pass opens every file only to count pages when numbering is
                           ' on; with FirstPage 5 and files of 3 and 4 pages, TotalPage becomes
                           ' 11.
                           If AddPage Then
                               For i As Integer = 0 To pdfFileLst.Count - 1
                                   reader = New PdfReader(pdfFileLst(i))
                                   TotalPage += reader.NumberOfPages
                                   reader.Close()
                                   reader = Nothing
                               Next
                           End If
                           For i As Integer = 0 To pdfFileLst.Count - 1
                               reader = New PdfReader(pdfFileLst(i))
                               For j As Integer = 1 To reader.NumberOfPages
                                   ' The page size is set before NewPage, so the new page matches
                                   ' the source page's rotated size.
                                   doc.SetPageSize(reader.GetPageSizeWithRotation(j))
                                   doc.NewPage()
                                   Dim page As PdfImportedPage = writer.GetImportedPage(reader, j)
                                   Dim PageHeight As Single = reader.GetPageSizeWithRotation(j).Height
                                   Dim PageWidth As Single = reader.GetPageSizeWithRotation(j).Width
                                   Dim Rotation As Integer = reader.GetPageRotation(j)
                                   ' Each rotation gets a matrix that maps the page upright into
                                   ' the rotated-size page: 180 flips both axes and moves it back
                                   ' by width and height; any value other than 0, 90, 180 or 270
                                   ' stops the merge.
                                   Select Case Rotation
                                       Case 0
                                           dc.AddTemplate(page, 1, 0, 0, 1, 0, 0)
                                       Case 90
                                           dc.AddTemplate(page, 0, -1, 1, 0, 0, PageHeight)
                                       Case 180
                                           dc.AddTemplate(page, -1, 0, 0, -1, PageWidth, PageHeight)
                                       Case 270
                                           dc.AddTemplate(page, 0, 1, -1, 0, PageWidth, 0)
                                       Case Else
                                           Throw New InvalidOperationException(String.Format("Invalid page rotation value: {0}", Rotation))
                                   End Select
                                   If AddPage Then
                                       Dim bf As BaseFont = BaseFont.CreateFont("", BaseFont.IDENTITY_H, BaseFont.NOT_EMBEDDED)
                                       Dim pageFont As New Font(bf, 9)
                                       ' The shown number is FirstPage + writer.PageNumber − 1;
                                       ' writer.PageNumber counts output pages from 1, so with
                                       ' FirstPage 5 the pages print 5 to 11 against the total 11.
                                       Dim pagePhrase As New Phrase(PageText.Replace("", CStr(FirstPage + writer.PageNumber - 1)).Replace("", CStr(TotalPage)), pageFont)
                                       ' The number is centred horizontally at the document's
                                       ' bottom margin line in 9 pt type.
                                       ColumnText.ShowTextAligned(writer.DirectContent, Element.ALIGN_CENTER, pagePhrase, doc.PageSize.Width / 2, doc.Bottom, 0)
                                   End If
                               Next
                               ' FreeReader writes out and releases what the writer holds from
                               ' this reader, so it must run before the reader is closed.
                               writer.FreeReader(reader)
                               reader.Close()
                               reader = Nothing
                           Next
                           doc.Close()
                           Finally
                               ' The file stream is closed even on failure, together with any
                               ' reader left open in the middle of a file.
                               fs.Close()
                               If reader IsNot Nothing Then reader.Close()
                           End Try
                       End Sub)

    End Function

    ''' <summary>
    ''' 源文件添加水印图片
    ''' </summary>
    ''' <param name="inputfilepath">源文件</param>
    ''' <param name="outputfilepath">输出</param>
    ''' <param name="PicPath">水印图片路径</param>
    Public Shared Async Function AddPicWaterMark(inputfilepath As String, outputfilepath As String, PicPath As String) As Task
        Await Task.Run(Sub()
                           ' Runs the picture watermark routine on a pool thread, so the caller
                           ' can await it without blocking.
                           AddPicWaterMarkToFile(inputfilepath, outputfilepath, PicPath)
                       End Sub)
    End Function

    ''' <summary>
    ''' 源文件添加水印文字
    ''' </summary>
    ''' <param name="inputfilepath">源文件</param>
    ''' <param name="outputfilepath">输出</param>
    ''' <param name="waterMarkName">水印文字</param>
    Public Shared Async Function AddTextWaterMark(ByVal inputfilepath As String, outputfilepath As String, ByVal waterMarkName As String) As Task
        Await Task.Run(Sub()
                           Dim reader As PdfReader = Nothing
                           Dim stamper As PdfStamper = Nothing
                           Try
                               reader = New PdfReader(inputfilepath)
                               ' The stamper copies the source to the output stream, and whatever
                               ' is drawn on the over-content appears above the original page
                               ' content.
                               stamper = New PdfStamper(reader, New FileStream(outputfilepath, FileMode.Create))
                               ' Total is the page count plus one, so the loop from 1 to total − 1
                               ' covers every page exactly once.
                               Dim total As Integer = reader.NumberOfPages + 1
                               Dim psize As iTextSharp.text.Rectangle
                               Dim width, height As Single
                               Dim content As PdfContentByte
                               Dim bf As BaseFont = BaseFont.CreateFont("", BaseFont.IDENTITY_H, BaseFont.EMBEDDED)
                               ' A single graphics state with 50% fill opacity is reused for every
                               ' page.
                               Dim gs As New PdfGState()
                               For i As Integer = 1 To total - 1
                                   psize = reader.GetPageSize(i)
                                   width = psize.Width
                                   height = psize.Height
                                   content = stamper.GetOverContent(i)
                                   gs.FillOpacity = 0.5F
                                   content.SetGState(gs)
                                   content.SetGrayFill(0.5F)
                                   content.BeginText()
                                   content.SetColorFill(BaseColor.GRAY)
                                   content.SetFontAndSize(bf, 30)
                                   ' The text is 30 pt gray, centred at a point 50 pt left of and
                                   ' below the page centre and rotated 55 degrees; the size comes
                                   ' from GetPageSize, which ignores page rotation.
                                   content.ShowTextAligned(Element.ALIGN_CENTER, waterMarkName, width / 2 - 50, height / 2 - 50, 55)
                                   content.EndText()
                               Next
                           Catch ex As Exception
                               Throw ex
                           Finally
                               ' The stamper closes first, because writing its output still reads
                               ' from the open reader; the reader closes afterwards.
                               If stamper IsNot Nothing Then stamper.Close()
                               If reader IsNot Nothing Then reader.Close()
                           End Try
                       End Sub)
    End Function

End Class
