Imports System.Runtime.CompilerServices
Imports System.Text.RegularExpressions
Imports SqlSugar
Imports MSWord = Microsoft.Office.Interop.Word

' The members of FFormat_ParFormatApply that its code calls and no file declared. The heading
' and text rules use the pieces the code keeps for them: PredicateCache, ParagraphApplyRunner,
' BuildNumberingRegexes and GetTitleApply_FromDoc.
Partial Public Class FFormat_ParFormatApply
    Inherits DevComponents.DotNetBar.Office2007Form

    ''' <summary>Named captions, each the token of its name (as ResS in HiddenStrings.vb).</summary>
    Private Const Cap_Tip As String = "#Cap_Tip"
    ''' <summary>The pattern of heading style names; group 1 is the level.</summary>
    Private Const _Cap_TitleTextStyle As String = "#_Cap_TitleTextStyle"

    ''' <summary>The formatting jobs the apply button starts on a pool thread.</summary>
    Private Delegate Sub ApplyDelegate()

    Private Shared Function GetAccentColor() As Color
        Return Color.FromArgb(1, 115, 199)
    End Function

    Private Shared Function GetSqliteSettingConnectionString() As String
        Return Pelrevan.Tools.CSqlconfig.Sqlite_SettingConnstr
    End Function

    Private Shared Sub SaveReportToSqlite(report As Object)
        DirectCast(report, Reporting.Report).SaveToSqlite()
    End Sub

    ''' <summary>
    ''' Fills Report1 with the heading rules, from the stored query or (blWaiting) from the
    ''' styles of the active document; the grid is filled on the form's thread.
    ''' </summary>
    Private Sub GetCurrentTitleApplyStyles(blWaiting As Boolean)
        Dim runner As New ParagraphApplyRunner With {._skipApply = blWaiting, ._parentForm = Me}
        If InvokeRequired Then
            Invoke(New MethodInvoker(AddressOf runner.ApplyParagraphFormat))
        Else
            runner.ApplyParagraphFormat()
        End If
    End Sub

    ''' <summary>Reloads the grid of the given tab: 0 the heading rules, 1 the text rules.</summary>
    Private Sub RefreshTab(index As Integer)
        If index = 0 Then
            ApplyParagraphFormat(AutoLoadWordStyle.Checked)
        Else
            Report2.BindDataSource()
        End If
    End Sub

    ''' <summary>
    ''' Heading page: every paragraph of the selection (or, when nothing is selected, of the
    ''' document) whose outline level has a ticked rule of level 1 to 9 gets that rule's style.
    ''' </summary>
    Private Sub ApplyTitleFormat()
        Dim cache As New PredicateCache()
        Dim rules = CType(WordAddin.AppGlobals.SqlClient, SqlSugarClient).GetConnection("").Queryable(Of CSystem_Table.ParApply_FromTitleApplyStyle)().ToList().
            Where(Function(x) cache.IsNumericLevelUpToNine(x) AndAlso IsTicked(x.SetCheck) AndAlso Not String.IsNullOrEmpty(x.StyleName)).
            ToDictionary(Function(x) CInt(cache.GetTitleLevelText(x)), Function(x) x.StyleName)
        If rules.Count = 0 Then
            CToolUtils.NotisFyShow(Nothing, Cap_Tip, ToolTipIcon.Warning, 200)
            Return
        End If
        Dim app As MSWord.Application = WordAddin.AppGlobals.WordApplication
        Dim rng As MSWord.Range = If(app.Selection.Type = MSWord.WdSelectionType.wdSelectionIP, app.ActiveDocument.Content, app.Selection.Range)
        app.UndoRecord.StartCustomRecord(Cap_Tip)
        Try
            For Each par As MSWord.Paragraph In rng.Paragraphs
                Dim level As Integer = CInt(par.OutlineLevel)
                If rules.ContainsKey(level) Then par.Style = rules(level)
            Next
        Finally
            app.UndoRecord.EndCustomRecord()
        End Try
    End Sub

    Private Shared Function IsTicked(v As String) As Boolean
        Return Not String.IsNullOrEmpty(v) AndAlso v <> "0" AndAlso Not v.Equals("False", StringComparison.OrdinalIgnoreCase)
    End Function

    ''' <summary>Gives each paragraph whose text matches a rule's numbering pattern that rule's style.</summary>
    Private Sub ApplyStylesByText(rules As List(Of CSystem_Table.CParApply_FromTextToStyle), rng As MSWord.Range)
        Dim patterns = BuildNumberingRegexes(rules)
        For Each par As MSWord.Paragraph In rng.Paragraphs
            Dim text As String = par.Range.Text
            For Each p In patterns.Values
                If p.Item1.IsMatch(text) Then
                    par.Style = p.Item2
                    Exit For
                End If
            Next
        Next
    End Sub

    ''' <summary>
    ''' As ApplyStylesByText, but the typed numbering is removed, so the numbering of the applied
    ''' (list) style takes its place.
    ''' </summary>
    Private Sub ApplyStylesWithAutoList(rules As List(Of CSystem_Table.CParApply_FromTextToStyle), rng As MSWord.Range)
        Dim patterns = BuildNumberingRegexes(rules)
        For Each par As MSWord.Paragraph In rng.Paragraphs
            Dim text As String = par.Range.Text
            For Each p In patterns.Values
                Dim m As Match = p.Item1.Match(text)
                If m.Success AndAlso m.Index = 0 Then
                    Dim numberRange As MSWord.Range = par.Range.Duplicate
                    numberRange.SetRange(par.Range.Start, par.Range.Start + m.Length)
                    numberRange.Delete()
                    par.Style = p.Item2
                    Exit For
                End If
            Next
        Next
    End Sub
End Class

Friend Module FFormatReportExtensions
    ''' <summary>Loads the whole table into the report, ordered by the given column, for editing and saving back.</summary>
    <Extension()>
    Friend Sub LoadFullDoc(report As Reporting.Report, connectionString As String, orderColumn As String, table As String)
        report.LoadReport(connectionString, String.Format("select * from [{0}] order by [{1}]", table, orderColumn), table)
    End Sub
End Module
