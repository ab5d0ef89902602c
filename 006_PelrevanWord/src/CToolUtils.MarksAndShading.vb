' Shared Word-ribbon helpers that act on the active Word window, selection or document: they
' toggle formatting marks, add or strip a trailing ‰ in numeric table cells, paint or reset the
' page background, and clear highlighting and shading. Edits to selection or document text are
' wrapped in a named custom undo record, so each runs as one undo step. One helper opens or binds
' a Word or Excel file and finds its main window handle. Another keeps a delimited list in the
' add-in's settings in sync with a ComboBox.
Imports WordAddin
Imports System.Runtime.CompilerServices
Imports System.Windows.Forms
Imports Microsoft.Office.Core
Imports MSWord = Microsoft.Office.Interop.Word
Imports Excel = Microsoft.Office.Interop.Excel

Partial Public Class CToolUtils
    ''' <summary>
    ''' 展开隐藏
    ''' </summary>
    ''' <param name="ShowOrHide"></param>
    ''' <param name="ShowBookMark"></param>
    <MethodImpl(MethodImplOptions.NoInlining)>
    Public Shared Sub ShowFormatBiaoji(ByVal ShowOrHide As Boolean, ByVal ShowBookMark As Boolean)
        ' Every flag is set on the view of the active window, so only that window changes.
        With CType(WordApplication.ActiveWindow.View, MSWord.View)
            .ShowAll = ShowOrHide
            Dim ShowBook As Boolean = ShowBookMark
            ' Bookmarks follow ShowOrHide only when ShowBookMark is True; otherwise they are
            ' always hidden.
            If ShowBook Then
                .ShowBookmarks = ShowOrHide
            Else
                .ShowBookmarks = False
            End If
            .ShowSpaces = ShowOrHide
            .ShowHyphens = ShowOrHide
            .ShowHiddenText = ShowOrHide
            .ShowObjectAnchors = ShowOrHide
            .ShowTabs = ShowOrHide
            .ShowOptionalBreaks = ShowOrHide
            ' Paragraph marks stay visible and text boundaries stay hidden, whatever ShowOrHide
            ' is.
            .ShowParagraphs = True
            .ShowTextBoundaries = False
            .ShowXMLMarkup = CInt(ShowOrHide)
        End With
    End Sub

    ''' <summary>
    ''' 添加或删除‰
    ''' </summary>
    ''' <param name="AddOrDelete"></param>
    <MethodImpl(MethodImplOptions.NoInlining)>
    Public Shared Sub AddOrDeletebaifenhao(ByVal AddOrDelete As Boolean)

        Dim App As MSWord.Application = CType(WordApplication, MSWord.Application)

        Dim IsTable, ShowOrHide, NoBfh, IsNum As Boolean
        Dim CellText As String
        ' The method does nothing unless the selection is inside a table.
        IsTable = CBool(App.Selection.Information(MSWord.WdInformation.wdWithInTable))
        If IsTable Then
            ' Groups every cell edit into one undo step; EndCustomRecord below closes it.
            App.UndoRecord.StartCustomRecord("添加或删除‰")
            ShowOrHide = AddOrDelete
            '添加每个格内.
            If ShowOrHide Then
                For Each Cell As MSWord.Cell In App.Selection.Cells
                    ' A cell whose last character is already ‰ is skipped, so running the add
                    ' twice does not double the sign.
                    NoBfh = Not Cell.Range.Characters.Last.Text.Equals("‰")
                    If NoBfh Then
                        ' The cell text must be numeric after ReplaceHideChar before the sign is
                        ' appended. For example, "12.5" gets ‰ while "abc" is left alone.
                        IsNum = IsNumeric(CStringUtils.ReplaceHideChar(Cell.Range.Text))
                        If IsNum Then
                            Cell.Range.Characters.Last.InsertAfter("‰")
                        End If
                    End If
                Next
            Else
                For Each Cell As MSWord.Cell In App.Selection.Cells
                    ' Removes Word's end-of-cell marker (CR followed by Chr(7)) so the text can be
                    ' tested and written back.
                    CellText = CStringUtils.ReplaceHideChar(Cell.Range.Text).Replace(vbCr & Chr(7), "")
                    ' Example: "12.5‰" contains the sign and "12.5" is numeric, so the cell
                    ' becomes "12.5". "abc‰" fails the numeric test and is unchanged.
                    If CellText.Contains("‰") AndAlso IsNumeric(CellText.Replace("‰", "")) Then
                        Cell.Range.Text = CellText.Replace("‰", "")
                    End If
                Next
            End If
            App.UndoRecord.EndCustomRecord()
        End If
        App = Nothing
    End Sub

    ''' <summary>
    ''' 添加或清除页面背景.
    ''' </summary>
    ''' <param name="SetOrUndo"></param>
    ''' <param name="Color"></param>
    <MethodImpl(MethodImplOptions.NoInlining)>
    Public Shared Sub HuyanPageBackground(ByVal SetOrUndo As Boolean, ByVal Color As Integer)
        Try
            Dim CurDoc As MSWord.Document = WordApplication.ActiveDocument
            ' The fill is made visible before its colour is set; undo paints it white rather than
            ' removing it.
            CurDoc.Background.Fill.Visible = MsoTriState.msoTrue
            If SetOrUndo Then
                CurDoc.Background.Fill.ForeColor.RGB = Color
            Else
                CurDoc.Background.Fill.ForeColor.RGB = RGB(255, 255, 255)
            End If
            ' Solid() applies the fore colour as a plain fill, and DisplayBackgrounds makes it
            ' show in the window's view.
            CurDoc.Background.Fill.Solid()
            CurDoc.ActiveWindow.View.DisplayBackgrounds = True
            CurDoc = Nothing
        Catch ex As Exception
            MessageBox.Show(ex.ToString(), "错误", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
        End Try
    End Sub

    ''' <summary>
    ''' 清除所有底纹.
    ''' </summary>
    <MethodImpl(MethodImplOptions.NoInlining)>
    Public Shared Sub ClearAllShading()
        Dim CurApp As MSWord.Application = CType(WordApplication, MSWord.Application)
        Dim IsIP As Boolean
        Dim totallRg As MSWord.Range
        ' A bare insertion point means nothing is selected, so the whole document range is cleared
        ' instead.
        IsIP = CurApp.Selection.Type = MSWord.WdSelectionType.wdSelectionIP
        '没有选中内容时处理整个文档.
        If IsIP Then
            totallRg = CurApp.ActiveDocument.Range()
        Else
            totallRg = CurApp.Selection.Range
        End If
        CurApp.UndoRecord.StartCustomRecord("清除所有底纹")
        With totallRg
            ' Highlight, character shading, range shading and paragraph shading are each reset
            ' separately.
            .HighlightColorIndex = MSWord.WdColorIndex.wdNoHighlight
            With .Font.Shading
                .Texture = MSWord.WdTextureIndex.wdTextureNone
                .ForegroundPatternColor = MSWord.WdColor.wdColorAutomatic
                .BackgroundPatternColor = MSWord.WdColor.wdColorAutomatic
            End With
            With .Shading
                .ForegroundPatternColor = MSWord.WdColor.wdColorAutomatic
                .BackgroundPatternColor = MSWord.WdColor.wdColorAutomatic
            End With
            With .ParagraphFormat.Shading
                .Texture = MSWord.WdTextureIndex.wdTextureNone
                .ForegroundPatternColor = MSWord.WdColor.wdColorAutomatic
                .BackgroundPatternColor = MSWord.WdColor.wdColorAutomatic
            End With
        End With
        ' Also resets the default highlight colour to none.
        CurApp.Options.DefaultHighlightColorIndex = MSWord.WdColorIndex.wdNoHighlight
        CurApp.UndoRecord.EndCustomRecord()
        CurApp = Nothing
    End Sub

    ''' <summary>
    ''' 获得关联文件的主窗口句柄.
    ''' </summary>
    ''' <param name="ExcelOrWord">true为Excel文件,false为Word文件.</param>
    ''' <param name="FilePath">打开文件路径.目前测试wps,office都无法打开文档状态的文件,虽然能打开,但是,句柄与最先打开文件一样的,因此会导致更换不同文档出现错误.</param>
    ''' <returns></returns>
    <MethodImpl(MethodImplOptions.NoInlining)>
    Public Shared Function GetFileHwdMain(ByVal ExcelOrWord As Boolean, ByVal FilePath As String) As Pelrevan.Tools.CFilehWnd.WindowInfo
        Try
            Dim curInfo = New Pelrevan.Tools.CFilehWnd.WindowInfo
            '设置要查找的窗口名称
            Dim mywindowname As String
            ' XLMAIN and OpusApp are the top-level window class names of Excel and Word, used for
            ' the window search on older versions.
            If ExcelOrWord Then

                mywindowname = "XLMAIN"
            Else
                mywindowname = "OpusApp"
            End If
            Dim o As Object = Nothing
            ' An already-open file is bound through GetObject instead of being opened again.
            If Pelrevan.Common.CToolUtils.isOpened(FilePath) Then
                o = CType(GetObject(FilePath), Excel.Workbook)

            Else
                ' The Word status bar shows progress while the file opens and is cleared
                ' afterwards.
                WordApplication.StatusBar = "正在打开文件..." & FilePath

                If ExcelOrWord Then
                    Dim TExcelObj As Excel.Workbook = o
                    ' A new visible Excel instance is created with alerts and link-update prompts
                    ' off, and the workbook is opened without updating links.
                    Dim TExcelApp As Excel.Application = New Excel.ApplicationClass
                    With TExcelApp
                        .Visible = True
                        .DisplayAlerts = False
                        .AskToUpdateLinks = False
                    End With
                    TExcelObj = TExcelApp.Workbooks.Open(FilePath, False)
                    o = TExcelObj

                Else
                    Dim TWordObj As MSWord.Document = CType(CObj(o), MSWord.Document)
                    ' The document is opened in a new Word instance, separate from the host
                    ' application.
                    Dim TWordApp As MSWord.Application = New MSWord.ApplicationClass
                    ' Shown as the Excel one is, so the user can close it.
                    TWordApp.Visible = True
                    o = TWordApp.Documents.Open(FilePath)
                End If

                WordApplication.StatusBar = ""
            End If

            ' From version 15.0 the handle is read directly from the first window of the opened
            ' object. Example: "16.0" gives 16 ≥ 15, so the Hwnd path is taken.
            If CDbl(o.Application.Version) >= 15.0 Then
                curInfo.hWnd = CInt(CObj(o.Windows(1)).Hwnd)
            Else
                ' Older versions search desktop windows of the matching class for the file name.
                ' The first window whose title contains the processed path is taken; if none
                ' matches, Find returns the type's default.
                Dim relistMain As List(Of Pelrevan.Tools.CFilehWnd.WindowInfo) = Pelrevan.Tools.CFilehWnd.GetAllDesktopWindows(GetFileNameOnly(FilePath), mywindowname)
                curInfo = relistMain.Find(Function(x)
                                              If CType(x, Pelrevan.Tools.CFilehWnd.WindowInfo).szWindowName.Contains(Pelrevan.Word.CToolUtils.FixedNewLineAndString(FilePath)) Then
                                                  Return True
                                              Else
                                                  Return False
                                              End If
                                          End Function)
            End If


            ' The opened or bound workbook or document is returned with the handle, so the caller
            ' can use it.
            curInfo.MyFileObject = o
            Return curInfo
        Catch ex As Exception
            MessageBox.Show(ex.ToString(), "错误", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally

        End Try
    End Function

    ''' <summary>
    ''' 添加或删除数据到下拉列表.
    ''' </summary>
    ''' <param name="combox">将文本添加到的combobox控件.</param>
    ''' <param name="SetItemName">设置项目的名称.</param>
    ''' <param name="NewItem">添加的文本内容.</param>
    ''' <param name="SplitStr">分隔符,默认为"|".</param>
    <MethodImpl(MethodImplOptions.NoInlining)>
    Public Shared Sub AddandSaveComBoxStr(ByVal combox As ComboBox, ByVal SetItemName As String, ByVal NewItem As String, Optional ByVal SplitStr As String = "|")
        Dim sp As List(Of String)
        ' The stored setting holds the items as one string joined by SplitStr.
        sp = Split(CStr(GetAppSettings().GetAppSettings(SetItemName)), SplitStr).ToList
        ' An item already in the list is ignored, and neither the settings nor the ComboBox
        ' change.
        Dim flag1 As Boolean = Not sp.Contains(NewItem)
        If flag1 Then
            '没有的则添加到.
            sp.Add(NewItem)
            ' Example: setting "a|b" with NewItem "c" is saved as "a|b|c". The ComboBox is
            ' refilled with a, b, c and its text is set to "c".
            GetAppSettings().SetAppSettings(SetItemName, Join(sp.ToArray, SplitStr))
            GetAppSettings().Save()
            With combox
                .Items.Clear()
                For Each i In sp
                    .Items.Add(i)
                Next
                .Text = NewItem
            End With
        End If
    End Sub
End Class
