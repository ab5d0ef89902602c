' Rewrites the folder, workbook and sheet parts encoded in Word table titles, table captions and
' field codes, and builds new title text. Xml_ChangeTablePathMain edits a copy of the active
' document through Open XML, saves it and copies it back over the original path.
' ChangeTablePathMain and ChangeFieldPathMain walk Word COM tables or fields. They update the
' status bar and wrap the edits in one custom undo record, delegating each item to
' ChangOneTablePath or ChangeOneFieldPath. In every rewrite, a Nothing argument leaves that part
' unchanged. CreateOneTitleInfo instead builds a fresh title with fixed defaults.
Imports System.IO
Imports Pelrevan.Common
Imports WordAddin

Public Class CChangePath

    ''' <summary>
    '''    利用xml方式修改所有word单元格JDS表格的路径(只能修改单个文档)-将source定义的文件，生成到目标文件下
    ''' </summary>
    Public Shared Function Xml_ChangeTablePathMain(ByVal NewFolder As String, ByVal NewBook As String, ByVal newSheet As String) As Integer
        Try
            Dim wdApp As Microsoft.Office.Interop.Word.Application = WordMain.msg
            Dim wddoc As Microsoft.Office.Interop.Word.Document = wdApp.ActiveDocument
            Dim SourceWordPath As String = wddoc.FullName
            ' The edits are made on a copy from CToolUtils.CopyFile, not on the open document; a
            ' Nothing result returns 0 with nothing changed.
            Dim wordPath As String = CToolUtils.CopyFile(SourceWordPath, 60862).Result
            If wordPath Is Nothing Then
                Return 0 '未选定路径
            End If

            Dim myWriteWord = New CWriteExcelToWord_xml(wordPath, Nothing, Nothing)
            Dim mybody = myWriteWord.MymainDocumentPart.Document.Body
            Dim xx As CWordTableTitleInfo
            Dim TableNO As Integer
            Dim mycaption2 As String = Nothing
            ' Descendants walks every level of the body, so tables nested inside table cells are
            ' included as well.
            Dim AllTables As IEnumerable(Of DocumentFormat.OpenXml.Wordprocessing.Table) = mybody.Descendants(Of DocumentFormat.OpenXml.Wordprocessing.Table)()
            ' The count includes single-cell tables that are skipped below, so the status total
            ' can exceed the final TableNO.
            Dim Mycount As Integer = AllTables.Count
            For Each item As DocumentFormat.OpenXml.Wordprocessing.Table In AllTables
                ' Single-cell tables are neither rewritten nor counted.
                If Not CXmlTable.IsSingleCell(item) Then
                    ' DoEvents lets Word repaint so the status bar progress stays visible during a
                    ' long loop.
                    System.Windows.Forms.Application.DoEvents()
                    TableNO = TableNO + 1
                    wdApp.StatusBar = String.Format("正在处理第{0}个，共{1}个", TableNO, Mycount)
                    mycaption2 = CXmlTable.GetOneTableCaption_Xml(item)
                    ' Captions that do not match TableTitleReg are left alone, but the table was
                    ' already counted in TableNO, so the return value is multi-cell tables, not
                    ' changed captions.
                    If mycaption2 IsNot Nothing AndAlso CWordTableTitleInfo.TableTitleReg.IsMatch(mycaption2) Then
                        ' Assigning TitleInfo loads the parsed parts; e.g. with only NewBook
                        ' "b.xlsx" given, the rebuilt caption keeps the old folder and sheet and
                        ' swaps just the book name.
                        xx = New CWordTableTitleInfo With {.TitleInfo = mycaption2}
                        If NewFolder IsNot Nothing Then
                            xx.Dir = NewFolder
                        End If
                        If NewBook IsNot Nothing Then
                            xx.BookName = NewBook
                        End If
                        If newSheet IsNot Nothing Then
                            xx.SheetName = newSheet
                        End If
                        CXmlTable.SetOneTableCaption(item, xx.TitleInfo)
                    End If
                End If
            Next
            wdApp.StatusBar = ""
            ' The copy must be saved before it is copied back, or the original path would receive
            ' unsaved content.
            CWriteExcelToWord_xml.SaveWordDocument()
            CToolUtils.xml_CopyNewDocOverOldpath(wddoc, wordPath, SourceWordPath)

            Return TableNO
        Catch ex As Exception
            ' Any failure, including in the save or copy-back, is shown to the user, and the
            ' method falls through to return 0.
            Global.System.Windows.Forms.MessageBox.Show(ex.ToString, "错误", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return 0

    End Function

    ''' <summary>
    '''   仅修改当前文档中的路径(只能修改单个文档)
    ''' </summary>
    Public Shared Function ChangeTablePathMain(Tables As Microsoft.Office.Interop.Word.Tables, ByVal NewFolder As String, ByVal NewBook As String, ByVal newSheet As String) As Integer
        Dim TableCount As Integer
        Dim TableNO As Integer
        Dim mywd As Microsoft.Office.Interop.Word.Application = WordMain.msg

        ' Screen updating and alerts are switched off for speed; the Finally block switches them
        ' back on.
        CToolUtils.AppUpdateAndDisplayAlerts(False, WordMain.msg)
        ' Grouping every title change into one custom undo record lets a single Undo revert the
        ' whole batch.
        mywd.UndoRecord.StartCustomRecord("修改Excel路径")
        TableCount = Tables.Count

        ' Finally clears the status bar, closes the undo record and restores alerts even if a
        ' table fails; the exception itself still propagates to the caller.
        Try
        For Each item As Microsoft.Office.Interop.Word.Table In Tables
            TableNO = TableNO + 1
            System.Windows.Forms.Application.DoEvents()
            mywd.StatusBar = String.Format("正在处理第{0}个，共{1}个", TableNO, TableCount)
            ChangOneTablePath(item, NewFolder, NewBook, newSheet)
        Next
        Finally

        mywd.StatusBar = ""

        mywd.UndoRecord.EndCustomRecord()
        CToolUtils.AppUpdateAndDisplayAlerts(True, WordMain.msg)
        End Try
        ' Returns how many tables were visited, not how many titles actually matched and changed.
        Return TableCount
    End Function

    ''' <summary>
    '''   修改一个表格表题中的路径
    ''' </summary>
    ''' <param name="Table">表对象</param>
    ''' <param name="NewFolder">包含路径的新文件夹路径</param>
    ''' <param name="NewBook">新工作簿名称</param>
    ''' <param name="newSheet">新工作表名称</param>
    Public Shared Sub ChangOneTablePath(ByVal Table As Microsoft.Office.Interop.Word.Table, ByVal NewFolder As String,
                                        ByVal NewBook As String, ByVal newSheet As String)
        Dim OldTableTitle As String
        Dim NewTableTitle As CWordTableTitleInfo
        Dim ReplaceStr As CWordTableTitleInfo
        OldTableTitle = Table.Title '原表题
        ' Len treats a Nothing title as 0, so untitled tables and titles not matching
        ' TableTitleReg are skipped.
        If Len(OldTableTitle) > 0 AndAlso CWordTableTitleInfo.TableTitleReg.IsMatch(OldTableTitle) Then
            ReplaceStr = New CWordTableTitleInfo With {.TitleInfo = OldTableTitle}
            NewTableTitle = ReplaceStr
            If NewFolder IsNot Nothing Then
                NewTableTitle.Dir = NewFolder
            End If
            If NewBook IsNot Nothing Then
                NewTableTitle.BookName = NewBook
            End If
            If newSheet IsNot Nothing Then
                NewTableTitle.SheetName = newSheet
            End If
            ' Reading TitleInfo after setting the parts yields the rebuilt title text written back
            ' to the table.
            Table.Title = NewTableTitle.TitleInfo
            NewTableTitle = Nothing
        End If
    End Sub

    ''' <summary>
    ''' 创建一个包含偏差信息的文本，针对特定的表格
    ''' </summary>
    ''' <param name="MyLieRelationship">列偏差</param>
    Public Shared Sub AddOneTableTitleInfo_Com(Table As Microsoft.Office.Interop.Word.Table, ByVal ExcelPath As String, ByVal SheetName As String, ByVal ExcelJds As String, Optional ByVal MyLieRelationship As List(Of String) = Nothing)
        ' Overwrites any existing title without checking whether it already holds title info.
        Table.Title = CreateOneTitleInfo(ExcelPath, SheetName, ExcelJds, MyLieRelationship)
    End Sub
    ''' <summary>
    '''  添加表题（包含偏差信息的）
    ''' </summary>
    Public Shared Function CreateOneTitleInfo(ByVal ExcelPath As String, ByVal SheetName As String, ByVal ExcelJds As String, Optional ByVal MyLieRelationship As List(Of String) = Nothing) As String
        Dim Rtn As CWordTableTitleInfo
        Dim WordTableTitle As New CWordTableTitleInfo
        ' For ExcelPath "D:\data\a.xlsx", Dir becomes "D:\data" and BookName "a.xlsx".
        WordTableTitle.Dir = Path.GetDirectoryName(ExcelPath)
        WordTableTitle.BookName = Path.GetFileName(ExcelPath)
        WordTableTitle.SheetName = SheetName
        WordTableTitle.AreaName = ExcelJds
        ' The remaining settings are fixed defaults for every title created here.
        WordTableTitle.ReptTableTitle = 1
        WordTableTitle.SortCol = 0
        WordTableTitle.SortStyle = "复制相交单元格"
        WordTableTitle.UpdateHeader = 0
        ' A list {"1","3"} becomes "1、3"; a missing list gives an empty string.
        WordTableTitle.LieRelationship = If(Not MyLieRelationship Is Nothing, String.Join("、", MyLieRelationship.ToArray), "")
        WordTableTitle.BlankCols = ""
        Rtn = WordTableTitle
        Return Rtn.TitleInfo
    End Function

    ''' <summary>
    '''    修改域中的路径信息。
    ''' </summary>
    Public Shared Function ChangeFieldPathMain(ByVal MyFieldList As List(Of Microsoft.Office.Interop.Word.Field), ByVal NewFolder As String, ByVal NewBook As String, ByVal newSheet As String) As Integer
        Try
            Dim wdApp As Microsoft.Office.Interop.Word.Application = WordMain.msg
            ' All field edits form one undo step; this method has no Finally, so the record is
            ' ended only on the success path.
            wdApp.UndoRecord.StartCustomRecord("修改Excel路径")
            Dim TableCount As Integer = MyFieldList.Count
            Dim TableNO As Integer
            ' ChangeOneFieldPath catches its own errors, so one bad field shows a message and the
            ' loop continues with the next.
            For Each obj As Microsoft.Office.Interop.Word.Field In MyFieldList
                TableNO = TableNO + 1
                wdApp.StatusBar = String.Format("正在处理第{0}个，共{1}个", TableNO, TableCount)
                ChangeOneFieldPath(obj, NewFolder, NewBook, newSheet)

            Next
            wdApp.StatusBar = ""
            wdApp.UndoRecord.EndCustomRecord()
            wdApp = Nothing

            ' Returns the list size, counting fields whether or not their code text changed.
            Return TableCount
        Catch ex As Exception
            ' Alerts and screen updating are switched on before the error message is shown.
            CToolUtils.AppUpdateAndDisplayAlerts(True, WordMain.msg)
            Global.System.Windows.Forms.MessageBox.Show(ex.ToString, "错误", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return 0
    End Function

    ''' <summary>
    ''' 修改一个域的路径
    ''' </summary>
    Public Shared Sub ChangeOneFieldPath(ByVal DocVarField As Microsoft.Office.Interop.Word.Field, ByVal NewFolder As String,
                                        ByVal NewBook As String, ByVal newSheet As String)
        Dim oldDocVariable As CDocVariable
        Dim newDocVariable As CDocVariable
        Dim oldTempDocVariableName As String
        Dim newTempDocVariableName As String
        Try
            oldDocVariable = New CDocVariable
            newDocVariable = oldDocVariable
            newDocVariable.FieldCodeText = DocVarField.Code.Text
            ' This VarID, read before any part is changed, is the substring that is searched for
            ' in the field code below.
            oldTempDocVariableName = newDocVariable.VarID '获取字段中存储的内容
            If NewFolder IsNot Nothing Then
                newDocVariable.DirName = NewFolder
            End If
            If NewBook IsNot Nothing Then
                newDocVariable.WorkBookName = NewBook
            End If
            If newSheet IsNot Nothing Then
                newDocVariable.WorkSheetName = newSheet
            End If
            newTempDocVariableName = oldDocVariable.VarID ''替换内容之后的文本
            ' Replace substitutes every occurrence of the old text; if old and new are equal, the
            ' code text is written back unchanged.
            DocVarField.Code.Text = DocVarField.Code.Text.Replace(oldTempDocVariableName, newTempDocVariableName)
            newDocVariable = Nothing
        Catch ex As Exception
            ' Errors are reported per field and not rethrown, so the caller's count is unaffected.
            Global.System.Windows.Forms.MessageBox.Show(ex.ToString, "错误", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


End Class
