' A Word form that processes list-numbering entries built from a chosen start number, working on
' the active document. On load it restores the start number from user settings and binds Report1
' to a SQLite settings table, which is saved back when the form closes. The start button stores
' the number, then NumberAutoChange finds each entry's bookmark by style name, clears tab stops in
' the table holding that bookmark, and deletes the bookmark. All these edits share one custom undo
' record.
Imports Microsoft.Office.Interop.Word

Public Class FFormat_AutoListConvert

    Const sCaption_ = "将段落样式-编号列表转换"

    Private Sub FFormat_AutoListConvert_Load(a As Object, b As EventArgs) Handles Me.Load
        NumericUpDown1.Value = My.Settings.AutoListStartNum
        CToolUtils.BindObjtoReport(Report1, Pelrevan.Tools.CSqlconfig.Sqlite_SettingConnstr, "ParagraphStyle_CommonDetail", "PReT0nk2UTcSw1vK5U0W")
    End Sub

    Private Sub FFormat_AutoListConvert_Closed(a As Object, b As EventArgs) Handles Me.Closed
        CToolUtils.SaveSqlitToDatabase(Report1)
    End Sub

    Private Sub CListStore_ShowDialog()
        Dim Word As Microsoft.Office.Interop.Word.Application
        Word = CType(getApp(), Microsoft.Office.Interop.Word.Application)
        ' Work continues only when the selection is a bare insertion point; any selected text gets
        ' a warning instead.
        If Word.Selection.Type = WdSelectionType.wdSelectionIP Then
            Dim Rg = Word.ActiveDocument.Content
            Rg = Word.Selection.Range
        Else
            MessageBox.Show(Me, "您必须启动到段落起始位置,才能执行此操作", sCaption_, MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
        End If
    End Sub

    Private Sub FFormat_AutoListConvert_StartExchangeButtonClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles StartExchangeButton.Click
        ' The value is saved first and then read back, so the numbering always uses the persisted
        ' setting.
        My.Settings("AutoListStartNum") = CInt(NumericUpDown1.Value)
        My.Settings.Save()
        Dim AutoListStartNum = My.Settings.AutoListStartNum
        Dim Word As Microsoft.Office.Interop.Word.Application
        Try
            Word = CType(getApp(), Microsoft.Office.Interop.Word.Application)
            NumberAutoChange(Word, AutoListStartNum)
        Catch ex As System.Exception
            MessageBox.Show(Me, ex.ToString, sCaption_, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try
    End Sub

    Private Sub NumberAutoChange(Word As Microsoft.Office.Interop.Word.Application, ByVal AutoListStartNum As Integer)
        Dim AutoSp = CReportFormat.CListNumber.CreateOneNumber(Nothing, AutoListStartNum)

        ' Grouping every edit under one custom record lets a single undo reverse the whole
        ' conversion.
        Word.UndoRecord.StartCustomRecord("增加段落编号列表")
        Try
        With Word.ActiveDocument.Bookmarks
            For Each Stylex In AutoSp
                ' Pumping messages once per entry keeps the form responsive during long loops.
                System.Windows.Forms.Application.DoEvents()
                Dim Vb As Bookmark
                Dim RG As Range
                Vb = .Item(Stylex.StyleName)
                ' A duplicate is edited so that moving it never shifts the bookmark's own range.
                RG = CType(Vb.Range.Duplicate, Range)

                With RG.Find
                    CType(.Replacement, Replacement).ClearFormatting()
                    .ClearFormatting()
                    .Text = CReportFormat.CListNumber.WordNumSearchStr(Stylex)
                    .Forward = True
                    .MatchWildcards = True
                End With
                RG.End = RG.Start
                ' Collapsing to the start first means Tables(1) is the table at the bookmark's
                ' beginning; this fails if no table is there.
                RG = RG.Tables(1).Range
                Dim PStar = RG.ParagraphFormat
                With PStar.TabStops
                    .ClearAll()
                End With
                With RG.Find
                    CType(.Replacement, Replacement).ClearFormatting()
                    .ClearFormatting()
                    .Wrap = Microsoft.Office.Interop.Word.WdFindWrap.wdFindStop
                    .Format = True
                    .MatchWholeWord = True
                    .MatchSoundsLike = True
                    .MatchAllWordForms = True
                End With
                ' Each bookmark is removed once its table has been processed.
                Vb.Delete()
            Next
        End With

        Finally
        ' Closing the record in Finally keeps the undo stack consistent even when an entry throws.
        With Word.UndoRecord
            .EndCustomRecord()
        End With
        End Try
    End Sub
End Class
