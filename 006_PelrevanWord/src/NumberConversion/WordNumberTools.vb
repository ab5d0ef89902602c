' Converts numbers written with scale units in a Word selection to another unit, either inside
' table cells or across ordinary selected text. ProcessSelection picks the path and wraps all
' edits in one custom undo record with screen updating and alerts turned off. GetUnifiedUnit finds
' numbers by regular expression and builds entries that callers split on '|' into original text
' and replacement. It scales each value by the ratio of two multipliers from GetUnitMultiplier and
' formats it with GetDecimalDigits and FormatAmount. RunFindReplace then locates each original
' text in order and overwrites it, narrowing the search range after every replacement.
Imports Pelrevan.Word
Imports System.Text.RegularExpressions
Imports System.Windows.Forms
Imports Microsoft.Office.Interop.Word
Imports Word = Microsoft.Office.Interop.Word
Imports ResourceLookup

Namespace Global.NumberConversion
    Module WordNumberTools
        ''' <summary>
        ''' Holds the same six resource keys as the non-default cases of GetUnitMultiplier, so a
        ''' unit found here has a multiplier other than 1; GetUnifiedUnit and GetUnifyStr use
        ''' membership to choose which matches to convert and which suffix to write.
        ''' </summary>
        Private bigUnits As String() = {ResourceStrings.BoxInt(112218), ResourceStrings.BoxInt(112224), ResourceStrings.BoxInt(112230),
                                        ResourceStrings.BoxInt(112236), ResourceStrings.BoxInt(112244), ResourceStrings.BoxInt(112250)}

        ''' <summary>
        ''' Returns one entry per converted match, holding the original text and its replacement
        ''' joined by a separator that the callers split on '|'. Returns Nothing when no match
        ''' qualifies, and also after an exception, since the Catch only shows a message box.
        ''' </summary>
        Private Function GetUnifiedUnit(sheng As String,
                               toSymbol As Boolean,
                               oldUnit As String,
                               newUnit As String,
                               AsRegex As Boolean,
                               matchCase As Boolean) As List(Of String)
            Try
                ' Matches whose text ends in one of this setting's entries are skipped; the
                ' setting is split on the same separator that is stripped from numbers as a
                ' thousands separator.
                Dim commaps = Split(My.Settings.AddThousandNoEndwith, ResourceStrings.BoxInt(55840)).ToList()
                Dim cash = ResourceStrings.BoxInt(120340)
                Dim reg = New Regex(cash)
                Dim matchResults As MatchCollection = reg.Matches(sheng)
                Dim alianame As String
                Dim result As String
                Dim allNum As New List(Of String)
                For Each item As Match In matchResults
                    alianame = item.Groups(1).Value
                    result = item.Groups(0).Value.Replace(ResourceStrings.BoxInt(120410), "")
                    ' A match is also skipped when CToolUtils.IdCardCheck accepts its number
                    ' group.
                    If Not commaps.Contains(CStr(result.Last())) AndAlso Not CToolUtils.IdCardCheck(alianame) Then
                        If AsRegex Then
                            ' With AsRegex, group 5 is the unit written after the number; matches
                            ' without one are left alone.
                            Dim name = item.Groups(5).Value

                            If name.Length > 0 Then
                                ' With toSymbol, every unit outside bigUnits is converted toward
                                ' newUnit; without it, only matches whose unit equals oldUnit are
                                ' converted.
                                If toSymbol AndAlso
                                   Not bigUnits.Contains(name) Then
                                    allNum.Add(result & ResourceStrings.BoxInt(13740) &
                                               GetUnifyStr(alianame, toSymbol, name, newUnit, matchCase))
                                End If
                                If Not toSymbol AndAlso
                                   name = oldUnit Then
                                    allNum.Add(result & ResourceStrings.BoxInt(13740) &
                                               GetUnifyStr(alianame, toSymbol, name, newUnit, matchCase))
                                End If
                            End If
                        Else
                            ' Without AsRegex the number group itself is replaced, scaled from
                            ' oldUnit to newUnit. For example, 1500 with a multiplier of 1000
                            ' going to a multiplier of 10000 gives 1500 * 1000 / 10000 = 150.
                            result = item.Groups(1).Value
                            ' A separator in the input keeps digit grouping on in the formatted
                            ' output.
                            Dim withThousand = alianame.Contains(ResourceStrings.BoxInt(55840))
                            ' The multiplication comes before the division and / is floating-point
                            ' division, so the integer multipliers do not truncate the result.
                            Dim aa As Double = Convert.ToDouble(alianame.Replace(ResourceStrings.BoxInt(55840), "")) * GetUnitMultiplier(oldUnit) / GetUnitMultiplier(newUnit)
                            Dim aaDes As Byte = GetDecimalDigits(aa, matchCase)
                            allNum.Add(result + ResourceStrings.BoxInt(13740) + FormatAmount(aa, withThousand, aaDes))
                        End If
                    End If
                Next
                If allNum.Count > 0 Then
                    Return allNum
                Else
                    Return Nothing
                End If

            Catch ex As Exception
                MessageBox.Show(ex.ToString, ResourceStrings.BoxInt(12134), MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End Function

        ''' <summary>
        ''' Scales a number from the unit passed as newUnit to the one passed as oldUnit and appends
        ''' a unit suffix; GetUnifiedUnit passes the unit found in the text as newUnit and its own
        ''' target unit as oldUnit.
        ''' </summary>
        Private Function GetUnifyStr(alianame As String,
                                   toSymbol As Boolean,
                                   newUnit As String,
                                   oldUnit As String,
                                   matchCase As Boolean) As Object
            Dim withThousand As Boolean = alianame.Contains(ResourceStrings.BoxInt(55840))
            Dim aa As Double = Convert.ToDouble(alianame.Replace(ResourceStrings.BoxInt(55840), "")) * GetUnitMultiplier(newUnit) / GetUnitMultiplier(oldUnit)
            Dim aaDes As Byte = GetDecimalDigits(aa, matchCase)
            ' The suffix is the target (oldUnit) when both units are in bigUnits, empty when the
            ' target is outside bigUnits, and otherwise the target followed by the found unit. IIf
            ' evaluates all three expressions on every call, not only the chosen one.
            Dim result As String = CStr(IIf(bigUnits.Contains(newUnit) And bigUnits.Contains(oldUnit),
                                            newUnit.Replace(newUnit, oldUnit),
                                            IIf(Not bigUnits.Contains(oldUnit), newUnit.Replace(newUnit, ""), oldUnit & newUnit)))
            Return FormatAmount(aa, withThousand, aaDes) & result
        End Function

        ''' <summary>
        ''' Decides how many decimals to print: 0 when the value's string form lacks resource
        ''' 115380, 2 when useTwoDigits is set, otherwise the count of characters after it; for a
        ''' five-character string with it at index 1, that is 5 - 1 - 1 = 3.
        ''' </summary>
        Public Function GetDecimalDigits(value As Double, useTwoDigits As Boolean) As Byte
            Dim n As Byte
            Dim toMore As Boolean = value.ToString().IndexOf(ResourceStrings.BoxInt(115380)) >= 0
            If toMore Then
                Dim toBig As Boolean = useTwoDigits
                If toBig Then
                    n = 2
                Else
                    n = CByte(value.ToString().Length - value.ToString().IndexOf(ResourceStrings.BoxInt(115380)) - 1)
                End If
            Else
                n = 0
            End If
            Return n
        End Function

        ''' <summary>
        ''' digits sets the decimal places and withThousand turns digit grouping on or off; the
        ''' other FormatNumber options keep their defaults.
        ''' </summary>
        Public Function FormatAmount(value As Double, withThousand As Boolean, digits As Byte) As String
            Return CStr(FormatNumber(value, digits, , , IIf(withThousand, TriState.True, TriState.False)))
        End Function

        ''' <summary>
        ''' Any unit not listed gets 1, which makes the conversion factor just the other unit's
        ''' multiplier.
        ''' </summary>
        Public Function GetUnitMultiplier(unit As Object) As Integer
            Dim result As Integer
            Dim toConvers = CStr(unit)
            Select Case toConvers
                Case ResourceStrings.BoxInt(112218)
                    result = 100
                Case ResourceStrings.BoxInt(112224)
                    result = 1000
                Case ResourceStrings.BoxInt(112230)
                    result = 10000
                Case ResourceStrings.BoxInt(112236)
                    result = 1000000
                Case ResourceStrings.BoxInt(112244)
                    result = 100000000
                Case ResourceStrings.BoxInt(112250)
                    result = 1000000000
                Case Else
                    result = 1
            End Select
            Return result
        End Function

        Public Sub ProcessSelection(sel As Object,
                                     replaceRng As Object,
                                     AsRegex As Boolean,
                                     matchCase As Boolean)
            Try
                ' Converting a unit to itself is refused with a notification before anything in
                ' the document changes.
                If CStr(sel).Equals(CStr(replaceRng)) Then
                    CToolUtils.NotisFyShow(Nothing, ResourceStrings.BoxInt(120416), ToolTipIcon.Error, 200)
                    Return
                End If
                Dim app As Word.Application = CType(WordAddin.AppGlobals.WordApp, Word.Application)
                ' Screen updating and alerts are turned off and a custom undo record is opened, so
                ' every change below can be undone as one step; both are restored at the end, and
                ' the Catch restores updating and alerts.
                CToolUtils.AppUpdateAndDisplayAlerts(False, WordAddin.AppGlobals.WordApp)
                app.UndoRecord.StartCustomRecord(ResourceStrings.BoxInt(34044))

                ' toSymbol is set only when the source unit equals resource 112212; it switches
                ' GetUnifiedUnit to converting every unit outside bigUnits.
                Dim toSymbol As Boolean = CStr(sel).Equals(ResourceStrings.BoxInt(112212))
                If (app.Selection.Information(Word.WdInformation.wdWithInTable) AndAlso
                         app.Selection.Cells.Count > 0) Then
                    For Each cel As Word.Cell In app.Selection.Cells
                        ' The range stops one character short of the cell's end to leave out
                        ' Word's end-of-cell marker.
                        Dim cellRng As Word.Range = app.ActiveDocument.Range(cel.Range.Start,
                                                cel.Range.End - 1)
                        If cellRng.Text IsNot Nothing Then
                            Dim oldUnit As String = Replace(cellRng.Text, ResourceStrings.BoxInt(120410), "").Replace(ResourceStrings.BoxInt(66028), "")
                            ' A cell is converted only when its whole stripped text is numeric
                            ' once separators are removed, and its text is then replaced by the
                            ' replacement part of the first entry only.
                            If IsNumeric(Replace(oldUnit, ResourceStrings.BoxInt(55840), "")) Then
                                Dim allNum As List(Of String) = GetUnifiedUnit(oldUnit, toSymbol, sel, replaceRng, AsRegex, matchCase)
                                If allNum IsNot Nothing AndAlso allNum.Count > 0 Then
                                    cellRng.Text = allNum(0).Split("|"c)(1)
                                End If
                            End If
                        End If
                    Next
                ElseIf app.Selection.Type = Word.WdSelectionType.wdSelectionNormal Then
                    ' Ordinary text selections go through find and replace; any other selection
                    ' type gets an error notification.
                    RunFindReplace(app.Selection, toSymbol, sel, replaceRng, AsRegex, matchCase)
                Else
                    CToolUtils.NotisFyShow(Nothing, ResourceStrings.BoxInt(120442), ToolTipIcon.Error, 200)
                End If
                app.UndoRecord.EndCustomRecord()
                CToolUtils.AppUpdateAndDisplayAlerts(True, WordAddin.AppGlobals.WordApp)
                app = Nothing

            Catch ex As Exception
                CToolUtils.AppUpdateAndDisplayAlerts(True, WordAddin.AppGlobals.WordApp)
                MessageBox.Show(ex.ToString, ResourceStrings.BoxInt(12134), MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End Sub

        ''' <summary>
        ''' Replaces each entry's original text inside the selection, working forward. After each
        ''' replacement the selection is reset to run from the end of the new text to the original
        ''' end shifted by the total change in length. For example, with the selection ending at
        ''' 100, replacing '1500' ending at 40 with '150' gives offset -1 and a new range of 39 to
        ''' 99.
        ''' </summary>
        Private Sub RunFindReplace(wordSel As Word.Selection, toSymbol As Boolean, oldUnit As Object, newUnit As Object,
                                   AsRegex As Boolean, matchCase As Boolean)
            Dim rngEnd, selEnd, offset As Double
            Dim oldText, newText As String
            Dim allNum As List(Of String) = GetUnifiedUnit(wordSel.Range.Text, toSymbol, oldUnit, newUnit, AsRegex, matchCase)
            If allNum Is Nothing Then
                Return
            End If
            rngEnd = wordSel.End
            wordSel.Find.ClearFormatting()
            For Each num As String In allNum
                With wordSel.Find
                    oldText = num.Split("|"c)(0)
                    .Text = oldText
                    ' Execute is used only to select the next match. The replacement is written
                    ' through curSel.Text so that each match gets its own computed value. A text
                    ' that is not found is skipped, as the selection has not moved onto it.
                    .Replacement.Text = ""
                    .Forward = True
                    If Not .Execute() Then Continue For
                    Dim curSel As Word.Selection = CType(WordAddin.AppGlobals.WordApp, Word.Application).Selection
                    selEnd = curSel.End
                    newText = num.Split("|"c)(1)
                    ' offset accumulates across entries, since every earlier replacement moves the
                    ' original end of the selection.
                    offset = offset + Len(newText) - Len(oldText)
                    curSel.Text = newText
                End With
                ' Because the next search starts after the text just written, repeated entries
                ' with the same original text match successive occurrences instead of the same
                ' one.
                wordSel.SetRange(CInt(selEnd + Len(newText) - Len(oldText)), CInt(rngEnd + offset))
            Next
            ' Move collapses the selection after the last replacement.
            CType(WordAddin.AppGlobals.WordApp, Word.Application).Selection.Move()
        End Sub
    End Module
End Namespace
