' Reformats numbers in the active Word document's selection according to user settings.
' FormatDocument builds NumReg and onlyFloatNums from the AddThousandNoEndwith setting, wraps all
' edits in one custom undo record with screen updating and alerts off, and sends a normal
' selection to FormatSelection or a selection inside a table to FormatTable. FormatSelection walks
' the AllNumReg matches with Word's Find and rewrites each one in place; FormatTable rewrites
' qualifying cells or their first field. Both pass text to FormatNumberText or
' NormalizeNumberText, chosen by the export flag. NumReg and onlyFloatNums are set only by
' FormatDocument, so it must run before the other methods.
Imports Pelrevan.Word
Imports System.Text.RegularExpressions
Imports Word = Microsoft.Office.Interop.Word
Namespace Global.WordNumberFormatting
Partial Module WordDocumentFormatter
#Region "读出文字"

    ''' <summary>
    ''' The constructor sets AllNumReg, PartNumReg and IdendityCardReg once; NumReg is rebuilt on
    ''' every FormatDocument call and is used only by FormatTable.
    ''' </summary>
    Private NumReg, AllNumReg, PartNumReg, IdendityCardReg As Regex

    Private notClear As Boolean
    ''' <summary>
    ''' Holds the raw comma-separated entries of the setting; a selection match whose last character
    ''' equals one of them is left untouched.
    ''' </summary>
    Private onlyFloatNums As List(Of String)

    ''' <summary>
    ''' Module constructor, run once before the module is first used, so the fixed patterns are
    ''' compiled a single time.
    ''' </summary>
    Sub New()
        AllNumReg = New Regex(CStr(GetResourceString(130194)))
        PartNumReg = New Regex(CStr(GetResourceString(130260)))
        IdendityCardReg = New Regex(CStr(GetResourceString(130320)))
        notClear = False
    End Sub

    Public Sub FormatDocument(ByVal isExportOnlyNum As Boolean)
        Try
            Dim onlyFloatNumsStr As String = My.Settings.AddThousandNoEndwith '可以添加千分位，且没有其它字符结尾的正则表达式 
            ' The list is taken before the string is reduced below, so onlyFloatNums keeps the
            ' unreduced entries.
            onlyFloatNums = onlyFloatNumsStr.Split(","c).ToList
            Dim OnlyNumReg As Regex = New Regex(CStr(GetResourceString(130354))) '只读取数字 
            onlyFloatNumsStr = OnlyNumReg.Replace(onlyFloatNumsStr, CStr(GetResourceString(99920))) '只保留数字 

            ' The pattern is resource 130406 followed by format 130502, filled with the reduced
            ' setting string after resource 55840 text is removed.
            NumReg = New Regex(CStr(GetResourceString(130406)) & String.Format(CStr(GetResourceString(130502)), onlyFloatNumsStr.Replace(CStr(GetResourceString(55840)), "")))
            Dim AllCanAdd00, parRound2, tableAdd00, tableRound2 As Boolean
            With My.Settings
                AllCanAdd00 = .ParaAdd00
                parRound2 = .ParaRound2
                tableAdd00 = .TableAdd00
                tableRound2 = .TableRound2
            End With
            ' A custom undo record lets a single undo revert every edit made by this run.
            With WordAddin.AppGlobals.WordApplication
                .UndoRecord.StartCustomRecord(CStr(GetResourceString(33504)))
                CToolUtils.AppUpdateAndDisplayAlerts(False, WordAddin.AppGlobals.WordApplication)
                ' The normal-selection test comes first, so a plain text selection inside a table
                ' still goes to FormatSelection; FormatTable gets only the other selection types
                ' found in a table.
                If .Selection.Type = Word.WdSelectionType.wdSelectionNormal Then
                    FormatSelection(.Selection, isExportOnlyNum, AllCanAdd00, parRound2)
                ElseIf CBool(.Selection.Information(Word.WdInformation.wdWithInTable)) Then
                    FormatTable(.Selection.Cells, isExportOnlyNum, tableAdd00, tableRound2)
                Else
                    CToolUtils.NotisFyShow(Nothing, CStr(GetResourceString(120442)), ToolTipIcon.Error, 200)
                End If
                CToolUtils.AppUpdateAndDisplayAlerts(True, WordAddin.AppGlobals.WordApplication)
                .UndoRecord.EndCustomRecord()
            End With
        Catch ex As Exception
            CToolUtils.AppUpdateAndDisplayAlerts(True, WordAddin.AppGlobals.WordApplication) '确保一定完成
            ' The exception text is shown to the user rather than rethrown, so the caller never
            ' sees the failure.
            MessageBox.Show(ex.ToString, CStr(GetResourceString(12134)), MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' The Finally block runs on both paths, so updating and alerts are switched back on
            ' even when no exception occurred.
            CToolUtils.AppUpdateAndDisplayAlerts(True, WordAddin.AppGlobals.WordApplication)
        End Try
    End Sub

    '导出表格
    Private Sub FormatTable(Cells As Word.Cells, isExportOnlyNum As Boolean, tableAdd00 As Boolean, tableRound2 As Boolean)
        Dim rng As Word.Range
        Dim text As String
        With WordAddin.AppGlobals.WordApplication
            For Each cell As Word.Cell In Cells
                rng = .ActiveDocument.Range(cell.Range.Start, cell.Range.End - 1)    '去除末尾单元格自带的回车符
                If Len(rng.Text) > 0 Then
                    ' The pattern's matches are removed only from this test copy; GetFieldText
                    ' reads the cell text again from rng.
                    text = IdendityCardReg.Replace(rng.Text, "")
                    ' AndAlso short-circuits in order: the text must be non-empty, numeric once
                    ' resource 66028 text is removed, rejected by IdCardCheck, and matched by
                    ' NumReg.
                    If Len(text) > 0 AndAlso IsNumeric(text.Replace(CStr(GetResourceString(66028)), "")) AndAlso Not CToolUtils.IdCardCheck(text) AndAlso NumReg.IsMatch(text) Then
                        ' The range itself is passed so GetFieldText can edit a field code in
                        ' place.
                        text = GetFieldText(isExportOnlyNum, rng, tableAdd00, tableRound2)
                        ' Nothing means the field was edited in place or the zero is kept, so the
                        ' cell text stays.
                        If text IsNot Nothing Then rng.Text = text
                    End If
                End If
            Next
        End With
    End Sub

    Private Sub FormatSelection(rng As Word.Selection, exportOnlyNum As Boolean, paraAdd00 As Boolean, paraRound2 As Boolean)
        Dim matchCol, partCol As MatchCollection
        Dim numstr, partNum, newText As String
        Dim selEnd, findEnd, offset As Double
        Dim sel As Word.Selection
        If Not AllNumReg.IsMatch(rng.Text) Then Return
        ' Matches are taken once from the original text; selEnd records the original end so the
        ' search window can follow the length changes made by each replacement.
        matchCol = AllNumReg.Matches(rng.Text)
        selEnd = rng.End
        ' Clearing formatting keeps an earlier format condition from filtering these searches.
        rng.Find.ClearFormatting()
        For Each m As Match In matchCol
            numstr = m.Groups(0).Value
            With rng.Find
                .Text = numstr
                .Replacement.Text = ""
                .Forward = True
                ' Running Find on the selection selects the found text, so sel and findEnd then
                ' describe the current match.
                .Execute()
                sel = WordAddin.AppGlobals.WordApplication.Selection
                findEnd = sel.End
                If Not onlyFloatNums.Contains(CStr(numstr.Last)) Then
                    ' Only the first PartNumReg match is reformatted; the rest of numstr is
                    ' appended back after it.
                    partCol = PartNumReg.Matches(numstr)
                    partNum = partCol(0).Groups(0).Value
                    If Not CToolUtils.IdCardCheck(partNum) Then
                        newText = GetResolvedText(exportOnlyNum, partNum, paraAdd00, paraRound2)
                        ' A number that failed to format (Nothing) is kept as it was.
                        If newText Is Nothing Then newText = partNum
                        ' Replace removes every occurrence of partNum from numstr, leaving the
                        ' trailing characters to reattach.
                        newText = newText & Replace(numstr, partNum, "")
                        ' The offset builds up the net length change; a 4-character match
                        ' rewritten as 8 characters adds 4, so selEnd + offset still marks the end
                        ' of the original selection.
                        offset = offset + Len(newText) - Len(numstr)
                        sel.Text = newText
                    Else
                        newText = numstr
                    End If
                Else
                    newText = numstr
                End If
            End With
            ' The next search starts just after the rewritten text and runs to the shifted end, so
            ' each number is found once and in order. For example, findEnd 20, numstr length 4 and
            ' newText length 8 give a start of 24.
            rng.SetRange(CInt(findEnd + Len(newText) - Len(numstr)), CInt(selEnd + offset))
        Next
        ' Move collapses the selection left over from the last search.
        WordAddin.AppGlobals.WordApplication.Selection.Move()
        CBackOpenWordObjects.DeletePelrevanOldSelectBM()
    End Sub

    ''' <summary>
    ''' With exportOnlyNum off, the rounding flag is ignored. A Nothing from FormatNumberText is
    ''' passed on to the caller.
    ''' </summary>
    Private Function GetResolvedText(exportOnlyNum As Boolean, strs As String, paraAdd00 As Boolean, paraRound2 As Boolean) As String
        If exportOnlyNum Then
            Return FormatNumberText(strs, paraAdd00, paraRound2)
        Else
            Return NormalizeNumberText(strs, paraAdd00)
        End If
    End Function

    ''' <summary>
    ''' Returns Nothing, leaving the cell text as it is, whenever it edits the first field in place
    ''' or the cell value is zero. Otherwise it returns the reformatted text.
    ''' </summary>
    Private Function GetFieldText(exportOnlyNum As Boolean, rng As Word.Range, paraAdd00 As Boolean, paraRound2 As Boolean) As String
        Dim text As String = Trim(rng.Text)
        Dim result As String
        If exportOnlyNum Then
            If text.Contains(CStr(GetResourceString(115380))) Then
                If rng.Fields.Count > 0 Then
                    ' The switch text is added to the field code only if the code does not already
                    ' contain resource 130514, and the field is then updated to show the new
                    ' result.
                    If Not rng.Fields(1).Code.Text.Contains(CStr(GetResourceString(130514))) Then
                        rng.Fields(1).Code.Text = String.Format(CStr(GetResourceString(130534)), rng.Fields(1).Code.Text, GetResourceString(130552))
                        rng.Fields(1).Update()
                    End If
                ElseIf Not Convert.ToDouble(text.Replace(CStr(GetResourceString(66028)), "")) = 0 Then
                    result = FormatNumberText(text, paraAdd00, paraRound2)
                End If
            Else
                If rng.Fields.Count > 0 Then
                    ' Without the separator text, the add-zeros flag alone decides whether the
                    ' resource 130552 switch is added to or removed from the field code.
                    If paraAdd00 Then
                        rng.Fields(1).Code.Text = String.Format(CStr(GetResourceString(130534)), rng.Fields(1).Code.Text, GetResourceString(130552))
                    Else
                        rng.Fields(1).Code.Text = Replace(rng.Fields(1).Code.Text, CStr(GetResourceString(130552)), "")
                    End If
                    rng.Fields(1).Update()
                Else
                    result = FormatNumberText(text, paraAdd00, paraRound2)
                End If
            End If
        Else
            ' Outside export mode, the switch text is always removed from the field code.
            If rng.Fields.Count > 0 Then
                rng.Fields(1).Code.Text = Replace(rng.Fields(1).Code.Text, CStr(GetResourceString(130552)), "")
                rng.Fields(1).Update()
            Else
                result = NormalizeNumberText(text, paraAdd00)
            End If
        End If
        Return result
    End Function

    Private Function NormalizeNumberText(str As String, paraAdd00 As Boolean) As String
        Dim result As String
        If Not paraAdd00 Then
            ' When add-zeros is off, the text contains resource 115380, and the piece after the
            ' first split equals the number in resource 64716, resource 130582 text is also
            ' removed. Otherwise only resource 55840 text is removed.
            If str.Contains(CStr(GetResourceString(115380))) AndAlso Convert.ToDouble(Convert.ToDecimal(Split(str.Replace(CStr(GetResourceString(66028)), ""), CStr(GetResourceString(115380)))(1))) = CDbl(CStr(GetResourceString(64716))) Then
                result = str.Replace(CStr(GetResourceString(55840)), "").Replace(CStr(GetResourceString(130582)), "")
            Else
                result = str.Replace(CStr(GetResourceString(55840)), "")
            End If
        Else
            result = str.Replace(CStr(GetResourceString(55840)), "")
        End If
        Return result
    End Function

    ''' <summary>
    ''' 一定要读出四舍五入、截取小数后的数据
    ''' </summary>
    ''' <param name="str"></param>
    ''' <returns></returns>
    Private Function FormatNumberText(str As String, paraAdd00 As Boolean, paraRound2 As Boolean) As String
        Try
            Dim floatNum As Byte
            Dim result As String
            ' Keeps resource 66028 as a suffix only when it is the last character. An empty string
            ' throws here and ends up in the Catch, which returns Nothing.
            Dim suffix As String = CStr(If(CStr(str(str.Length - 1)) = CStr(GetResourceString(66028)), GetResourceString(66028), ""))
            Dim num As Double = Convert.ToDouble(Convert.ToDecimal(Replace(str.Replace(CStr(GetResourceString(66028)), ""), CStr(GetResourceString(55840)), "")))
            ' Mod 1 = 0 tests for a whole value; the separator and fraction length are inspected
            ' only in the branches below.
            If num Mod 1 = 0 Then
                Dim hasDot As Boolean = str.Contains(CStr(GetResourceString(115380)))
                If hasDot Then
                    floatNum = CByte(Len(Split(str, CStr(GetResourceString(115380)))(1)))
                    ' Cases are tried in order: with either flag set the value gets two decimals,
                    ' and with both off it gets none.
                    Select Case True
                        Case paraAdd00 Or paraRound2
                            ' FormatNumber with TriState.True groups digits by the current
                            ' culture.
                            result = String.Format(CStr(GetResourceString(105888)), FormatNumber(num, 2, TriState.UseDefault, TriState.UseDefault, TriState.True), suffix)
                        Case Not paraAdd00
                            result = String.Format(CStr(GetResourceString(105888)), FormatNumber(num, 0, TriState.UseDefault, TriState.UseDefault, TriState.True), suffix)
                        Case Not paraRound2
                            result = String.Format(CStr(GetResourceString(105888)), FormatNumber(num, Math.Min(2, CInt(floatNum)), TriState.UseDefault, TriState.UseDefault, TriState.True), suffix)
                    End Select
                Else
                    ' Without separator text, a whole value gets two decimals only when add-zeros
                    ' is on.
                    result = String.Format(CStr(GetResourceString(105888)), FormatNumber(num, CInt(IIf(paraAdd00, 2, 0)), TriState.UseDefault, TriState.UseDefault, TriState.True), suffix)
                End If
            Else
                ' floatNum counts the characters after the first separator, ignoring resource
                ' 66028 text. A fraction of three characters keeps three decimals unless
                ' paraRound2 rounds it to two. CByte throws past 255.
                floatNum = CByte(Len(Split(str, CStr(GetResourceString(115380)))(1).Replace(CStr(GetResourceString(66028)), "")))
                result = String.Format(CStr(GetResourceString(105888)), FormatNumber(num, CInt(IIf(paraRound2, 2, floatNum)), TriState.UseDefault, TriState.UseDefault, TriState.True), suffix)
            End If
            Return result
        Catch ex As Exception
            MessageBox.Show(ex.ToString, CStr(GetResourceString(12134)), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return Nothing
    End Function

#End Region
End Module
End Namespace
