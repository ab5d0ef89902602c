' Fills ribbon galleries with buttons built from files in a processed-data folder and from
' database query results. ListMatchingFiles filters the folder's file names by extension, and
' SetItemAsync turns that result into buttons that all share one glyph. PopulateGalleryAsync
' applies the same special-case filter but picks each button's icon through a name map loaded from
' the database, with fallbacks. BuildButtonsAsync builds buttons straight from query rows. Each of
' the three fillers runs on a thread-pool task and clears the gallery's items before adding new
' ones.
Imports Pelrevan.Word
Imports System.Drawing
Imports System.IO
Imports System.Windows.Forms
Imports AddinExpress.MSO
Imports Pelrevan.Tools
Imports WordAddin

Namespace Global.HelperHost
    Module GalleryModule
        ''' <summary>
        ''' This is the folder every listing below scans. It is computed once, when the module is
        ''' first used, by joining the shared processed path with a looked-up subfolder name.
        ''' </summary>
        Private ImageFolder As Object = Path.Combine(WordAddin.AppGlobals.ProcessedPath, CStr(ResourceLookup.ResourceStrings.BoxInt(81946)))

        ''' <summary>
        ''' Returns the names, without extension, of files in ImageFolder whose lowercased extension
        ''' contains the given text. It returns Nothing when no file matches, so callers must test
        ''' for Nothing rather than for an empty list.
        ''' </summary>
        Public Function ListMatchingFiles(ByVal extension As Object) As List(Of String)
            Dim str As String = CStr(extension)
            Dim src As IEnumerable(Of String)
            ' When the argument equals one specific looked-up extension, a file is also dropped if
            ' its path contains either of two further looked-up strings. The first is compared
            ' case-sensitively and the second against the lowercased path, matching the filter in
            ' PopulateGalleryAsync.
            If str.Equals(ResourceLookup.ResourceStrings.BoxInt(103424)) Then
                src = Directory.GetFiles(CStr(ImageFolder)).Where(Function(n) Path.GetExtension(n).ToLower().Contains(CStr(ResourceLookup.ResourceStrings.BoxInt(103424))) And
                                                                      Not n.Contains(CStr(ResourceLookup.ResourceStrings.BoxInt(138178))) And
                                                                      Not n.ToLower().Contains(CStr(ResourceLookup.ResourceStrings.BoxInt(142694)))).Select(Function(n) Path.GetFileNameWithoutExtension(n))

            Else
                ' Other extensions are matched with Contains on the lowercased extension, so the
                ' argument should be lowercase; for example, "png" matches "a.PNG" while ".PNG"
                ' matches nothing.
                src = Directory.GetFiles(CStr(ImageFolder)).Where(Function(n) Path.GetExtension(n).ToLower().Contains(str)).Select(Function(n) Path.GetFileNameWithoutExtension(n))

            End If
            ' Only Where and Select are deferred, so Count runs the filter over the already-read
            ' file array and ToList runs it a second time to build the result.
            Return If(src.Count > 0, src.ToList(), Nothing)
        End Function

        ''' <summary>
        ''' Rebuilds the gallery with one large button per filtered file, captioned with the file
        ''' name and showing the full path as its screen tip. Any exception is shown in an error
        ''' dialog rather than rethrown, and because the method is Async Sub, callers cannot await
        ''' its completion.
        ''' </summary>
        Public Async Sub PopulateGalleryAsync(ByVal gallery As Object)
            Await Task.Run(
                Sub()
                    Dim iconURL As String
                    Dim caption As String
                    Dim rbb As ADXRibbonButton = Nothing

                    Try
                        Dim imageList As New ImageList()
                        Dim resx As New DataTable()
                        Dim dict As New Dictionary(Of String, String)
                        ' Maps a caption key column to an icon file name. ToDictionary throws on a
                        ' duplicate key, which lands in the Catch before Items.Clear runs, so the
                        ' gallery stays unchanged.
                        dict = CDoSql.QueryDbToDT(CStr(ResourceLookup.ResourceStrings.BoxInt(142508)), 1).AsEnumerable().ToDictionary(
                            Function(x) x.Field(Of String)(CStr(ResourceLookup.ResourceStrings.BoxInt(142672))).ToString(),
                            Function(v) v.Field(Of String)(CStr(ResourceLookup.ResourceStrings.BoxInt(102638))).ToString())
                        With CType(gallery, ADXRibbonGallery)
                            .Items.Clear()
                            Dim itemsPath As IEnumerable(Of String) = Directory.GetFiles(CStr(ImageFolder)).Where(
                                Function(n) Path.GetExtension(n).ToLower().Contains(CStr(ResourceLookup.ResourceStrings.BoxInt(103424))) And
                                    Not n.Contains(CStr(ResourceLookup.ResourceStrings.BoxInt(138178))) And
                                    Not n.ToLower().Contains(CStr(ResourceLookup.ResourceStrings.BoxInt(142694)))).Select(Function(n) n).ToList()
                            For Each d As String In itemsPath
                                rbb = New ADXRibbonButton
                                caption = Path.GetFileNameWithoutExtension(d)
                                With rbb
                                    ' The icon is chosen in three steps: first the mapped file
                                    ' name, if the map has the caption and that file exists in the
                                    ' icon subfolder; then the caption plus a looked-up suffix in
                                    ' the same subfolder; and otherwise one fixed default image
                                    ' under the processed path.
                                    If dict.ContainsKey(caption) AndAlso File.Exists(Path.Combine(WordAddin.AppGlobals.ProcessedPath, CStr(ResourceLookup.ResourceStrings.BoxInt(102638)), dict(caption))) Then
                                        iconURL = Path.Combine(WordAddin.AppGlobals.ProcessedPath, CStr(ResourceLookup.ResourceStrings.BoxInt(102638)), dict(caption))
                                    ElseIf File.Exists(Path.Combine(WordAddin.AppGlobals.ProcessedPath, CStr(ResourceLookup.ResourceStrings.BoxInt(102638)), caption & CStr(ResourceLookup.ResourceStrings.BoxInt(83196)))) Then
                                        iconURL = Path.Combine(WordAddin.AppGlobals.ProcessedPath, CStr(ResourceLookup.ResourceStrings.BoxInt(102638)), caption & CStr(ResourceLookup.ResourceStrings.BoxInt(83196)))
                                    Else
                                        iconURL = Path.Combine(WordAddin.AppGlobals.ProcessedPath, CStr(ResourceLookup.ResourceStrings.BoxInt(142638)))
                                    End If
                                    .Size = ADXRibbonXControlSize.Large
                                    ' Image.FromFile throws if the chosen file cannot be read as
                                    ' an image. That ends the loop in the Catch, leaving only the
                                    ' buttons added before it.
                                    .Glyph = Image.FromFile(iconURL)
                                    .Caption = caption
                                    .ScreenTip = d
                                End With
                                .Items.Add(rbb)
                            Next
                        End With
                    Catch ex As Exception
                        MessageBox.Show(ex.ToString(), CStr(ResourceLookup.ResourceStrings.BoxInt(12134)), MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End Try
                End Sub)
        End Sub

        ''' <summary>
        ''' Builds regular-size buttons from query rows, where each row's file-name column names a
        ''' file under a looked-up subfolder. Unlike PopulateGalleryAsync this method has no Try, so
        ''' a failed query or an unreadable glyph is not caught here.
        ''' </summary>
        Public Async Sub BuildButtonsAsync(ByVal gallery As Object)
            Await Task.Run(
                Sub()
                    Dim iconPath As String
                    Dim src As IEnumerable(Of DataRow) = CDoSql.QueryDbToDT(CStr(ResourceLookup.ResourceStrings.BoxInt(142726)), 1).AsEnumerable().ToList()
                    With CType(gallery, ADXRibbonGallery)
                        .Items.Clear()
                        For Each dataRow As DataRow In src
                            iconPath = Path.Combine(WordAddin.AppGlobals.ProcessedPath, CStr(ResourceLookup.ResourceStrings.BoxInt(63452)), dataRow.Field(Of String)(CStr(ResourceLookup.ResourceStrings.BoxInt(142900))).ToString())
                            ' A name with no hyphen has no caption and is skipped, as a missing
                            ' file is.
                            If File.Exists(iconPath) AndAlso Path.GetFileNameWithoutExtension(iconPath).Contains("-") Then
                                Dim itemControl As New ADXRibbonButton()
                                With itemControl
                                    .Size = ADXRibbonXControlSize.Regular
                                    ' The caption is the text after the first hyphen. For example,
                                    ' "12-Title" gives the caption "Title", and "12" plus the
                                    ' suffix names the glyph.
                                    .Caption = Path.GetFileNameWithoutExtension(iconPath).Split(New Char() {"-"c})(1)
                                    .ScreenTip = iconPath
                                    ' The glyph is loaded from a different looked-up subfolder
                                    ' than the one whose file was checked above.
                                    .Glyph = Image.FromFile(Path.Combine(WordAddin.AppGlobals.ProcessedPath, CStr(ResourceLookup.ResourceStrings.BoxInt(103882)), Path.GetFileNameWithoutExtension(iconPath).Split(New Char() {"-"c})(0) & CStr(ResourceLookup.ResourceStrings.BoxInt(83196))))
                                End With
                                .Items.Add(itemControl)
                            End If
                        Next
                    End With
                End Sub)
        End Sub

        ''' <summary>
        ''' Fills the gallery with one button per name that ListMatchingFiles returns for
        ''' filterText. All buttons share the single image passed in, which must be a Bitmap or the
        ''' cast throws.
        ''' </summary>
        Public Async Sub SetItemAsync(ByVal gallery As Object, ByVal filterText As Object, ByVal glyphImage As Object)
            Await Task.Run(
                Sub()
                    Dim itemPaths As List(Of String)
                    itemPaths = ListMatchingFiles(CStr(filterText))
                    ' When no file matches, the gallery is left as it was rather than cleared.
                    If itemPaths IsNot Nothing Then
                        With CType(gallery, ADXRibbonGallery)
                            .Items.Clear()
                            For Each itemPath As String In itemPaths
                                Dim btn As New ADXRibbonButton()
                                With btn
                                    .Size = ADXRibbonXControlSize.Regular
                                    ' Captions here are bare file names without extension, and,
                                    ' unlike the other two fillers, no screen tip is set.
                                    .Caption = itemPath
                                    .Glyph = CType(glyphImage, Bitmap)
                                End With
                                .Items.Add(btn)
                            Next
                        End With
                    End If
                End Sub)
        End Sub
    End Module
End Namespace
