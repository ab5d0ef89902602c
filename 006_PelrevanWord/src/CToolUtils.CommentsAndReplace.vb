' Puts comments, text replacements and shortcut keys into the active Word document through the
' Word interop objects in AppGlobals. The two comment methods clear any comments already on the
' target, fill an empty table cell with a resource string, and then add one comment at font size
' 10. Each replacement method runs a single replace-all inside one custom undo record, then resets
' the shared Find object. A company lookup passes the selected text to StartPageLoad, once per
' selected table cell or once for the whole selection.
Imports Pelrevan.Common.Interface
Imports Pelrevan.Common.Models
Imports Pelrevan.Tools
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Word
Imports Pelrevan.Update
Imports System.Runtime.CompilerServices
Imports System.Windows.Forms

Partial Public Class CToolUtils

    ''' <summary>
    ''' Inside a table, only the first cell of Sel gets the comment. Outside a table, Sel itself
    ''' gets it. Rng and EvalRng refer to the same range object.
    ''' </summary>
    <MethodImpl(MethodImplOptions.NoInlining)> Public Shared Sub AddWordRngComment(Sel As Range, Text As String)
        Dim Rng, R3, EvalRng As Range
        Dim RStatus, CommentsStatus, EStrStatus As Boolean
        Dim CommentObj As Microsoft.Office.Interop.Word.Comment

        R3 = Sel
        RStatus = CBool(R3.Information(WdInformation.wdWithInTable))

        If RStatus Then
            Rng = R3.Cells(1).Range
        Else
            Rng = Sel
        End If

        EvalRng = Rng

        CommentsStatus = EvalRng.Comments.Count > 0

        If CommentsStatus Then
            ' Comments are deleted from the last index to the first, because deleting one shifts
            ' the indexes of the rest.
            For i As Integer = EvalRng.Comments.Count To 1 Step -1
                CommentObj = EvalRng.Comments(i)
                CommentObj.Delete()
            Next
        End If

        ' A Word cell's text always ends with a two-character end-of-cell marker, so length 2
        ' means the cell is empty. The cell then gets a resource string before the comment is
        ' added.
        EStrStatus = RStatus AndAlso Len(EvalRng.Text) = 2

        If EStrStatus Then
            EvalRng.Text = GetResourceString(49888)
        End If

        EvalRng.Comments.Add(Rng, Text).Range.Font.Size = 10

        EvalRng = Nothing
        R3 = Nothing
    End Sub

    ''' <summary>
    ''' Each tuple holds a 1-based table index in the active document, a point whose X is passed as
    ''' the row and Y as the column, and the comment text.
    ''' </summary>
    <MethodImpl(MethodImplOptions.NoInlining)> Public Shared Sub AddWordTableComment(CellsPoint As List(Of (Integer, System.Drawing.Point, String)))
        Dim NewCell As Cell

        For Each ca In CellsPoint
            Dim tab As Table = WordAddin.AppGlobals.WordApplication.ActiveDocument.Tables(ca.Item1)
            If Not tab Is Nothing Then
                NewCell = tab.Cell(ca.Item2.X, ca.Item2.Y)
                With NewCell
                    For i As Integer = .Range.Comments.Count To 1 Step -1
                        Dim ex As Microsoft.Office.Interop.Word.Comment = .Range.Comments(i)
                        ex.Delete()
                    Next
                    ' Same empty-cell rule as AddWordRngComment: a length of 2 is only the
                    ' end-of-cell marker.
                    If Len(.Range.Text) = 2 Then
                        .Range.Text = GetResourceString(49888)
                    End If
                    .Range.Comments.Add(.Range, ca.Item3).Range.Font.Size = 10
                End With
            End If
        Next
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)> _
    Public Shared Sub RepalceShiftEnterToEnter()
        Dim MultiParaStatus As Boolean
        Dim ARange As Range
        Dim WordApp As Microsoft.Office.Interop.Word.Application
        Dim myFind As Find

        ' Documents with a single paragraph return before any undo record is opened or any
        ' notification is shown.
        MultiParaStatus = WordAddin.AppGlobals.WordApplication.ActiveDocument.Paragraphs.Count > 1

        If Not MultiParaStatus Then Return

        ARange = CBackOpenWordObjects.BackSelectionRng().Item1
        WordApp = WordAddin.AppGlobals.WordApplication

        ' All replacements fall into one undo step. The Finally closes the record even if Execute
        ' throws.
        WordApp.UndoRecord.StartCustomRecord(GetResourceString(81064))
        Try

        myFind = ARange.Find
        myFind.ClearFormatting()
        myFind.Replacement.ClearFormatting()
        myFind.Text = GetResourceString(81082)
        myFind.Replacement.Text = GetResourceString(80750)
        myFind.Forward = True
        myFind.Wrap = WdFindWrap.wdFindContinue
        myFind.Execute(Replace:=WdReplace.wdReplaceAll)

        ' Find settings persist in Word between searches, so they are reset here. Later searches
        ' then start without this text, replacement or wildcard mode.
        myFind.ClearFormatting()
        myFind.Text = ""
        myFind.Replacement.Text = ""
        myFind.Replacement.ClearFormatting()
        myFind.MatchWildcards = False
        myFind = Nothing

        Finally
        WordApp.UndoRecord.EndCustomRecord()
        End Try
        WordApp = Nothing

        ' This call and the notification run only after the undo record has been closed.
        AppUpdateAndDisplayAlerts(True, WordAddin.AppGlobals.WordApplication)

        NotisFyShow(Nothing, GetResourceString(81090), ToolTipIcon.Info, 200)

    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)> _
    Public Shared Sub ReplaceInNumberdot()
        Dim myFind As Find
        Dim WordApp As Microsoft.Office.Interop.Word.Application
        Dim ARange As Range

        ARange = CBackOpenWordObjects.BackSelectionRng().Item1

        WordApp = WordAddin.AppGlobals.WordApplication

        WordApp.UndoRecord.StartCustomRecord(GetResourceString(40732))
        Try

        myFind = ARange.Find

        myFind.ClearFormatting()
        myFind.Replacement.ClearFormatting()
        myFind.Text = GetResourceString(81114)
        myFind.Replacement.Text = GetResourceString(81164)
        myFind.Forward = True
        myFind.Wrap = WdFindWrap.wdFindContinue
        ' SetFindOption runs first, and the explicit settings after it override any of the same
        ' options it sets. Word-form and sounds-like matching are turned off, and the search text
        ' is treated as a wildcard pattern.
        SetFindOption(myFind, False)
        myFind.MatchAllWordForms = False
        myFind.MatchSoundsLike = False
        myFind.MatchWildcards = True
        myFind.Execute(Replace:=WdReplace.wdReplaceAll)

        myFind.ClearFormatting()
        myFind.Replacement.ClearFormatting()
        ' Wildcard mode is switched off again so the next use of Find is not treated as a pattern.
        myFind.MatchWildcards = False
        myFind.Text = ""
        myFind.Replacement.Text = ""
        myFind = Nothing

        Finally
        WordApp.UndoRecord.EndCustomRecord()
        End Try
        WordApp = Nothing

        NotisFyShow(Nothing, GetResourceString(81178), ToolTipIcon.Info, 200)

    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)> _
    Public Shared Sub CreateLRMShortKey()
        ' Existing bindings are cleared before new ones are created, so each call rebuilds the set
        ' rather than adding to it.
        ClearShortKeyBindings()
        CreateShortKeyBindings()
    End Sub

    ''' <summary>
    ''' Each byte is combined with Control to build a key code whose binding ClearLRMShortKey
    ''' removes.
    ''' </summary>
    Private Shared _lookupBytes() As Byte

    <MethodImpl(MethodImplOptions.NoInlining)> _
    Public Shared Sub ClearLRMShortKey()
        Dim WordApp As Microsoft.Office.Interop.Word.Application
        Dim i As Byte
        Try
            WordApp = WordAddin.AppGlobals.WordApplication
            ' The loop index is a Byte, so the bound goes through CByte. If the array is empty, -1
            ' overflows and the exception reaches the Catch below.
            For i = 0 To CByte(_lookupBytes.Length - 1)
                If Not WordApp.KeyBindings. _
                    Key(WordApp.BuildKeyCode(WdKey.wdKeyControl, _lookupBytes(i))) Is Nothing Then
                    WordApp.KeyBindings.Key(WordApp. _
                                             BuildKeyCode(WdKey.wdKeyControl, _lookupBytes(i))).Clear()
                End If

            Next
            WordApp = Nothing
        Catch ex As Exception
            MessageBox.Show(ex.Message, GetResourceString(12134), MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally

        End Try
    End Sub

#Region "查找公司名称"

    <MethodImpl(MethodImplOptions.NoInlining)> _
    Public Shared Sub SearchCompanyInfoMain()

        Dim SemiRng As Selection

        SemiRng = WordAddin.AppGlobals.WordApplication.Selection
        Dim PDocStatus, IsInTable As Boolean

        ' An empty selection returns without any lookup.
        PDocStatus = Len(SemiRng.Range.Text) > 0

        If Not PDocStatus Then Return

        IsInTable = CBool(SemiRng.Information(WdInformation.wdWithInTable))

        If Not IsInTable Then GoTo NoushowHasGs

        ' Each cell's Range.Text, including its end-of-cell marker, is passed on separately.
        For Each msg As Cell In SemiRng.Cells
            StartPageLoad(msg.Range.Text)
        Next

        Exit Sub
' Reached only for selections outside a table. The whole selection text is passed in one call.
NoushowHasGs:
        StartPageLoad(SemiRng.Range.Text)
    End Sub

#End Region

End Class
