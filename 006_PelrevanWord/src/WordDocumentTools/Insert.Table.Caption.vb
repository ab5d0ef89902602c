' Walks a Word document in one pass. Tables whose title carries a matching number get their title
' normalized, and tables whose first field is a matching link field get that link updated.
' Matching fields in the primary headers, footers and main text then get their codes rewritten.
' The work is posted to the current synchronization context, so it runs on the calling thread
' inside one custom undo record, and the three counts are returned once it completes.
Imports Pelrevan.Word
Imports Pelrevan.Common
Imports Microsoft.Office.Interop.Word


Namespace Global.WordDocumentTools
Partial Module WordFieldHelpers

    ''' <summary>
    ''' 规范表格标题、更新链接表格，并更新正文、页眉和页脚中的域
    ''' </summary>
    Public Async Function ProcessDocumentAsync(doc As Document) As System.Threading.Tasks.Task(Of (Integer, Integer, Integer))
        Dim tableCount As Integer
        Dim linkCount As Integer
        Dim fieldCount As Integer
        ' The whole pass runs on the UI thread, which owns Word's objects and whose messages the
        ' DoEvents calls pump; the three counters are captured locals read only after the await.
        Await System.Threading.Tasks.Task.Factory.StartNew(Sub()
                           ' Opening a custom undo record here and closing it after the last field
                           ' lets one Undo revert every title, link and field change made below.
                           WordAddin.AppGlobals.WordApp.UndoRecord.StartCustomRecord(GetResourceString(93638))
                           Dim total As Integer = doc.Tables.Count
                           For Each docTable As Table In doc.Tables
                               Dim currentTable As Table = docTable
                               ' A title qualifies only if it is non-empty, matches the
                               ' title-number pattern and does not already match
                               ' CWordTableTitleInfo.TableTitleReg, so titles already in that form
                               ' are left alone.
                               If Len(currentTable.Title) > 0 AndAlso TitleNumberRegex.IsMatch(currentTable.Title) AndAlso Not CWordTableTitleInfo.TableTitleReg.IsMatch(currentTable.Title) Then
                                   tableCount += 1
                                   System.Windows.Forms.Application.DoEvents()
                                   doc.Application.StatusBar = String.Format(GetResourceString(150872), tableCount, total)
                                   NormalizeTableTitle(docTable)
                               End If
                               ' 选中表格，检查其中的链接域
                               WordAddin.AppGlobals.WordApp.Selection.SetRange(currentTable.Range.Start + 1, currentTable.Range.End + 1)
                               Dim app As Microsoft.Office.Interop.Word.Application = WordAddin.AppGlobals.WordApp
                               ' Only the first field in the selection is checked; it must be a
                               ' LINK field whose code matches the link pattern, or the table is
                               ' not updated.
                               If app.Selection.Fields.Count > 0 AndAlso app.Selection.Fields(1).Type = WdFieldType.wdFieldLink AndAlso LinkFieldRegex.IsMatch(app.Selection.Fields(1).Code.Text) Then
                                   linkCount += 1
                                   System.Windows.Forms.Application.DoEvents()
                                   doc.Application.StatusBar = String.Format(GetResourceString(150912), linkCount, total)
                                   UpdateLinkedTable(app.Selection.Fields(1), docTable)
                               End If
                               app = Nothing
                               currentTable = Nothing
                           Next
                           System.Windows.Forms.Application.DoEvents()
                           doc.Application.StatusBar = GetResourceString(150954)

                           ' 页眉和页脚中的域
                           For Each docSection As Section In doc.Sections
                               ' Only the primary header and footer of each section are visited;
                               ' first-page and even-page ones are not.
                               Dim sectionRange As Range = docSection.Headers(WdHeaderFooterIndex.wdHeaderFooterPrimary).Range
                               fieldCount += UpdateFieldsInRange(sectionRange)
                               sectionRange = docSection.Footers(WdHeaderFooterIndex.wdHeaderFooterPrimary).Range
                               fieldCount += UpdateFieldsInRange(sectionRange)
                           Next

                           '获取整个文档的域
                           For Each docField As Field In doc.Fields
                               Dim code As String = docField.Code.Text
                               If FieldCodeRegex.IsMatch(code) Then
                                   RefreshFieldText(docField)
                                   fieldCount += 1
                               End If
                           Next
                           WordAddin.AppGlobals.WordApp.UndoRecord.EndCustomRecord()
                           doc.Application.StatusBar = ""
        End Sub, System.Threading.CancellationToken.None, System.Threading.Tasks.TaskCreationOptions.None, System.Threading.Tasks.TaskScheduler.FromCurrentSynchronizationContext())

        Return (tableCount, linkCount, fieldCount)
    End Function

End Module
End Namespace
