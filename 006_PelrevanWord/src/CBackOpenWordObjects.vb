' Helpers that locate Word objects in the shared gbl_MyWordApp document and grant "everyone"
' editing rights to chosen paragraphs. BackSelectionRng decides between the whole document and the
' user's selection. BackFields builds on it, collecting DocVariable fields through
' BackSelectionFieldTolist. SelectParUseOutLine and SelectPar_OutTableZhengWen each first clear
' every existing everyone-editable range and then add new ones. They either mark headings of one
' outline level, or mark body-text paragraphs lying outside tables through
' AddEditorsForOutlineLevel.
Imports Microsoft.Office.Interop.Word
Imports System.Runtime.InteropServices.Marshal
Imports Pelrevan.Common
Imports Microsoft.Office.Interop
Imports Pelrevan.Tools
Imports WordAddin
Partial Public Class CBackOpenWordObjects
    ''' <summary>
    ''' Returns (True, all document tables) when no usable table selection exists, (False, selected
    ''' tables) when the selection touches a table, and (False, Nothing) when the document has no
    ''' tables at all, so callers must check the table list for Nothing.
    ''' </summary>
    Public Shared Function BackTables(Doc As Document, Optional ByVal Selection As Selection = Nothing) As (Boolean, Tables)
        If Doc.Tables.Count > 0 Then
            Dim issel As Boolean
            Dim ResultTables As Tables
            If Selection Is Nothing OrElse Selection.Tables.Count = 0 OrElse (Selection.Type = WdSelectionType.wdSelectionIP AndAlso Selection.Information(WdInformation.wdWithInTable) = False) Then
                '默认为获取全部文档内的表格数目
                ResultTables = Doc.Tables
                issel = True
            Else
                ResultTables = Selection.Tables
                '获取到了选中的表格
                issel = False
            End If
            Return (issel, ResultTables)
        Else
            Return (False, Nothing)
        End If
    End Function

    '最关键是解决选中文字的问题。
    Public Shared Function BackSelectionRng() As (Range, Boolean)
        Dim Seltion As Selection = gbl_MyWordApp.Selection
        Dim SelRng As Range
        ' The whole document is used when the caret sits outside a table or the selection already
        ' spans the entire document; the non-short-circuit And evaluates both sides of the first
        ' test.
        If (Seltion.Type = WdSelectionType.wdSelectionIP And Seltion.Information(WdInformation.wdWithInTable) = False) Or (Seltion.Start = Seltion.Application.ActiveDocument.Range.Start AndAlso Seltion.End = Seltion.Application.ActiveDocument.Range.End) Then
            SelRng = Seltion.Application.ActiveDocument.Range
            Return (SelRng, True)
        Else
            SelRng = Seltion.Range
            Return (SelRng, False)
        End If
    End Function

    ''' <summary>
    ''' AllorPart True means the whole body; when False it is overwritten with BackSelectionRng's
    ''' flag, so the returned Boolean tells whether the whole document was actually used. On an
    ''' exception a message is shown and the default tuple (Nothing, False) comes back.
    ''' </summary>
    Public Shared Function BackFields(ByVal AllorPart As Boolean, ByVal BackHeaderAndFooter As Boolean, ByVal FieldType As WdFieldType) As (List(Of Field), Boolean)
        Try
            Dim LstFields As New List(Of Field)
            Dim SelRng As Range
            Dim Hfrng As Range
            If AllorPart Then
                SelRng = gbl_MyWordApp.ActiveDocument.Content
            Else
                Dim result = BackSelectionRng()
                SelRng = result.Item1
                AllorPart = result.Item2
            End If

            If BackHeaderAndFooter Then
                ' Only the primary header and footer of each section the range touches are
                ' scanned, and their fields are listed before the body fields.
                For Each sec As Section In SelRng.Sections
                    Hfrng = sec.Headers(WdHeaderFooterIndex.wdHeaderFooterPrimary).Range
                    If Hfrng.Fields.Count > 0 Then
                        LstFields.AddRange(BackSelectionFieldTolist(Hfrng, FieldType))
                    End If
                    Hfrng = sec.Footers(WdHeaderFooterIndex.wdHeaderFooterPrimary).Range
                    If Hfrng.Fields.Count > 0 Then
                        LstFields.AddRange(BackSelectionFieldTolist(Hfrng, FieldType))
                    End If
                Next
            End If
            LstFields.AddRange(BackSelectionFieldTolist(SelRng, FieldType))
            Return (LstFields, AllorPart)
        Catch ex As Exception
            MessageBox.Show(ex.ToString, "系统异常", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally

        End Try
    End Function


    ''' <summary>
    ''' Selection is late-bound, so any object exposing Fields (Range or Selection) works. Only
    ''' wdFieldDocVariable is handled; any other FieldType yields an empty list.
    ''' </summary>
    Public Shared Function BackSelectionFieldTolist(Selection As Object, FieldType As WdFieldType) As List(Of Field)


        Dim reglist As New List(Of Field)
        For Each objReg As Field In Selection.Fields
            Select Case FieldType
                Case WdFieldType.wdFieldDocVariable
                    ' A field qualifies when its code text matches CDocVariable.MyTextReg.
                    If CDocVariable.MyTextReg.IsMatch(objReg.Code.Text) Then
                        reglist.Add(objReg)
                    End If
                Case Else

            End Select
        Next
        Return reglist
    End Function

    ''' <summary>
    ''' Switches to outline view and makes every paragraph whose outline level equals OutlineLevel
    ''' editable by everyone, after removing all existing such ranges; view, alerts and screen
    ''' updating are restored in Finally.
    ''' </summary>
    Public Shared Sub SelectParUseOutLine(ByVal OutlineLevel As Byte)

        '接下来是获取到所有的Heading 1 
        Dim startRng As Range
        Dim endRng As Range
        Dim cNum As Integer
        Dim myApp As Microsoft.Office.Interop.Word.Application = gbl_MyWordApp
        If ChkWordLockBeforeDo() Then Exit Sub
        Try
            myApp.DisplayAlerts = WdAlertLevel.wdAlertsNone
            myApp.ScreenUpdating = False
            myApp.ActiveDocument.DeleteAllEditableRanges(WdEditorType.wdEditorEveryone)
            myApp.ActiveDocument.ActiveWindow.ToggleRibbon()
            myApp.ActiveWindow.ActivePane.View.Type = WdViewType.wdOutlineView
            myApp.ActiveDocument.ActiveWindow.ToggleRibbon()
            myApp.ActiveWindow.View.ShowHeading(OutlineLevel)
            Dim para As Paragraph
            For Each para In myApp.ActiveDocument.Paragraphs
                startRng = para.Range
                ' Collapses the range onto the paragraph's last character, the paragraph mark,
                ' before selecting it.
                startRng.Start = startRng.End - 1
                startRng.Select()
                If CInt(startRng.ParagraphFormat.OutlineLevel) = OutlineLevel Then
                    ' Selects the paragraph text without its mark: for a paragraph "Title" plus
                    ' mark at 100–106, startRng.Start is 105, so SetRange(105 - 6 + 1, 105) gives
                    ' 100–105.
                    gbl_MyWordApp.Selection.SetRange(startRng.Start - startRng.Paragraphs(1).Range.Text.Length + 1, startRng.End - 1)
                    endRng = startRng.Application.Selection.Range
                    endRng.Editors.Add(WdEditorType.wdEditorEveryone)
                    ' The status shows the count before the increment, so it lags one behind the
                    ' items actually added.
                    gbl_MyWordApp.StatusBar = $"正在添加可编辑区域，已完成{cNum}项！"
                    System.Windows.Forms.Application.DoEvents()
                    cNum += 1
                End If
                startRng = Nothing
            Next
        Catch ex As Exception
            MessageBox.Show(New CGetWinHandle(CToolUtils.GetActiveWindow), ex.ToString, "系统异常", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            myApp.ScreenUpdating = True
            myApp.DisplayAlerts = WdAlertLevel.wdAlertsAll
            myApp.ActiveWindow.ActivePane.View.Type = WdViewType.wdPrintView
            myApp.ActiveDocument.ActiveWindow.ToggleRibbon()
            ActivateRibbonTab(GetAddinFeature(GetAddinInstance()))
            ' Called without Await, so Finally continues before the toggle completes.
            ToggleEditableRangesAsync()
            ' The completion notice appears only when Err.Number is zero.
            If Err.Number = 0 Then
                CToolUtils.NotisFyShow(Nothing, $"共找到{cNum}项大纲级别项目，任务完成！", System.Windows.Forms.ToolTipIcon.Info, 200)
            End If
            myApp = Nothing
        End Try
    End Sub

    '选择段落并将所有正文文字部分添加为可编辑区域
    Public Shared Async Sub SelectPar_OutTableZhengWen()

        Dim startRng As Range
        Dim MyDocument As Document
        Dim myApp As Microsoft.Office.Interop.Word.Application = gbl_MyWordApp
        Try
            If ChkWordLockBeforeDo() Then Exit Sub
            ' Doc variable text is unlocked before editable ranges are rebuilt.
            ChangeDocVariableTextLock(False, gbl_MyWordApp)
            MyDocument = myApp.ActiveDocument
            With MyDocument
                .DeleteAllEditableRanges(WdEditorType.wdEditorEveryone)
                Dim TableCount As Integer
                Dim i As Integer
                TableCount = .Tables.Count
                If TableCount = 0 Then
                    ' Level 10 is wdOutlineLevelBodyText, so with no tables every body-text
                    ' paragraph becomes editable.
                    AddEditorsForOutlineLevel(.Paragraphs, 10)
                Else
                    ' Text before the first table becomes a region only when the document does not
                    ' start inside a table.
                    If Not .Paragraphs(1).Range.Information(WdInformation.wdWithInTable) Then
                        '如果第一个段落不在表格中
                        '添加第一个可编辑区域
                        startRng = .Range(0, .Tables(1).Range.Start)
                        AddEditorsForOutlineLevel(startRng.Paragraphs, 10)
                    End If

                    ' Handles the gaps between consecutive tables; the i = TableCount exit stops
                    ' before Tables(i + 1) would be out of range. With 3 tables, gaps 1–2 and 2–3
                    ' are handled here and the text after table 3 follows below.
                    For i = 1 To TableCount
                        .Application.StatusBar = $"正在添加第{i + 1}个可编辑区域，总计{TableCount + 1}个！"
                        System.Windows.Forms.Application.DoEvents()
                        If i = TableCount Then
                            Exit For
                        End If

                        startRng = .Range(.Tables(i).Range.End, .Tables(i + 1).Range.Start)
                        AddEditorsForOutlineLevel(startRng.Paragraphs, 10)
                    Next
                    '从最后一个表格到文档的结束，是最后一个可编辑区域
                    .Application.StatusBar = $"正在添加第{i + 1}个可编辑区域，总计{TableCount + 1}个！"
                    ' The final region runs from the end of the last table to the end of the
                    ' content.
                    startRng = .Range(.Tables(TableCount).Range.End, .Content.End)
                    AddEditorsForOutlineLevel(startRng.Paragraphs, 10)
                End If
            End With
            MyDocument = Nothing
            Await ToggleEditableRangesAsync()
            ' The message always reports 0 items, regardless of how many regions were added.
            CToolUtils.NotisFyShow(Nothing, "共找到0项大纲级别项目，⚠任务完成！", System.Windows.Forms.ToolTipIcon.Info, 200)
            myApp = Nothing
        Catch ex As Exception
            MessageBox.Show(New CGetWinHandle(CToolUtils.GetActiveWindow), ex.ToString, "系统异常", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally

        End Try
    End Sub


    ''' <summary>
    ''' paragraphs is late-bound so both Document.Paragraphs and Range.Paragraphs can be passed;
    ''' only paragraphs whose OutlineLevel equals level get the everyone editor.
    ''' </summary>
    Private Shared Sub AddEditorsForOutlineLevel(ByVal paragraphs As Object, ByVal level As Byte)
        For Each para As Paragraph In paragraphs
            If para.OutlineLevel = level Then
                Dim paraEditors As Editors = para.Range.Editors
                paraEditors.Add(WdEditorType.wdEditorEveryone)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Deletes each document variable while enumerating Doc.Variables.
    ''' </summary>
    Public Shared Sub DeleteAllVariable(ByVal Doc As Document)
        For Each CSrng As Variable In Doc.Variables
            CSrng.Delete()
        Next
    End Sub


End Class
