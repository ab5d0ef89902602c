' Shrinks, fits, re-encodes and rotates image files on disk with System.Drawing. Each shared
' method reads a source path and writes a result path in the source's own format. CompressImage
' and OnlyCompressImage retry by calling themselves with quality lowered by 10 while the written
' file is over a limit in kilobytes. Every retry re-reads the original file, so each attempt
' starts from the original pixels, not from the previous output. resizeImage and OnlyCompressImage
' run on the thread pool and report failure by faulting their Task, CompressImage returns False
' when saving fails, and the rotation methods show the exception and rethrow it.
Imports System.Drawing.Imaging
Imports System.IO

Public Class CImageResize
    ''' <summary>
    ''' 获取图片编码信息
    ''' </summary>
    ''' <param name="c"></param>
    ''' <returns></returns>
    Private Shared Function gci(ByVal c As Object) As ImageCodecInfo
        ' Compares each codec's FormatID with the Guid of the ImageFormat passed in c and returns
        ' the first match, or Nothing when none matches; c must be an ImageFormat or the
        ' DirectCast throws.
        Dim ImageEncoders As ImageCodecInfo()
        ImageEncoders = ImageCodecInfo.GetImageDecoders()
        For Each ImageEncoder As ImageCodecInfo In ImageEncoders
            If ImageEncoder.FormatID = DirectCast(c, ImageFormat).Guid Then
                Return ImageEncoder
            End If
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' 压缩图片
    ''' </summary>
    ''' <param name="sFile">原始图片地址</param>
    ''' <param name="dFile">压缩后保存图片地址</param>
    ''' <param name="flag">压缩质量（数字越小压缩率越高）1-100</param>
    ''' <param name="size">压缩后图片的最大大小</param>
    ''' <param name="sfsc">是否是第一次调用</param>
    ''' <returns></returns>
    Public Shared Function CompressImage(sFile As String, dFile As String, Optional flag As Integer = 90,
                                         Optional size As Integer = 500, Optional sfsc As Boolean = True) As Boolean
        ' 如果是第一次调用，原始图像大小小于要压缩的大小，则直接复制文件，并且返回true
        Dim fileinfo = New FileInfo(sFile)
        ' The shortcut applies only on the outermost call. size is in kilobytes, so the default
        ' 500 copies any file under 512000 bytes unchanged, overwriting dFile.
        If sfsc = True AndAlso fileinfo.Length < size * 1024 Then
            fileinfo.CopyTo(dFile, True)
            Return True
        End If

        ' Recursive calls reach here too, which discards the previous, too-large attempt before
        ' encoding again.
        If File.Exists(dFile) Then
            File.Delete(dFile)
        End If

        ' Loading and drawing sit outside the Try, so a failure here propagates to the caller
        ' instead of returning False.
        Dim iSource As Image = Image.FromFile(sFile)
        Dim tFormat = iSource.RawFormat

        ' The canvas is half the source size. Assigning the Double quotient to Integer rounds
        ' halves to even, so a width of 4001 gives 2000.
        Dim dHeight As Integer = iSource.Height / 2
        Dim dWidth As Integer = iSource.Width / 2

        Dim sW = 0, sH = 0
        ' 按比例缩放
        Dim tem_size = New Size(iSource.Width, iSource.Height)
        ' Worked example: 4000x3000 gives dWidth 2000 and dHeight 1500. 4000*1500 is not greater
        ' than 4000*2000, so the Else branch sets sH to 1500 and sW to 4000*1500/3000 = 2000, and
        ' the picture fills the whole canvas. Rounding can leave a one-pixel strip of the
        ' WhiteSmoke background.
        If tem_size.Width > dHeight OrElse tem_size.Width > dWidth Then
            If tem_size.Width * dHeight > tem_size.Width * dWidth Then
                sW = dWidth
                sH = (dWidth * tem_size.Height) / tem_size.Width
            Else
                sH = dHeight
                sW = (tem_size.Width * dHeight) / tem_size.Height
            End If
        Else
            sW = tem_size.Width
            sH = tem_size.Height
        End If

        'ResizeImage解决了尺寸压缩，用codec算法压缩图片质量，但是还要循环，用递归实现
        Dim ob As Bitmap = New Bitmap(dWidth, dHeight)
        Dim g As Graphics = Graphics.FromImage(ob)

        g.Clear(Color.WhiteSmoke)
        g.CompositingQuality = Drawing2D.CompositingQuality.HighQuality
        g.SmoothingMode = Drawing2D.SmoothingMode.HighQuality
        g.InterpolationMode = Drawing2D.InterpolationMode.HighQualityBicubic

        ' The whole source rectangle is scaled into a destination rectangle centred on the canvas.
        g.DrawImage(iSource, New Rectangle((dWidth - sW) / 2, (dHeight - sH) / 2, sW, sH), 0, 0, iSource.Width,
                    iSource.Height, GraphicsUnit.Pixel)
        g.Dispose()

        Dim parameters As EncoderParameters = New EncoderParameters()
        ' flag is passed as a one-element Long array and fills the single slot that the
        ' parameterless EncoderParameters provides.
        Dim qualityParam = New EncoderParameter(Drawing.Imaging.Encoder.Quality, New Long() {flag})

        parameters.Param(0) = qualityParam
        Try
            Dim resArr = ImageCodecInfo.GetImageEncoders()
            Dim res As ImageCodecInfo = Nothing
            For i As Integer = 0 To resArr.Length - 1
                ' This takes the encoder of the source file's format, so the output keeps that
                ' format and the quality setting applies where the format has one (JPEG).
                If resArr(i).FormatID.Equals(tFormat.Guid) Then
                    res = resArr(i)
                    Exit For
                End If
            Next

            If Not res Is Nothing Then

                ' Each level halves the original again, so only the quality changes between
                ' attempts. With flag 90 the file is written at 90, 80 … 10. If it is still too
                ' big at 10, flag becomes 0 and the innermost call rewrites it with the format's
                ' default settings, with no further size check.
                ob.Save(dFile, res, parameters)
                Dim fileinfoPass = New FileInfo(dFile)
                If fileinfoPass.Length > 1024 * size Then
                    flag -= 10

                    If flag > 0 Then
                        ' The nested result is ignored and this call still returns True. This
                        ' level's bitmaps are disposed in Finally only after the nested call
                        ' returns.
                        CompressImage(sFile, dFile, flag, size, False)
                    Else
                        ob.Save(dFile, tFormat)
                    End If
                End If
            Else
                ob.Save(dFile, tFormat)
            End If

            Return True
        Catch ex As Exception
            ' Only failures inside the Try, such as the save or the encoder lookup, come here and
            ' turn into False.
            MsgBox(
                String.Format("压缩失败！", sFile),
                MsgBoxStyle.Critical,
                "提示")

            Return False
        Finally
            iSource.Dispose()
            ob.Dispose()
        End Try
    End Function

    ''' <summary>
    ''' 根据传入比例缩放图片
    ''' </summary>
    ''' <param name="ImagePath"></param>
    ''' <param name="size"></param>
    ''' <param name="SavePath"></param>
    ''' <returns></returns>
    Public Shared Async Function resizeImage(ImagePath As String, size As Size, SavePath As String) As Task
        ' The scale factor is the smaller of the two ratios, so the result fits inside size, keeps
        ' its aspect ratio and may enlarge a small image. Example: 4000x3000 into 800x800 gives ow
        ' 0.2 and oh 0.267, so o is 0.2 and the output is 800x600.
        Await Task.Run(Sub()
                           Dim Img As Image = Image.FromFile(ImagePath)
                           Dim tFormat = Img.RawFormat

                           Dim bmp As New Bitmap(Img)
                           Dim bw As Integer = bmp.Width
                           Dim bh As Integer = bmp.Height
                           Dim o As Single = 0
                           Dim ow As Single = 0
                           Dim oh As Single = 0

                           ow = size.Width / CSng(bw)
                           oh = size.Height / CSng(bh)
                           If (oh < ow) Then
                               o = oh
                           Else
                               o = ow
                           End If
                           Dim ww = CInt(bw * o)
                           Dim hh = CInt(bh * o)
                           Dim ob As Bitmap = New Bitmap(ww, hh)
                           Dim g As Graphics = Graphics.FromImage(ob)
                           g.InterpolationMode = Drawing2D.InterpolationMode.HighQualityBicubic

                           g.DrawImage(bmp, 0, 0, ww, hh)
                           g.Dispose()
                           ' The source objects are disposed before the save, which releases the
                           ' lock Image.FromFile holds on the file, so SavePath may equal
                           ' ImagePath.
                           bmp.Dispose()
                           Img.Dispose()

                           Dim newImg As Image = ob
                           newImg.Save(SavePath, tFormat)
                           newImg.Dispose()
                       End Sub)
    End Function

    ''' <summary>
    ''' 仅按质量压缩图片
    ''' </summary>
    ''' <param name="sFile">原始图片地址</param>
    ''' <param name="dFile">压缩后保存图片地址</param>
    ''' <param name="quality">压缩质量</param>
    ''' <param name="Size">压缩后图片的最大大小</param>
    ''' <returns></returns>
    Public Shared Async Function OnlyCompressImage(sFile As String, dFile As String, quality As Integer, Size As Integer) As Task
        ' Only encoder quality changes here, never pixel size. Each retry reopens sFile and
        ' encodes the original at a quality 10 lower. Once quality reaches 0 or less the retries
        ' stop and leave the last file, even if it is still over Size kilobytes.
        Await Task.Run(Sub()
                           Dim bmp As Bitmap = Nothing
                           Try
                               bmp = New Bitmap(sFile)
                               Dim codec As ImageCodecInfo = CImageResize.gci(bmp.RawFormat)
                               Dim myEncoder As Drawing.Imaging.Encoder = Drawing.Imaging.Encoder.Quality
                               Dim parameters As EncoderParameters = New EncoderParameters(1)
                               Dim qualityParam As EncoderParameter = New EncoderParameter(myEncoder, CLng(quality))
                               parameters.Param(0) = qualityParam
                               Dim format As ImageFormat = bmp.RawFormat
                               bmp.Save(dFile, codec, parameters)
                               Dim fileinfoPass As FileInfo = New FileInfo(dFile)
                               If fileinfoPass.Length > 1024 * Size Then
                                   quality -= 10
                                   If quality > 0 Then
                                       ' Wait blocks this pool thread until the nested task ends.
                                       ' A failure there is shown by the nested catch, then
                                       ' arrives here wrapped in an AggregateException, so this
                                       ' level's catch shows it again before passing it on.
                                       OnlyCompressImage(sFile, dFile, quality, Size).Wait()
                                   End If
                               End If
                           Catch ex As Exception
                               ' The error is shown and then rethrown, so the returned Task
                               ' faults.
                               MsgBox(ex.ToString(), MsgBoxStyle.Information, "提示")
                               Throw
                           Finally
                               If bmp IsNot Nothing Then
                                   bmp.Dispose()
                               End If
                           End Try
                       End Sub)
    End Function

    ''' <summary>
    ''' 按Exif方向信息旋转图片
    ''' </summary>
    ''' <param name="sFile">原图</param>
    ''' <param name="dfile">转后图</param>
    Public Shared Sub RotateImageByExif(sFile As String, dfile As String)
        Dim iSource As Image
        Try
            ' sFile stays open until Finally, so the save cannot write to the same path as sFile.
            iSource = Image.FromFile(sFile)
            Dim tFormat = iSource.RawFormat
            Dim propItems() As PropertyItem = iSource.PropertyItems
            Dim byOrientation As Byte = 0     '方向
            '旋转片
            Dim items() As PropertyItem
            ' 0x112 is the EXIF Orientation tag. Only its first entry is used, and only the first
            ' byte of its value is read.
            items = propItems.Where(Function(x) x.Id = &H112).ToArray()

            If items.Length > 0 Then
                byOrientation = items(0).Value(0)
                ' Orientation is reset to 1, meaning normal, before the pixels are turned, so
                ' viewers that honour the tag do not rotate the saved image a second time.
                items(0).Value(0) = 1
                iSource.SetPropertyItem(items(0))
                ' Values 2 to 8 map to the EXIF flips and rotations, and RotateFlip turns
                ' clockwise. A value of 1 or any other value leaves the pixels as they are. An
                ' image without the tag is simply saved again in its format.
                Select Case byOrientation
                    Case 2
                        iSource.RotateFlip(RotateFlipType.RotateNoneFlipX)
                    Case 3
                        iSource.RotateFlip(RotateFlipType.Rotate180FlipNone)
                    Case 4
                        iSource.RotateFlip(RotateFlipType.Rotate180FlipX)
                    Case 5
                        iSource.RotateFlip(RotateFlipType.Rotate90FlipX)
                    Case 6
                        iSource.RotateFlip(RotateFlipType.Rotate90FlipNone)
                    Case 7
                        iSource.RotateFlip(RotateFlipType.Rotate270FlipX)
                    Case 8
                        iSource.RotateFlip(RotateFlipType.Rotate270FlipNone)
                End Select

                ' 0xA002 and 0xA003 are the EXIF pixel width and height. They are rewritten after
                ' the turn, so a 4000x3000 image with orientation 6 ends with 3000 and 4000, each
                ' stored as the four bytes from BitConverter.
                For Each item In propItems
                    If item.Id = &HA002 Then
                        item.Value = BitConverter.GetBytes(iSource.Width)
                        iSource.SetPropertyItem(item)
                    ElseIf item.Id = &HA003 Then
                        item.Value = BitConverter.GetBytes(iSource.Height)
                        iSource.SetPropertyItem(item)
                    End If
                Next
            End If

            iSource.Save(dfile, tFormat)
        Catch ex As Exception
            MsgBox(ex.ToString(), MsgBoxStyle.Information, "提示")
            Throw
        Finally
            If iSource IsNot Nothing Then
                iSource.Dispose()
            End If
        End Try


    End Sub

    ''' <summary>
    ''' Rotates by angle degrees, clockwise because GDI+ y points down, about the image centre. The
    ''' canvas is white and sized to the rotated bounds, so no corner is cut off, and the output
    ''' keeps the source format.
    ''' </summary>
    Public Shared Sub RotateImgbyangle(sFile As String, angle As Single, dfile As String)
        Dim srcImg As Image
        Try
            srcImg = Image.FromFile(sFile)
            Dim tFormat = srcImg.RawFormat
            Dim imgWidth As Integer = srcImg.Width
            Dim imgHeight As Integer = srcImg.Height
            Dim matrix As System.Drawing.Drawing2D.Matrix = New System.Drawing.Drawing2D.Matrix
            matrix.RotateAt(angle, New PointF(imgWidth / 2, imgHeight / 2),
                            System.Drawing.Drawing2D.MatrixOrder.Append)
            Dim path As System.Drawing.Drawing2D.GraphicsPath = New System.Drawing.Drawing2D.GraphicsPath
            path.AddRectangle(New RectangleF(0.0F, 0.0F, imgWidth, imgHeight))
            ' The canvas size comes from the bounds of the source rectangle after rotation. For
            ' 100x100 at 45 degrees that is about 141.4, which gives a 141x141 canvas.
            Dim journalRect1 As RectangleF = path.GetBounds(matrix)
            matrix.Dispose()
            Dim dstImg As Bitmap = New Bitmap(CInt(journalRect1.Width), CInt(journalRect1.Height))
            Dim g As Graphics = Graphics.FromImage(dstImg)
            g.Clear(Color.White)
            g.InterpolationMode = Drawing2D.InterpolationMode.Bilinear
            g.SmoothingMode = Drawing2D.SmoothingMode.HighQuality
            'Set the rotation point to the center in matrix coordinate space.
            Dim p As Point = New Point(CInt(journalRect1.Width - imgWidth) / 2, CInt(journalRect1.Height - imgHeight) / 2)
            Dim rectDest As Rectangle = New Rectangle(p.X, p.Y, imgWidth, imgHeight)
            Dim center As Point = New Point(CInt(rectDest.X + rectDest.Width / 2),
                                            CInt(rectDest.Y + rectDest.Height / 2))
            g.TranslateTransform(center.X, center.Y)
            '将绘画的框架旋转到新的图像尺寸。
            g.RotateTransform(angle)
            '然后移动框架回左上角，就像它在加载图像之前一样。
            g.TranslateTransform(-center.X, -center.Y)
            '将图像绘制到graphics对象，图像偏移额外的偏移量。
            g.DrawImage(srcImg, rectDest)
            '重置graphisc对象的转换变换，否则必须创建一个新的转换（画布）
            g.ResetTransform()
            g.Save()
            g.Dispose()
            path.Dispose()

            ' srcImg is still open at this point, so dfile has to be a different path from sFile.
            dstImg.Save(dfile, tFormat)
            dstImg.Dispose()
        Catch ex As Exception
            MsgBox(ex.ToString(), MsgBoxStyle.Information, "提示")
            Throw
        Finally
            If srcImg IsNot Nothing Then
                srcImg.Dispose()
            End If
        End Try


    End Sub

End Class
