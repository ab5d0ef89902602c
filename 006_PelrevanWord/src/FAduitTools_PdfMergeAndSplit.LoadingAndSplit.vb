' Lists files in a report grid, gathers dropped files from disk, splits the PDF held in the grid
' and offers to open the results. PopulateReport adds one row per new path and records it in
' CollectedFiles, which keeps a path from being listed twice. GetDroppedFiles turns a drag payload
' into paths and expands folders through getAllFiles. The split handler reads its source from the
' grid at row 1, column 3. For a custom split it takes its page entries from ListBoxAdv1 through
' GetListBoxItems.
Imports Pelrevan.Common
Imports Reporting
Imports System.IO
Partial Public Class FAduitTools_PdfMergeAndSplit
    Inherits DevComponents.DotNetBar.Office2007Form

#Region "加载"
    ''' <summary>
    ''' 加载
    ''' </summary>
    Private Sub PopulateReport(fileNames As String())
        ' A Nothing array adds no rows. A path already in CollectedFiles is skipped, and a path is
        ' recorded only after its row exists, so dropping the same file twice yields one row.
        If fileNames Is Nothing Then Return
        Dim mrfr As Report = CType(GetReport1(Me), Report)
        SetReportReadOnly(mrfr, False)

        For i As Integer = 0 To fileNames.Length - 1

            Dim cellname As String = fileNames(i)
            Dim existname As Boolean = CollectedFiles.Contains(cellname)

            If existname = True Then Continue For

            Dim nameRowIndex As Integer = AddReportRow(mrfr, Band.PageHeader, 1)
            CollectedFiles.Add(cellname)

            ' The row is filled as follows: column 0 holds 1, column 1 a stretched icon, column 3
            ' the full path as editable text, and column 4 the file's last-write time. Column 2 is
            ' left alone.
            SetCellValue2(GetReportCell(mrfr, nameRowIndex, 0), 1)
            SetCellDrawMode(GetReportCell(mrfr, nameRowIndex, 1), CellDrawMode.Rect)
            ' MapFormatCode's result is used as an index into the image list, so the numbers it
            ' returns must stay within that list's bounds.
            SetCellValue2(GetReportCell(mrfr, nameRowIndex, 1), GetImageAt(GetImageListImages(BuildPageIndex(Me)), MapFormatCode(CStr(GetFileExtension(cellname)))))
            SetCellImageFillMode(GetReportCell(mrfr, nameRowIndex, 1), ImageFillMode.Stretch)
            SetCellValue2(GetReportCell(mrfr, nameRowIndex, 3), cellname)
            SetCellTextFormat(GetReportCell(mrfr, nameRowIndex, 3), TextFormat.EditControl)
            SetCellValue2(GetReportCell(mrfr, nameRowIndex, 4), GetFileLastWriteTime(cellname))
        Next

        mrfr = Nothing
    End Sub

    ''' <summary>
    ''' The type is lowercased, then compared against groups of resource strings. The groups map to
    ''' 5, 7 or 8, and any type matching none of them falls to 6.
    ''' </summary>
    Private Function MapFormatCode(pageType As String) As Byte
        Select Case CStr(LowercaseText(pageType))
            Case GetResourceString(83118), GetResourceString(60904), GetResourceString(83132), GetResourceString(83106)
                Return 5
            Case GetResourceString(83144)
                Return 7
            Case GetResourceString(83168), GetResourceString(83182), GetResourceString(83156)
                Return 8
            Case Else
                Return 6
        End Select
    End Function


#End Region

#Region "拖拽"
    ''' <summary>
    ''' A dropped folder contributes every file under it that IsSelectedFile accepts. A dropped file
    ''' is kept only if it exists and its lowercased extension is in AllowedExtensions. Any
    ''' exception is reported in an error box.
    ''' </summary>
    Private Function GetDroppedFiles(e As DragEventArgs) As List(Of String)

        Try

            Dim PathLists As New List(Of String)
            Dim files As Array = e.Data.GetData(DataFormats.FileDrop)
            Dim filelist As New List(Of String)
            For Each item As Object In files
                Dim FileName As String = item.ToString()
                Dim info As New FileInfo(FileName)

                If (info.Attributes And FileAttributes.[Directory]) <> 0 Then


                    filelist = getAllFiles(FileName, filelist)

                    If filelist.Count > 0 Then
                        PathLists.AddRange(filelist)
                    End If
                Else
                    If File.Exists(FileName) AndAlso AllowedExtensions.Contains(Path.GetExtension(FileName).ToLower()) Then
                        PathLists.Add(FileName)
                    End If
                End If

            Next


            Return PathLists

        Catch ex As Exception
            MessageBox.Show(ex.ToString, ResourceLookup.ResourceStrings.BoxInt(12134), MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally

        End Try

    End Function

    ''' <summary>
    ''' The walk is depth-first. It appends the files in this folder that pass IsSelectedFile, then
    ''' recurses into each subfolder with the same list, so every result lands in FilesList. A path
    ''' that is not an existing folder adds nothing.
    ''' </summary>
    Public Function getAllFiles(path As String, ByRef FilesList As List(Of String)) As List(Of String)

        Try

            If Directory.Exists(path) Then
                Dim files As String()

                files = Directory.GetFiles(path).Where(AddressOf IsSelectedFile).ToArray
                FilesList.AddRange(files)
                Dim diritem As String() = Directory.GetDirectories(path)
                For Each di As String In diritem
                    getAllFiles(di, FilesList)
                Next

                Return FilesList
            End If

        Catch ex As Exception
            MessageBox.Show(ex.ToString(), ResourceLookup.ResourceStrings.BoxInt(12134), MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally

        End Try

    End Function


#End Region

#Region "拆分-合并-导出文件到文件夹"

    ''' <summary>
    ''' Although named for merging, this handles the SplitPDF button. On confirmation it splits the
    ''' grid's file into a folder under ProcessedPath. The closing open-folder prompt runs whenever
    ''' no Exit Sub was taken, including after a declined confirmation or a caught exception.
    ''' </summary>
    Private Sub OnMergeButtonClick(sender As Object, e As EventArgs) Handles SplitPDF.Click
        Dim existname As Boolean
        Try
            ' Needs more than one grid row; only the file in row 1, column 3 is split, and only if
            ' its extension contains the expected text.
            If CountRows(GetReportRows(GetReport1(Me))) > 1 AndAlso TextContains(LowercaseText(GetFileExtension(ConvertToText(GetCellValue(GetReportCell(GetReport1(Me), 1, 3))))), GetResourceString(86432)) Then
                If ShowMessageDialog(Me, GetResourceString(86442), GetResourceString(56568), MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                    SetLabelXText(GetTip(Me), GetResourceString(86460))
                    Dim pathfrom As String = CStr(ConvertToText(GetCellValue(GetReportCell(GetReport1(Me), 1, 3))))
                    Dim pathto As String = CStr(CombinePath(WordAddin.AppGlobals.ProcessedPath, GetResourceString(86476)))

                    ' When the radio button is checked, every page is split out. Otherwise the
                    ' split follows the entries in ListBoxAdv1.
                    If IsRadioChecked(GetEachPageSplit(Me)) Then
                        SplitPdfEachPage(pathfrom, pathto, GetTip(Me))
                    Else
                        Dim listallpage As List(Of String) = GetListBoxItems()
                        ' Nothing here means the list box is empty, so an error is shown and the
                        ' handler leaves before the open-folder prompt.
                        If listallpage IsNot Nothing Then
                            CPdfMergeAndSplit.CustomPagepdfsplit(pathfrom, pathto, listallpage, GetTip(Me))
                        Else
                            ShowMessageDialog(Me, GetResourceString(86490), GetResourceString(12134), MessageBoxButtons.OK, MessageBoxIcon.Error)
                            Exit Sub
                        End If
                    End If
                End If
            Else
                ShowMessageDialog(Me, GetResourceString(86524), GetResourceString(12134), MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If
        Catch ex As Exception
            ShowMessageDialog(Me, GetExceptionText(ex), GetResourceString(12134), MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' Finally also runs on Exit Sub, so the status tip is cleared on every path.
            SetLabelXText(GetTip(Me), "")
        End Try

        existname = ShowMessageDialog(Me, GetResourceString(86560), GetResourceString(56568), MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes
        If existname = True Then
            StartProcess(CombinePath(WordAddin.AppGlobals.ProcessedPath, GetResourceString(86476)))
            SetRibbonWindowState(Me, FormWindowState.Minimized)
        End If
    End Sub

    ''' <summary>
    ''' The list box items are copied as strings. An empty box returns Nothing rather than an empty
    ''' list, and the split handler relies on that to detect missing page entries.
    ''' </summary>
    Private Function GetListBoxItems() As List(Of String)

        Dim countnum As Integer = Me.ListBoxAdv1.Items.Count

        If countnum > 0 Then
            Dim listfile As New List(Of String)
            For Each pdffile As String In ListBoxAdv1.Items
                listfile.Add(pdffile)
            Next
            Return listfile

        Else
            Return Nothing
        End If
    End Function

#End Region

#Region "打开文件"

    ''' <summary>
    ''' After a Yes, this runs a shell command built from the file's folder, clears the tip, starts
    ''' the file itself and then minimizes the form. A No leaves everything untouched.
    ''' </summary>
    Private Sub OpenResultFile(filename As String)
        Dim existname As Boolean

        existname = ShowMessageDialog(Me, GetResourceString(86598), GetResourceString(56568), MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes
        If existname = False Then Return

        RunShellCommand(FormatText(GetResourceString(86622), GetDirectoryPath(filename)), AppWinStyle.MinimizedFocus, False, -1)

        SetLabelXText(GetTip(Me), "")

        StartProcess(filename)

        SetRibbonWindowState(Me, FormWindowState.Minimized)

    End Sub
#End Region

End Class
