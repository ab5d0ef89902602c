' Part of a Word task pane that picks an Excel range as a sheet-qualified address, saves pane
' settings under the "SpecialInfor" style, and collects numbered headings from Word's outline. It
' also manages named schemes (FangAn) stored in the "SystemConfig" database. LoadSpecialItemNames
' fills the FangAn list and selects its first item; that selection, like any later one, raises
' SelectedIndexChanged, which rebinds Report2 to that scheme's rows. Deleting a scheme reselects
' the first remaining one, so Report2 follows. GetOutlineTitleTree switches Word into outline view
' and must restore the view, ribbon and screen updating on both its success and failure paths.
Imports System.Data.SQLite
Imports System.Text.RegularExpressions
Imports AddinExpress.WD
Imports Pelrevan.Common
Imports Pelrevan.Tools
Imports DevComponents.DotNetBar
Imports HtmlAgilityPack
Imports Microsoft.Office.Core
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel
Imports Microsoft.Office.Interop.Word
Imports Newtonsoft.Json
Imports SqlSugar
Imports Application = Microsoft.Office.Interop.Word.Application
Imports MessageBox = System.Windows.Forms.MessageBox

Partial Public Class ADXWordTaskPane_AddNotesZhuShihao
    Inherits ADXWordTaskPane

    ''' <summary>
    ''' Shows Excel's range-picking InputBox (Type 8), with the current selection as its default,
    ''' and returns "SheetName!$A$1:$B$2". If the user cancels, TryCast yields Nothing and the
    ''' function returns the never-assigned String, which is Nothing. When lx is 5 and point is
    ''' given, the picked range is realigned to point's rows.
    ''' </summary>
    Private Function ReadWorkbookRangeText(WorDApp As Workbook, point As Microsoft.Office.Interop.Excel.Range, lx As Byte) As String
        Dim sheets As String
        Dim rngResult As Microsoft.Office.Interop.Excel.Range
        Dim newWorDApp As Workbook
        Dim Wordhand As IntPtr
        Dim Ship As Boolean
        Dim fistR, endR, loRow, offRow As Integer

        newWorDApp = WorDApp
        ' Raises the Excel window above other windows so the InputBox is visible over Word.
        Wordhand = New IntPtr(newWorDApp.Application.Hwnd)
        CToolUtils.WindowsMostTop(Wordhand, True)
        rngResult = newWorDApp.Application.Selection
        rngResult = TryCast(newWorDApp.Application.InputBox("请选择区域", "选择区域", rngResult.Address(1, 1, XlReferenceStyle.xlA1), , , , , 8), Microsoft.Office.Interop.Excel.Range)
        Ship = rngResult IsNot Nothing
        If Not Ship Then
            newWorDApp = Nothing
            Return sheets
        End If
        CToolUtils.WindowsMostTop(Me.Handle, False)
        ' Keeps the picked columns but takes rows from point. For example, point spans rows 10–14
        ' and the user picks B3:C3: offRow = 10 − 3 = 7, Offset gives B10:C10, and Resize(5) gives
        ' B10:C14.
        If lx = 5 AndAlso point IsNot Nothing Then
            fistR = point.Cells(1).Row
            endR = point.Cells(point.Cells.Count).Row
            loRow = rngResult.Cells(1).Row
            offRow = fistR - loRow
            rngResult = rngResult.Offset(offRow).Resize(endR - fistR + 1)
        End If
        ' Parent is the worksheet, so the address is prefixed with its name without quoting.
        sheets = String.Format("{0}!{1}", rngResult.Parent.Name, rngResult.Address(1, 1, XlReferenceStyle.xlA1))
        Return sheets
    End Function

    ''' <summary>
    ''' Pushes the current combo texts into their item lists, then writes ten SpecialInfor settings
    ''' in one update. An exception shows the message and nothing is written.
    ''' </summary>
    Private Sub SaveSettingsToDatabase()
        Try
            Dim newDic As New Dictionary(Of String, String)
            Dim rdWordGQTx21 As String = HeBingItems.Text
            ' A typed value not yet in the list is added first, so the joined list below includes
            ' it. The list is joined with commas, so an item containing a comma cannot be told
            ' apart from two items.
            If Not HeBingItems.Items.Contains(rdWordGQTx21) Then HeBingItems.Items.Add(rdWordGQTx21)
            Dim rdWordGQTx22 As String = String.Join(",", HeBingItems.Items.Cast(Of String).ToArray)
            Dim rdWordGQTx1 As String = ParentCompanyItems.Text
            If Not ParentCompanyItems.Items.Contains(rdWordGQTx1) Then ParentCompanyItems.Items.Add(rdWordGQTx1)
            Dim rdWordGQTx12 As String = String.Join(",", ParentCompanyItems.Items.Cast(Of String).ToArray)
            ' Level values and check states are stored as text; CStr of a Boolean gives "True" or
            ' "False".
            Dim rdWordGQTx4 As String = CStr(Firstlevel.Value)
            Dim rdWordGQTx5 As String = CStr(LastLevel.Value)

            Dim updateItems As New List(Of CSettings)

            With updateItems
                .Add(New CSettings With {
                             .Style = "SpecialInfor",
                             .SetName = "ChengBanRen",
                             .Value = rdWordGQTx22
                             })
                .Add(New CSettings With {
                             .Style = "SpecialInfor",
                             .SetName = "BaoRen",
                             .Value = rdWordGQTx12
                             })
                .Add(New CSettings With {
                             .Style = "SpecialInfor",
                             .SetName = "ZhuShenRen",
                             .Value = rdWordGQTx1
                             })
                .Add(New CSettings With {
                             .Style = "SpecialInfor",
                             .SetName = "ZhuShenRen2",
                             .Value = rdWordGQTx21
                             })
                .Add(New CSettings With {
                             .Style = "SpecialInfor",
                             .SetName = "ShenHeRen1",
                             .Value = rdWordGQTx4
                             })
                .Add(New CSettings With {
                             .Style = "SpecialInfor",
                             .SetName = "BaoGaoShenhe",
                             .Value = rdWordGQTx5
                             })
                .Add(New CSettings With {
                             .Style = "SpecialInfor",
                             .SetName = "appointCbl",
                             .Value = CStr(ReplaceMLevel.Checked)
                             })
                .Add(New CSettings With {
                             .Style = "SpecialInfor",
                             .SetName = "ReportDate",
                             .Value = CStr(ReplaceAllLevel.Checked)
                             })
                .Add(New CSettings With {
                             .Style = "SpecialInfor",
                             .SetName = "AllSepText",
                             .Value = AllSepText.Text
                             })
                .Add(New CSettings With {
                             .Style = "SpecialInfor",
                             .SetName = "BackParentLevel",
                             .Value = CStr(BackParentLevel.Checked)
                             })
            End With

            CDoSql.UpdateValueToSettingDB(updateItems)

        Catch ex As Exception
            MessageBox.Show(ex.ToString, "错误", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' 章节
    ''' </summary>
    ''' <param name="xmlDoc"></param>
    ''' <returns></returns>
    Private Function GetOutlineTitleTree(xmlDoc As Regex, SyMl As Byte, LyMl As Byte, OKstr As Boolean, findstr As String) As List(Of CTitleOutLinelevel.CXmlDocMapTree)
        Dim ListItem As List(Of CTitleOutLinelevel.CXmlDocMapTree) = Nothing
        Dim _wordhandle As Application = WordAddin.AppGlobals.WordApp
        Try
            Dim Query As New Regex(findstr)
            CToolUtils.AppUpdateAndDisplayAlerts(False, WordAddin.AppGlobals.WordApp)

            Dim DC As Document = _wordhandle.ActiveDocument
            Dim SrNg As Microsoft.Office.Interop.Word.Range = _wordhandle.Selection.Range

            ' Outline view, limited to headings through LyMl. The ribbon toggle here is undone by
            ' the second toggle at the end, so the two must stay paired.
            _wordhandle.ActiveWindow.ActivePane.View.Type = WdViewType.wdOutlineView
            _wordhandle.ActiveWindow.View.ShowHeading(LyMl)
            DC.ActiveWindow.ToggleRibbon()

            DC.Content.Paragraphs(1).Range.Select()

            Dim myRange As Microsoft.Office.Interop.Word.Range = _wordhandle.Selection.Range
            ListItem = New List(Of CTitleOutLinelevel.CXmlDocMapTree)

            Dim _parent As String
            Dim mm As String
            While Not myRange Is Nothing
                With myRange
                    ' Collapses the paragraph range to its last character before reading its
                    ' outline level and list format.
                    .Start = .End - 1
                    .Select()
                    Dim fll = .ParagraphFormat.OutlineLevel
                    ' Any SyMl paragraph resets the parent, so a non-matching heading stops
                    ' collection until a matching one appears. Paragraphs before the first SyMl
                    ' heading are never collected.
                    If fll = SyMl Then
                        _parent = Nothing
                        mm = CStringUtils.ReplaceHideChar(.Paragraphs(1).Range.Text.Replace(ChrW(13), ""))
                        If Query.IsMatch(mm) Then
                            _parent = .ListFormat.ListString
                        End If
                    End If
                    If _parent IsNot Nothing Then
                        If .ParagraphFormat.OutlineLevel = LyMl Then
                            Dim _Numbering As String
                            _Numbering = .ListFormat.ListString
                            If Len(_Numbering) > 0 Then
                                ' With OKstr set, the parent's numbering is prefixed. For example,
                                ' parent "一、" with child "（二）" and a pattern removing the brackets
                                ' gives "一、二".
                                _Numbering = xmlDoc.Replace(_Numbering, "")
                            End If
                            If OKstr Then _Numbering = _parent + _Numbering
                            ' Removes the paragraph mark and Chr(7), the end-of-cell mark in
                            ' tables.
                            Dim _RngText = .Paragraphs(1).Range.Text.Replace(ChrW(13), "").Replace(Chr(7), "")
                            ListItem.Add(New CTitleOutLinelevel.CXmlDocMapTree With {.Numbering = _Numbering, .RngText = _RngText, .ParentID = mm})
                        End If
                    End If
                End With
                ' Next returns Nothing after the last paragraph, which ends the loop.
                myRange = myRange.Next(Unit:=Microsoft.Office.Interop.Word.WdUnits.wdParagraph, Count:=1)
            End While
            ' Restores print view, not necessarily the view that was open before, then reselects
            ' the user's original range.
            _wordhandle.ActiveWindow.ActivePane.View.Type = WdViewType.wdPrintView

            _wordhandle.ActiveDocument.ActiveWindow.ToggleRibbon()
            SrNg.Select()
            CToolUtils.AppUpdateAndDisplayAlerts(True, WordAddin.AppGlobals.WordApp)
            Return ListItem
        Catch ex As Exception
            ' Same cleanup as the normal path, except the original selection is not restored;
            ' execution then falls through and the function returns Nothing.
            _wordhandle.ActiveWindow.ActivePane.View.Type = WdViewType.wdPrintView
            _wordhandle.ActiveDocument.ActiveWindow.ToggleRibbon()
            CToolUtils.AppUpdateAndDisplayAlerts(True, WordAddin.AppGlobals.WordApp)
            _wordhandle.StatusBar = ""
            MessageBox.Show(ex.ToString, "错误", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        _wordhandle = Nothing
    End Function

    ''' <summary>
    ''' 更新方案
    ''' </summary>
    Private Sub LoadSpecialItemNames()
        Dim haveArr As Boolean
        ' Distinct scheme names. Items are appended to FangAn without clearing it first.
        Dim queryItem = WordAddin.AppGlobals.SqlClient.GetConnection("SystemConfig").Queryable(Of CSystem_Table.CAddNoteSpecialItemRelation).Select("FangAn").Distinct
        ' Setting SelectedIndex to 0 raises SelectedIndexChanged, which loads the first scheme
        ' into Report2.
        Dim itemNames As String() = queryItem.Select(Function(n) n.FangAn).ToArray
        haveArr = itemNames.Length > 0
        If haveArr Then
            FangAn.Items.AddRange(itemNames)
            FangAn.SelectedIndex = 0
        End If
    End Sub

    ''' <summary>
    ''' After a Yes confirmation, deletes every relation row whose FangAn equals the current text,
    ''' then removes that name from the list.
    ''' </summary>
    Private Sub OnDeleteRelationClick(sender As Object, e As EventArgs) Handles DelFangAn.Click
        Dim fangAn As String = Me.FangAn.Text
        If fangAn.Length <= 0 Then Exit Sub
        Dim Result As Boolean
        Result = MessageBox.Show(Me, String.Format("删除方案{0}", fangAn), "错误", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes
        If Not Result Then Exit Sub

        WordAddin.AppGlobals.SqlClient.GetConnection("SystemConfig").Deleteable(Of CSystem_Table.CAddNoteSpecialItemRelation) _
        .Where(Function(oo) oo.FangAn.Equals(fangAn)).ExecuteCommand()
        Me.FangAn.Items.Remove(fangAn)
        ' Selecting the first remaining scheme rebinds Report2 through OnInsertNoteClick.
        If Me.FangAn.Items.Count > 0 Then Me.FangAn.SelectedIndex = 0
        CToolUtils.NotisFyShow(Nothing, "数据删除成功", ToolTipIcon.Info, 200)
    End Sub

    Private Sub OnPanelChanging(sender As Object, e As PanelChangingEventArgs) Handles NavigationPane1.PanelChanging
        ' Row add and delete buttons apply to Report2, so they are hidden on the panel named "表格".
        ' RecalcLayout refits the bar after the visibility change.
        AddRow.Visible = Not e.NewPanel.Name.Equals("表格")
        DelRow.Visible = Not e.NewPanel.Name.Equals("表格")
        Bar1.RecalcLayout()
    End Sub

    Private Sub OnAddRowsClick(sender As Object, e As EventArgs) Handles AddRow.Click
        CToolUtils.AddRows(Report2, 25, -1, Nothing)
    End Sub

    Private Sub OnReportButtonClick(sender As Object, e As EventArgs) Handles DelRow.Click
        Report2.DeleteLastRows()
    End Sub

    ''' <summary>
    ''' Runs on every change of scheme selection. Single quotes are doubled so the name stays one
    ''' SQL literal; for example, O'K becomes 'O''K'.
    ''' </summary>
    Private Sub OnInsertNoteClick(sender As Object, e As EventArgs) Handles FangAn.SelectedIndexChanged
        Dim _Spacefangan As String = FangAn.Text
        Report2.BindObjectToReport(GetSqliteConnectionString(), String.Format("SELECT * FROM AddNotesSpecialItemRelations WHERE FangAn = '{0}'", Replace(_Spacefangan, "'", "''")), "底表方案")
    End Sub
End Class
