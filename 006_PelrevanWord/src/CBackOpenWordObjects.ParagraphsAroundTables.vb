' Marks the body-text paragraph directly after each table, or directly before it when NextOrPre is
' False, as editable for everyone in the active Word document. Existing everyone-editable ranges
' are cleared first, screen updating and alerts stay off during the scan, and
' ToggleEditableRangesAsync then runs on the result.
Option Infer On

Imports Pelrevan.Common
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Word

Partial Public Class CBackOpenWordObjects
    Public Shared Async Sub SelectPar_NextAndPreTable(NextOrPre As Boolean)
        Try
            Dim App = CType(WordAddin.AppGlobals.WordApp, Application)
            If (CToolUtils.WordDocIsProtect() AndAlso App.ActiveDocument.Tables.Count > 0) Then
                Return
            End If
            CToolUtils.AppUpdateAndDisplayAlerts(False, WordAddin.AppGlobals.WordApp)
            Dim doc As Document = App.ActiveDocument
            ' Clearing first means only paragraphs matched in this run remain marked.
            doc.DeleteAllEditableRanges(WdEditorType.wdEditorEveryone)
            Dim iStart As Integer = doc.Tables.Count
            Dim iIndex As Integer
            Dim rg As Range
            For Each table As Table In doc.Tables
                ' Next and Previous then step from the table's outer boundary.
                App.Selection.SetRange(table.Range.Start, table.Range.End)
                If (NextOrPre) Then
                    rg = App.Selection.Next(WdUnits.wdParagraph, 1)
                Else
                    rg = App.Selection.Previous(WdUnits.wdParagraph, 1)
                End If
                ' rg is Nothing when the table starts or ends the document; headings and
                ' paragraphs inside an adjacent table are skipped.
                If (rg IsNot Nothing AndAlso rg.Paragraphs(1).OutlineLevel = WdOutlineLevel.wdOutlineLevelBodyText AndAlso rg.Information(WdInformation.wdWithInTable) = False) Then
                    rg.Editors.Add(WdEditorType.wdEditorEveryone)
                    ' iIndex counts matches, not tables: with five tables, the second match shows
                    ' 2 and 5.
                    doc.Application.StatusBar = String.Format(GetResString(ResS.SearchingeTableNo), iIndex + 1, iStart)
                    iIndex = iIndex + 1
                End If
            Next
            Await ToggleEditableRangesAsync()
            CToolUtils.NotisFyShow(Nothing, String.Format(GetResString(ResS.Completed), If(NextOrPre, GetResString(ResS.NextTable), GetResString(ResS.PreviousTable))), Windows.Forms.ToolTipIcon.Info, 200)
            doc = Nothing
            App = Nothing
        Catch ex As Exception
            Windows.Forms.MessageBox.Show(New CGetWinHandle(CToolUtils.GetActiveWindow()), ex.ToString(), GetResString(ResS.AppName), Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Error)
        Finally
            ' Runs after errors too.
            CToolUtils.AppUpdateAndDisplayAlerts(True, WordAddin.AppGlobals.WordApp)
        End Try
    End Sub

End Class
