' Serves an Office add-in with helpers for Excel names, Word bookmarks and window focus. SetArea
' gathers qualifying names from a template sheet, re-creates them on a source sheet at the same
' addresses, puts comments on each range's corner cells, and can then call SetNumberFormat, which
' applies the same name filter. Word helpers work on the active document of the add-in's shared
' Word application. WindowsMostTop uses Win32 calls to raise a window, while BackCursorWindowHwnd
' returns the handle of the window under the mouse pointer.
Imports Microsoft.Office.Core
Imports Microsoft.Office.Interop
Imports System.Drawing
Imports System.Windows.Forms

Partial Public Class CToolUtils

    ''' <summary>
    ''' 将模板工作表上的自定义名称复制到源工作表
    ''' </summary>
    ''' <param name="MySoruceSheet"></param>
    ''' <param name="MyTemplateSheet"></param>
    Public Shared Function SetArea(ByVal MySoruceSheet As Excel.Worksheet, ByVal MyTemplateSheet As Excel.Worksheet, Optional NumberFormatStr As String = Nothing) As Integer
        ' Counts the names placed on the source sheet; this count is the function's return value.
        Dim RowIndex As Integer

        ' Maps each name's text after "!" to its A1 address on the template, such as "$B$3:$D$7".
        Dim DicComment As Dictionary(Of String, String)

        Dim MyXm As Excel.Name
        Dim MyRange As Excel.Range
        Dim MyCell As Excel.Range

        DicComment = New Dictionary(Of String, String)

        With MyTemplateSheet
            For Each MyXm In .Names
                ' Keeps names containing "79886" whose value does not contain "79898";
                ' Split("!"c)(1) requires a sheet-scoped name such as "Sheet1!Total".
                If MyXm.Name.Contains("79886") AndAlso Not MyXm.Value.ToLower.Contains("79898") Then
                    '产生Key
                    DicComment.Add(MyXm.Name.Split("!"c)(1), MyXm.RefersToRange.Address(, , Excel.XlReferenceStyle.xlA1))
                End If
            Next
        End With

        With MySoruceSheet

            For Each n As KeyValuePair(Of String, String) In DicComment

                If Not Pelrevan.Common.CToolUtils.IsExcelNameExist(MySoruceSheet, n.Key, True) Then
                    ' Creates a hidden name (third argument False) at the template's address on
                    ' this sheet, such as "='Sheet2'!$B$3:$D$7".
                    MyXm = .Names.Add(n.Key, String.Format("='{0}'!{1}", .Name, n.Value), False)
                Else
                    ' When the name already exists, it is re-pointed rather than added again.
                    MyXm = .Names.Item(n.Key)
                    MyXm.RefersTo = String.Format("='{0}'!{1}", .Name, n.Value)
                End If

                RowIndex += 1

                MyRange = MyXm.RefersToRange

                ' Marks the first and last cells with a comment, such as B3 and D7; for a one-cell
                ' range the second check finds the comment already added.
                MyCell = MyRange.Cells.Item(1)
                If MyCell.Comment Is Nothing Then
                    MyCell.AddComment()
                End If

                MyCell = MyRange.Cells.Item(MyRange.Cells.Count)
                If MyCell.Comment Is Nothing Then
                    MyCell.AddComment()
                End If

                MyRange = Nothing
            Next

            ' Formatting runs after every name exists, so SetNumberFormat's filter also reaches
            ' the names just created.
            If NumberFormatStr IsNot Nothing Then
                SetNumberFormat(MySoruceSheet, NumberFormatStr)
            End If

        End With

        Return RowIndex
    End Function

    ''' <summary>
    ''' 添加一个原有不合存在的Work文档的书签
    ''' </summary>
    ''' <param name="WordRng"></param>
    ''' <param name="BookMarkName"></param>
    ''' <returns></returns>
    Public Shared Function AddBookMark(ByVal WordRng As Microsoft.Office.Interop.Word.Range, ByVal BookMarkName As String) As Microsoft.Office.Interop.Word.Bookmark
        Return WordRng.Bookmarks.Add(BookMarkName)
    End Function

    ''' <summary>
    ''' Draws a red dashed, unfilled rectangle; Tlocat.Y is passed as Left and Tlocat.X as Top.
    ''' Shows the error and returns Nothing on failure.
    ''' </summary>
    Private Shared Function AddRedOutlineShape(ByVal MyWorksheetArea As Object, ByVal Tlocat As Point, ByVal Tsize As Size) As Excel.Shape
        Try
            Dim myLine As Excel.Shape

            myLine = (CType(MyWorksheetArea, Excel.Worksheet)).Shapes.AddShape(MsoAutoShapeType.msoShapeRectangle,
                                                    Tlocat.Y,
                                                    Tlocat.X,
                                                    Tsize.Width,
                                                    Tsize.Height)

            myLine.Fill.Visible = MsoTriState.msoFalse
            With myLine.Line
                .Visible = MsoTriState.msoTrue
                .Weight = 1.0F
                .DashStyle = MsoLineDashStyle.msoLineDash
                .ForeColor.RGB = RGB(255, 0, 0) ' 红色 
                .Transparency = 0.0F
            End With

            Return myLine

        Catch ex As Exception
            MessageBox.Show(ex.ToString, "错误", MessageBoxButtons.OK, MessageBoxIcon.Hand)

        Finally

        End Try
        Return Nothing
    End Function

    Private Shared Sub ReportFailure(ByVal theText As Integer, ByVal Tlocat As Point, ByVal Tsize As Size)

        Try

        Catch ex As Exception
            MessageBox.Show(ex.ToString, "错误", MessageBoxButtons.OK, MessageBoxIcon.Hand)
        Finally

        End Try

    End Sub

    ''' <summary>
    ''' Attaching to the foreground window's input thread lets SetFocus and SetForegroundWindow act
    ''' on hWnd from this thread.
    ''' </summary>
    Public Shared Sub WindowsMostTop(hWnd As IntPtr, Optional Max As Boolean = True)

        Try

            Dim dwCurID As Long
            Const HWND_TOPMOST As Integer = -1
            Const HWND_NOTOPMOST As Integer = -2 '取消窗口置顶标志

            Dim htd As IntPtr = GetForegroundWindow() '获得当前活动窗口句柄
            dwCurID = GetCurrentThreadId() '获得当前线程ID
            Dim dwFID As Long = GetWindowThreadProcessId(htd, 0) '获得与该窗口相关的线程ID
            AttachThreadInput(dwCurID, dwFID, True) '连接线程

            SetFocus(hWnd)
            If Max Then
                ShowWindow(hWnd, 3)
                ' Setting topmost and then clearing it lifts the window to the top of the z-order
                ' without leaving it pinned; flag value 3 keeps its size and position, so the zero
                ' arguments are ignored.
                SetWindowPos(hWnd, HWND_TOPMOST, 0, 0, 0, 0, 3)
                SetWindowPos(hWnd, HWND_NOTOPMOST, 0, 0, 0, 0, 3) '这里用SetWindowPos来实现窗体在最上面
            Else
                ShowWindow(hWnd, 5)
            End If


            SetForegroundWindow(hWnd)

            AttachThreadInput(dwCurID, dwFID, 0) '退出分离线程

        Catch ex As Exception
            MessageBox.Show(ex.ToString, "错误", MessageBoxButtons.OK, MessageBoxIcon.Hand)
        Finally

        End Try

    End Sub

    ''' <summary>
    ''' Reads the mouse position and returns the handle of the window under that point, converted to
    ''' Integer.
    ''' </summary>
    Public Function BackCursorWindowHwnd() As Integer
        Dim pt As Point

        GetCursorPos(pt)

        Return CType(WindowFromPoint(pt.X, pt.Y), Integer)

    End Function


    ''' <summary>
    ''' 设置数字的格式  如@#,##0.0000;(@#,##0.0000);@ 
    ''' </summary>
    ''' <param name="Sheet"></param>
    ''' <param name="NumberFormat"></param>
    Public Shared Sub SetNumberFormat(ByVal Sheet As Excel.Worksheet, ByVal NumberFormat As String)
        '遍历名称
        For Each Xm As Excel.Name In Sheet.Names
            ' Same name filter as SetArea, but applied to this sheet's names and lowercased first.
            If Xm.Name.ToLower.Contains("79886") AndAlso Not Xm.Value.ToLower.Contains("79898") Then
                Xm.RefersToRange.NumberFormat = NumberFormat
            End If
        Next
    End Sub

    ''' <summary>
    ''' Deletes every bookmark of the active document whose name contains ContainsStr, ignoring
    ''' case; an empty string matches all bookmarks.
    ''' </summary>
    Public Shared Sub DeleteBookMark(ByVal ContainsStr As String)

        Dim MyWordApplication As Microsoft.Office.Interop.Word.Application
        Dim MyBookMark As Microsoft.Office.Interop.Word.Bookmark

        MyWordApplication = WordAddin.AppGlobals.WordApplication

        ' Grouping the deletions in one custom undo record lets a single Undo restore all of them.
        MyWordApplication.UndoRecord.StartCustomRecord("删除书签")

        ContainsStr = ContainsStr.ToUpper

        ' Walks backward because each Delete shifts the indices of the later bookmarks.
        For i As Integer = MyWordApplication.ActiveDocument.Bookmarks.Count To 1 Step -1
            MyBookMark = MyWordApplication.ActiveDocument.Bookmarks.Item(i)
            If MyBookMark.Name.ToUpper.Contains(ContainsStr) Then
                MyBookMark.Delete()
            End If
        Next

        MyWordApplication.UndoRecord.EndCustomRecord()

        MyWordApplication = Nothing

    End Sub

    ''' <summary>
    ''' 判断当前文档是否受保护
    ''' </summary>
    ''' <returns></returns>
    Public Shared Function WordDocIsProtect() As Boolean
        Dim MyWordDocument As Microsoft.Office.Interop.Word.Document

        MyWordDocument = WordAddin.AppGlobals.WordApplication.ActiveDocument

        ' Only form-field protection counts here; any other protection type returns False with no
        ' message.
        If MyWordDocument.ProtectionType = Microsoft.Office.Interop.Word.WdProtectionType.wdAllowOnlyFormFields Then
            MessageBox.Show("文档已受保护", "错误", MessageBoxButtons.OK, MessageBoxIcon.Hand)
            Return True
        Else
            Return False
        End If
    End Function


End Class
