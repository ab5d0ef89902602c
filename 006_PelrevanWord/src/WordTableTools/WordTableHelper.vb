' Checks or assigns the Title of each Word table in the current selection. In check mode it
' gathers the titles, counts the ones that are empty or fail the shared title regex, reports those
' counts, and may return the gathered list. In assign mode it writes a caller-supplied list onto
' the tables in order. A checked list can therefore be edited and passed back with isJustCheck set
' to False. Paths that reach no Return, exceptions included, yield the default tuple (False,
' Nothing).
Imports Pelrevan.Word
Imports System.Runtime.CompilerServices
Imports Microsoft.Office.Interop.Word

Namespace Global.WordTableTools
Module WordTableHelper
    ''' <summary>
    ''' å¿å½å¼å·¥ä½ç°¿å³åå
    '''     ããå¿å½å¼괿¯å¦æ­£ç¡®ã
    ''' </summary>
    ''' <returns>ä¸æ­£ç¡®è¿åFalseï¼å¦ååè¿åTrue</returns>
    <MethodImpl(MethodImplOptions.NoInlining)>
    Public Function CheckTableTitles(ByVal isJustCheck As Boolean, Optional Heading_listWarning As List(Of String) = Nothing) As (Is_Need_Showlist As Boolean, Heading_ErrList As List(Of String))
        Try
            Dim App_Word As Application = WordAddin.AppGlobals.WordApplication
            Dim WD_Tables As Tables
            Dim WD_Table As Table
            With App_Word
                ' An insertion point outside any table has no tables to work on, so the method
                ' stops with (False, Nothing).
                If .Selection.Type = WdSelectionType.wdSelectionIP AndAlso Not .Selection.Information(WdInformation.wdWithInTable) Then
                    Return (False, Nothing)
                End If
                WD_Tables = .Selection.Tables
                Dim iTables_Count = WD_Tables.Count
                If WD_Tables.Count > 0 Then
                    'åªå¤æ­å½å¼ä¸æ²¡ä¸¤ä¸ªé½æ¯ç©ºçæ¶åæç¤ºç¨æ·ä¸ä¼ æ£æ¥ä¿¡æ¯
                    Dim IHeading_Title_Empty_Count As Integer = 0, IHeading_Title_Wrong_Count As Integer = 0
                    If isJustCheck Then
                        'é¦å éåæ´ ä½æ¯æ£æ¥è¡¨æ ¼
                        Dim Heading_ErrList As New List(Of String)
                        iTables_Count = WD_Tables.Count
                        For Each WD_Table In WD_Tables
                            Heading_ErrList.Add(WD_Table.Title)
                            ' Len gives zero for an empty or Nothing title, so such tables count
                            ' as empty and skip the regex test.
                            If Len(WD_Table.Title) = 0 Then
                                IHeading_Title_Empty_Count += 1
                            Else
                                If Pelrevan.Common.CWordTableTitleInfo.TableTitleReg.IsMatch(WD_Table.Title) = False Then
                                    IHeading_Title_Wrong_Count += 1
                                End If
                            End If
                        Next
                        Pelrevan.Word.CToolUtils.NotisFyShow(Nothing, $"ã{iTables_Count}ãè¡¨æ ¼æ å°æ é¢{IHeading_Title_Empty_Count}个ï¼æ é¢æ ¼å¼ä¸ç¬¦å{IHeading_Title_Wrong_Count}ä¸ª", ToolTipIcon.Info, 200)
                        ' The list is returned only when at least one title is non-empty and
                        ' matches. For example, 3 tables with 1 empty and 1 wrong total 2, not 3,
                        ' so the result is True with all 3 titles.
                        If (IHeading_Title_Empty_Count + IHeading_Title_Wrong_Count) <> iTables_Count Then
                            Return (True, Heading_ErrList)
                        End If
                        Return (False, Nothing)
                    Else
                        '-1.åé¢æ£æ¥çç»æï¼ä¸ä¸è´ï¼æé®ç¨æ·æ¯å¦ç»§ç»­èµå¼ï¼æ¯åç»§ç»­èµå¼ç¾¤å¿µï¼ä¸ç«èµå¼ã
                        '0.æ å°æ£æ¥æ¯å¦æ¬å¼å·²ç»æå°±è¡¨æ¾ï¼ä¸ä¼æé®ï¼å¹¶ä¸ç»æ³ç¨æ¬å¼çï¼å¦æåé¢å·²ç»æ£æ¥è¿ç»è¯¥æ¥åä¸ºæ£ç¡®çæ å°ï¼å°±å³çªç»§ç»­æ£æ¥ä¸ä¸ªã
                        If Heading_listWarning IsNot Nothing Then
                            ' On a length mismatch the user must confirm. Answering No returns the
                            ' caller's list unchanged, with True.
                            If Heading_listWarning.Count <> iTables_Count Then
                                Dim Result_Yes1No = MessageBox.Show($"ä¸æ¤æ¬¡è¾å¥ä¸º{Heading_listWarning.Count}ãä¸å½å¼{iTables_Count}个表æ¬¡æ°æä¸å¹éï¼{Pelrevan.Common.CWordTableTitleInfo.TableTitleRegName}æ¯å¦è¿ç»­æä¸ä¸ç¨åé¢è¾å¥çæ¬¡æ°èµå¼ï¼è¯·ç¡®è®¤ã", gurSheet, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
                                If Result_Yes1No = DialogResult.Yes Then
                                Else
                                    Return (True, Heading_listWarning)
                                End If
                            End If
                            ' Only the shorter count is assigned. For example, 4 tables and 3
                            ' titles set tables 1 to 3 and leave table 4 as it was.
                            iTables_Count = Math.Min(iTables_Count, Heading_listWarning.Count)
                            Dim ITables_Index As Integer
                            For ITables_Index = 1 To iTables_Count
                                ' Word's Tables collection is 1-based and the list is 0-based.
                                WD_Tables(ITables_Index).Title = Heading_listWarning(ITables_Index - 1)
                            Next
                            Pelrevan.Word.CToolUtils.NotisFyShow(Nothing, "è¡¨æ ¼æ å°å-æ¹åå®æ¯ï¼è¯·éæ°æ£æ¥ï¼", ToolTipIcon.Info, 200)
                            Return (False, Nothing)
                        End If
                    End If
                End If
            End With
            ' This is reached only when no Return fired, for example with zero tables or with no
            ' list in assign mode.
            App_Word = Nothing
        Catch ex As Exception
            ' The exception text is shown, and the function then returns the default tuple.
            MessageBox.Show(ex.ToString, gurSheet, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
End Module
End Namespace
