' Finds Word DOCVARIABLE fields whose code text matches CDocVariable.MyTextReg and runs the update
' of their values. Each match becomes a CDocVariable holding its code text, its current result
' text, the live field and a count of 1. The collectors cover different scopes: every story range
' of the active document, the primary header and footer of one section, or any late-bound object
' that has Fields. Each collector can be narrowed to fields whose code text contains a given
' substring. UpdateDocVariableMain picks the scope from the user's selection, gathers the
' variables, passes them to the updater, and reports the shared UpdatedCount with the error total.
Imports Pelrevan.Common
Imports Pelrevan.Tools
Imports WordAddin
Imports MSWord = Microsoft.Office.Interop.Word

Partial Public Class CDocVariableUtils_COM
    ''' <summary>
    ''' Shared across all calls; UpdateDocVariableMain zeroes it at the start of each run and shows
    ''' it in the completion notice.
    ''' </summary>
    Private Shared UpdatedCount As Integer

    ''' <summary>
    ''' Walks each story range of the active document and each field inside it. A field is kept only
    ''' if Word types it as a DOCVARIABLE, its code text matches MyTextReg and, when FindText is
    ''' given, that text also contains FindText. Repeated variables give separate entries, each with
    ''' Count 1.
    ''' </summary>
    Public Shared Function GetAllDocVariablesHaveValue(Optional ByVal FindText As String = Nothing) As List(Of CDocVariable)
        Dim RList = New List(Of CDocVariable)
        Dim doc As MSWord.Document
        doc = WordAddin.AppGlobals.WordApp.ActiveDocument
        For Each myRange As MSWord.Range In doc.StoryRanges
            For Each field As MSWord.Field In myRange.Fields
                If field.Type = MSWord.WdFieldType.wdFieldDocVariable Then '基本可以判定是文档变量了
                    If (FindText Is Nothing) Then
                        If CDocVariable.MyTextReg.IsMatch(field.Code.Text) Then
                            Dim MyVar As CDocVariable
                            MyVar = New CDocVariable
                            With MyVar
                                .FieldCodeText = field.Code.Text
                                .Field = field
                                ' Value is the result text Word currently shows, so it reflects
                                ' the last time the field was updated.
                                .Value = field.Result.Text
                                .Count = 1
                            End With
                            RList.Add(MyVar)
                        End If
                    Else
                        If CDocVariable.MyTextReg.IsMatch(field.Code.Text) AndAlso field.Code.Text.Contains(FindText) Then
                            Dim MyVar As CDocVariable
                            MyVar = New CDocVariable
                            With MyVar
                                .FieldCodeText = field.Code.Text
                                .Field = field
                                .Value = field.Result.Text
                                .Count = 1
                            End With
                            RList.Add(MyVar)
                        End If
                    End If

                End If
            Next
        Next

        GetAllDocVariablesHaveValue = RList


    End Function


    Public Shared Function GetHeaderOrFooterDocVariable(ByVal MySection As MSWord.Section, Optional ByVal FindText As String = Nothing) As List(Of CDocVariable)
        ' Any failing statement is skipped and execution continues; if the helper returns Nothing,
        ' the failing AddRange is skipped as well and that part adds nothing.
        On Error Resume Next
        Dim RList As New List(Of CDocVariable)
        Dim lStyle As MSWord.WdLineStyle
        Dim rng As MSWord.Range

        ' Only the primary header and footer are scanned; the header's bottom border style is
        ' saved here and written back once the header scan is done.
        lStyle = MySection.Headers(MSWord.WdHeaderFooterIndex.wdHeaderFooterPrimary).Range.Borders(MSWord.WdBorderType.wdBorderBottom).LineStyle
        rng = MySection.Headers(MSWord.WdHeaderFooterIndex.wdHeaderFooterPrimary).Range
        If rng.Fields.Count > 0 Then
            RList.AddRange(SelectionDocVariableTolist(rng, FindText))
        End If


        MySection.Headers(MSWord.WdHeaderFooterIndex.wdHeaderFooterPrimary).Range.Borders(MSWord.WdBorderType.wdBorderBottom).LineStyle = lStyle

        rng = MySection.Footers(MSWord.WdHeaderFooterIndex.wdHeaderFooterPrimary).Range

        If rng.Fields.Count > 0 Then
            RList.AddRange(SelectionDocVariableTolist(rng, FindText))
        End If

        GetHeaderOrFooterDocVariable = RList
    End Function
    ''' <summary>
    ''' Selection is late bound, so any object with a Fields collection works, such as a Range.
    ''' Unlike the document-wide scan, fields are filtered by the regex alone, not by field type. On
    ''' any exception the error is shown and Nothing is returned.
    ''' </summary>
    Public Shared Function SelectionDocVariableTolist(ByVal Selection As Object, Optional ByVal FindText As String = Nothing) As List(Of CDocVariable)
        SelectionDocVariableTolist = New List(Of CDocVariable)
        Try
            Dim VarField As MSWord.Field
            Dim DocVar As CDocVariable
            Dim N As Integer
            Dim I As Integer = 0
            Dim nonCount = 0

            If FindText Is Nothing Then
                N = Selection.Fields.Count
                For Each VarField In Selection.Fields
                    I = I + 1
                    ' The total shrinks as non-matching fields are found: with 10 fields where the
                    ' second does not match, the bar shows 1/10, 2/10, then 3/9.
                    WordAddin.AppGlobals.WordApp.StatusBar = String.Format("正在获取第{0}/{1}个文档变量......", I, N - nonCount)
                    If CDocVariable.MyTextReg.IsMatch(VarField.Code.Text) Then
                        DocVar = New CDocVariable
                        With DocVar
                            .FieldCodeText = VarField.Code.Text
                            .Value = VarField.Result.Text
                            .Field = VarField
                            .Count = 1
                        End With
                        SelectionDocVariableTolist.Add(DocVar)
                    Else
                        nonCount = nonCount + 1
                    End If

                Next
            Else
                ' The filtered pass shows no progress; code text must match the regex and also
                ' contain FindText.
                For Each VarField In Selection.Fields
                    If CDocVariable.MyTextReg.IsMatch(VarField.Code.Text) Then
                        If VarField.Code.Text.Contains(FindText) Then
                            DocVar = New CDocVariable
                            With DocVar
                                .FieldCodeText = VarField.Code.Text
                                .Field = VarField
                                .Value = VarField.Result.Text
                                .Count = 1
                            End With
                            SelectionDocVariableTolist.Add(DocVar)
                        End If

                    End If

                Next
            End If


        Catch e As Exception
            MessageBox.Show(e.ToString, "错误", MessageBoxButtons.OK, MessageBoxIcon.Error)
            SelectionDocVariableTolist = Nothing
        Finally
            ' Runs on both success and failure, so the progress text is cleared either way.
            WordAddin.AppGlobals.WordApp.StatusBar = ""
        End Try
    End Function

    ''' <summary>
    ''' Returns Nothing when the range has no fields, when the user declines, or when an exception
    ''' occurs; otherwise it returns the error list that UpdateDocVariableValue fills.
    ''' </summary>
    Public Shared Async Function UpdateDocVariableMain() As Task(Of List(Of CUpdateErrorResult))
        Dim ErrorMessageList As New List(Of CUpdateErrorResult)
        Dim Woapp As MSWord.Application = WordAddin.AppGlobals.WordApp
        Try
            UpdatedCount = 0 '清零 

            Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

            ' BackSelectionRng gives the range to work on and whether it stands for the whole
            ' document, which decides between the confirmation path and the selection path.
            Dim R As (Selection As MSWord.Range, IsWholeDocument As Boolean) =
                CBackOpenWordObjects.BackSelectionRng()
            Dim SelectionRng As MSWord.Range = R.Selection
            If SelectionRng.Fields.Count = 0 Then
                MessageBox.Show("没有获取到文档变量！", "错误", MessageBoxButtons.OK, MessageBoxIcon.Information)
                ' Returning here runs Finally but skips the closing call after the Try; alerts
                ' have not been switched off yet at this point.
                Return Nothing
            End If
            Dim MyList As List(Of CDocVariable)

            Application.DoEvents()
            Woapp.StatusBar = "正在获取文档变量信息......"
            If R.IsWholeDocument = True Then
                Dim Message As String = "是否更新所有文档变量值？"
                Dim Reply = MessageBox.Show(Message, "错误", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
                If Reply = Windows.Forms.DialogResult.Yes Then
                    CToolUtils.AppUpdateAndDisplayAlerts(False, WordAddin.AppGlobals.WordApp)
                    '是所有，获取目录中有值的文档变量信息
                    Dim UpdateInfo = Await GetDocVariablesWithValue(True)
                    MyList = UpdateInfo.Item1
                    ' The whole-document path passes no range, while the selection path passes
                    ' SelectionRng.
                    UpdateDocVariableValue(MyList, True, Nothing, ErrorMessageList)
                Else
                    ErrorMessageList = Nothing
                    ' Declining skips the completion notice; the closing call after the Try still
                    ' runs.
                    Exit Try
                End If
            Else '是所选范围
                CToolUtils.AppUpdateAndDisplayAlerts(False, WordAddin.AppGlobals.WordApp)
                Dim UpdateInfo = Await GetDocVariablesWithValue(False)

                MyList = UpdateInfo.Item1

                UpdateDocVariableValue(MyList, False, SelectionRng, ErrorMessageList)

            End If
            ' The error count falls back to 0 when the list is Nothing.
            CToolUtils.NotisFyShow(Nothing, String.Format("更新完毕。共更新({0})，其中出错条目({1})", UpdatedCount, If(ErrorMessageList Is Nothing, 0, ErrorMessageList.Count)), ToolTipIcon.Info, 200)
        Catch ex As Exception
            MessageBox.Show(ex.ToString, "错误", MessageBoxButtons.OK, MessageBoxIcon.Error)
            ErrorMessageList = Nothing
        Finally
            Woapp.StatusBar = ""
            Cursor.Current = System.Windows.Forms.Cursors.Default
        End Try
        ' Switches back on the setting that was turned off before gathering; reached on every path
        ' except the early return for a range without fields.
        CToolUtils.AppUpdateAndDisplayAlerts(True, WordAddin.AppGlobals.WordApp)
        Return ErrorMessageList
    End Function


End Class
