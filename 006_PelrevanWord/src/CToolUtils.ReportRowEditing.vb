' Shared helpers for a report grid and a few add-in utilities. A report's Tag holds its SQLite
' connection string: SaveSqlitToDatabase writes the grid back through it, and FillReportDataTable
' loads rows through GetDataTable and binds them. The row helpers add, insert, delete, swap and
' colour data-band rows around the current cell; some switch Watch off during the edit and restore
' it afterwards. The remaining methods convert colours for Excel, list a directory's files, open
' Excel source dialogs, store a default file path and strip tagged text from the active Word
' document. Most errors are caught and shown in a message box captioned NoticeNameStrSys.
Imports System.IO

Partial Public Class CToolUtils
    Public Shared Sub SaveSqlitToDatabase(Myreport As Reporting.Report)
        Try
            With Myreport
                .ProviderName = ""
                ' The connection string comes from Tag, so Tag must hold a SQLite connection
                ' string before saving; EndEdit commits any pending cell edit so Update sees it.
                .ConnectionString = CStr(.Tag)
                .EndEdit()
                Dim UpdateCount As Integer = .Update(Nothing, 30)
                Myreport.Save()
            End With
        Catch ex As Exception
            MessageBox.Show(ex.ToString, NoticeNameStrSys, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Shared Sub FillReportDataTable(obj As Object)
        Dim dt As DataTable
        Try
            With CType(obj, Reporting.Report)
                ' Tag is read as the connection string and SelectSql as the query; if the query
                ' fails, GetDataTable returns an empty table and the report binds to no rows.
                dt = GetDataTable(CStr(.Tag), .SelectSql)
                .DataSource = dt
                .DataBind()
            End With
        Catch ex As Exception
            MessageBox.Show(ex.ToString, NoticeNameStrSys, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Public Shared Function GetDataTable(SqlitConstr As String, sql As String) As DataTable
        Dim ds As DataTable
        ' ds1 starts empty and is returned even when Fill throws, so callers get an empty table
        ' rather than Nothing on error.
        Dim ds1 As New DataTable
        Dim cnn As New Mono.Data.Sqlite.SqliteConnection(SqlitConstr)
        Try
            If cnn.State = ConnectionState.Closed Then
                cnn.Open()
            End If
            Dim myCommand As New Mono.Data.Sqlite.SqliteDataAdapter(sql, cnn)
            myCommand.Fill(ds1)
            myCommand.Dispose()
        Catch ex As Exception
            If cnn.State = ConnectionState.Open Then
                cnn.Close()
            End If
            MessageBox.Show(ex.Message, NoticeNameStrSys, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' Finally closes and disposes the connection on every path, including after the Catch
            ' has already closed it.
            If cnn.State = ConnectionState.Open Then
                cnn.Close()
            End If
            cnn.Dispose()
        End Try
        ds = ds1
        Return ds
    End Function

    Public Shared Function AddRows(Report As Reporting.Report, Optional RowHeight As Byte = 25, Optional Col As Integer = -1, Optional DefalutText As String = Nothing) As Integer
        Try
            Dim BackWatch As Boolean = Report.Watch
            Report.Watch = False
            ' AddRow appends one data-band row and returns its index, which becomes the function's
            ' result; if an exception is caught, the function returns 0.
            Dim Row As Integer = Report.AddRow(Reporting.Band.Data, 1)
            Report.Rows(Row).Height = RowHeight
            ' Col defaults to -1, meaning no cell is prefilled; any index from 0 up writes
            ' DefalutText into that column of the new row.
            If Col > -1 Then
                Report.Cells(Row, Col).Value = DefalutText
            End If
            Report.Watch = BackWatch
            Return Row
        Catch ex As Exception
            MessageBox.Show(ex.ToString, NoticeNameStrSys, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
        End Try
    End Function

    Public Shared Sub DeleteRows(Report As Reporting.Report)
        With Report
            If .CurCell IsNot Nothing AndAlso .CurCell.OwnerRow.Band = Reporting.Band.Data Then
                Dim currow, colcell As Integer
                Dim Watch As Boolean
                Watch = .Watch
                .Watch = False
                currow = .CurCell.Row
                colcell = .CurCell.Col
                .RemoveRow(currow)
                ' Keeps the selection on the same row index, clamped to the last row: with 5 rows,
                ' deleting row 4 leaves RowCount 4, so the cursor moves to row 3. If no rows
                ' remain, currow is -1 and no cell is selected.
                If currow >= .RowCount Then currow = .RowCount - 1
                If currow >= 0 Then .CurCell = .Cells(currow, colcell)
                .Watch = Watch
            End If
        End With
    End Sub

    Public Shared Sub insertRow(Report As Reporting.Report)
        With Report
            If .CurCell IsNot Nothing AndAlso .CurCell.OwnerRow.Band = Reporting.Band.Data Then
                ' InsertRow's return value is used as the new row's index, so the current cell
                ' moves into the inserted row while keeping its column.
                .CurCell = .Cells(.InsertRow(Reporting.Band.Data, .CurCell.Row), .CurCell.Col)
                .CurCell.[ReadOnly] = False
            End If
        End With
    End Sub

    Public Shared Sub UpOrDownMove(UpOrDown As Boolean, Report As Reporting.Report)
        'True 上移
        Dim IsMove As Boolean
        Dim CanMoveUp As Boolean
        Dim CanMoveDown As Boolean
        Dim prevRow As Integer
        Dim Current As Integer
        Dim ColIndex As Byte
        Dim prevItems As Object()
        Dim Items As Object()
        With Report
            If .CurCell IsNot Nothing AndAlso .Rows(.CurCell.Row).Band = Reporting.Band.Data Then
                Current = .CurCell.Row
                ColIndex = CByte(.CurCell.Col)
                Items = .Rows(Current).Cells.Select(Function(n) n.Value).ToArray
                IsMove = UpOrDown
                If IsMove Then
                    ' Moving up needs a row index above 1, so rows 0 and 1 stay put; moving down
                    ' needs a row below the last one.
                    CanMoveUp = Current > 1
                    If Not CanMoveUp Then
                        Return
                    End If
                    prevRow = Current - 1
                Else
                    CanMoveDown = Current < .RowCount - 1
                    If Not CanMoveDown Then
                        Return
                    End If
                    prevRow = Current + 1
                End If
                ' The two rows swap only their cell values, and the current cell then follows the
                ' moved values to prevRow in the same column.
                prevItems = .Rows(prevRow).Cells.Select(Function(n) n.Value).ToArray
                ' 交换行
                .Rows(Current).Values = prevItems
                .Rows(prevRow).Values = Items
                .CurCell = .Cells(prevRow, ColIndex)
            End If
        End With
    End Sub

    Public Shared Sub SetRowColor(Row As Reporting.Row)
        For Each cell In Row.Cells
            ' GetHighlightColor is called once per cell, and each cell in the row gets its result.
            cell.Color = GetHighlightColor()
        Next
    End Sub


    ''' <summary>
    ''' 获得excel颜色
    ''' </summary>
    Public Shared Function GetExcelColor(c As Color) As Microsoft.Office.Interop.Excel.XlRgbColor
        Dim Blue As UInteger = 1
        Dim Green As UInteger = 256
        Dim Red As UInteger = 65536
        ' Packs the colour with red in the low byte and blue in the high byte: pure red (255,0,0)
        ' gives 255, and pure blue (0,0,255) gives 16711680.
        Return CType((Blue * c.R) + (Green * c.G) + (Red * c.B), Microsoft.Office.Interop.Excel.XlRgbColor)
    End Function

    ''' <summary>
    ''' 获取目录的文件
    ''' </summary>
    ''' <param name="ExtensionStr">文件后缀</param>
    Public Shared Function GetDirFiles(Dir As String, Optional ExtensionStr As String = Nothing) As List(Of String)
        Dim Result As List(Of String) = Nothing
        Dim MyDir As New DirectoryInfo(Dir)

        If ExtensionStr IsNot Nothing Then

            ' FileInfo.Extension includes the leading dot, so ExtensionStr must include it too;
            ' both sides are lower-cased, so ".DOCX" matches "a.docx".
            Dim WorkFlowFiles = Array.FindAll(MyDir.GetFiles(), Function(n) n.Extension.ToLower.Equals(ExtensionStr.ToLower))
            ' Filtered results are listed newest first, while the unfiltered list below is oldest
            ' first.
            Result = WorkFlowFiles.OrderByDescending(Function(n) n.LastWriteTime).Select(Function(n) n.Name).ToList
        Else
            Result = MyDir.GetFiles().OrderBy(Function(n) n.LastWriteTime).Select(Function(n) n.Name).ToList
        End If

        Return Result
    End Function

    ''' <summary>
    ''' 显示选择EXCEL数据来源页面
    ''' </summary>
    Public Shared Sub ShowExcelSourceSelector(PropertyName As String)
        Try
            Dim SourceFilePath As String = PropertyName.ClassGetValue
            ' The stored path is opened directly only when it is present, passes both checks and
            ' the ShowExcelSelector setting is off; otherwise the selector form opens.
            If SourceFilePath IsNot Nothing AndAlso SourceFilePath.CheckStr AndAlso SourceFilePath.CheckFileExist AndAlso Not My.Settings.ShowExcelSelector Then
                ' Property names other than the two listed open nothing in this branch.
                Select Case PropertyName
                    Case NameOf(ClassConstValue.ChildSumTabExcelPath)
                        FCommon_HaveOpenExcellistS.ShowDialogFunc(SourceFilePath)
                    Case NameOf(ClassConstValue.ExcelPath)
                        FCommon_HaveOpenExcellist.ShowDialogFunc(SourceFilePath)
                End Select
            Else
                ' The Boolean tells the form whether it serves ChildSumTabExcelPath rather than
                ' ExcelPath.
                Dim NFHaveOpenExcellist As New FCommon_HaveOpenExcellist(PropertyName.Equals(NameOf(ClassConstValue.ChildSumTabExcelPath)))
                ShowFWithButtonR(NFHaveOpenExcellist)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.ToString, NoticeNameStrSys, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
        End Try
    End Sub

    ''' <summary>
    ''' 设置新增表格默认路径地址
    ''' </summary>
    Public Shared Sub SetAddTableAndSingleValueDefaultPath(PropertyName As String)
        Dim SourceFilePath As String = PropertyName.ClassGetValue
        ' An empty stored value becomes Nothing so the dialog gets no starting folder; a stored
        ' file path is reduced to its parent folder.
        If String.IsNullOrEmpty(SourceFilePath) Then
            SourceFilePath = Nothing
        End If
        If SourceFilePath IsNot Nothing Then
            SourceFilePath = SourceFilePath.GetParDir
        End If
        ' The dialog's result is written back under the same property name it was read from.
        ClassConstValue.WriteSetting(PropertyName, OpenFileDialoge(msg10010, "", SourceFilePath))
    End Sub

    ''' <summary>
    ''' 删除空白参数
    ''' </summary>
    Public Shared Sub DeletBlankPar()
        Try
            ' Runs only when the active document has more than one paragraph; otherwise nothing
            ' happens and no notice is shown.
            If WordAddin.AppGlobals.RegainThisApp.ActiveDocument.Paragraphs.Count > 1 Then
                AppUpdateAndDisplayAlerts(False, WordAddin.AppGlobals.RegainThisApp)
                Dim Mywdapp = WordAddin.AppGlobals.RegainThisApp
                ' The custom undo record groups the replacements so one undo reverts them; Finally
                ' ends the record even if Find throws.
                Mywdapp.UndoRecord.StartCustomRecord("")
                Try
                Dim OneSelectedSelection As Microsoft.Office.Interop.Word.Range = CBackOpenWordObjects.BackSelectionRng().Item1
                Dim find As Microsoft.Office.Interop.Word.Find = OneSelectedSelection.Find
                ' Works on the first item of the tuple returned by BackSelectionRng. A nonzero
                ' MatchWildcards enables wildcard matching, and Replace 2 is wdReplaceAll, so
                ' every match in the range is replaced with empty text.
                find.Execute(FindText:="$({[CtrlGrout](.{1,40}?)\} +|[IfGrout](.{1,40}?)\} +)", MatchWildcards:=2, ReplaceWith:="", _
                    Replace:=2)
                Finally
                Mywdapp.UndoRecord.EndCustomRecord()
                End Try
                NotisFyShow(Nothing, msg4084, ToolTipIcon.Info, 200)
                Mywdapp = Nothing
                AppUpdateAndDisplayAlerts(True, WordAddin.AppGlobals.RegainThisApp)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.ToString, NoticeNameStrSys, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' Restores screen updating and alerts even after an exception, since the call inside
            ' the Try is skipped when an error occurs.
            AppUpdateAndDisplayAlerts(True, WordAddin.AppGlobals.RegainThisApp)
        End Try
    End Sub


End Class
