' Runs two Word template steps on a background thread and returns their results once the work
' finishes. MakeTemplate_StepOne passes the Word and Excel paths to MakeTemplate_StepOne_New and
' returns the list it builds. UpdateTableTitleInfo first compares the document's element count
' with the sheet name count and asks the user whether to continue if they differ. It then writes
' table captions through the running Word instance if the file is open, or by editing the package
' XML directly and saving it.
Imports Pelrevan.Common
Imports System.Threading.Tasks
Imports System.Windows.Forms
Imports Dx = DocumentFormat.OpenXml
Imports Dw = DocumentFormat.OpenXml.Wordprocessing
Imports DocumentFormat.OpenXml.Packaging
Imports Drarelin.Library
Imports MsWord = Microsoft.Office.Interop.Word

Partial Public Class CMakeTemplate

    Public Shared Async Function MakeTemplate_StepOne(WordPath As String, SaveExcelFilePath As String, ZeroShowText As String, AddTableTitle As Boolean) As Task(Of List(Of String))
        ' The lambda assigns this, and the Await ensures the assignment is finished before the
        ' value is returned.
        Dim NewOneDocMapTable As List(Of String)
        Await Task.Run(
           Sub()
               NewOneDocMapTable = MakeTemplate_StepOne_New(WordPath, SaveExcelFilePath)
           End Sub)

        Return NewOneDocMapTable
    End Function

    Private Shared Async Function UpdateTableTitleInfo(WordPath As String, TitlePrefix As String, TitleSuffix As String) As Task(Of Boolean)
        Dim Succeeded As Boolean
        Await Task.Run(
           Sub()
               Dim DocCount As Integer = CountDocumentElements(WordPath)
               Dim NameCount As Integer = CountSheetNames(TitlePrefix, TitleSuffix)
               ' When the counts differ, a No answer ends the task with False and no captions are
               ' written.
               Dim CountDiffers As Boolean = Not (DocCount = NameCount)
               If CountDiffers Then
                   Dim GoOn As Boolean = MessageBox.Show(String.Format("", DocCount, NameCount), "", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes
                   If Not GoOn Then
                       Succeeded = False
                       Return
                   End If
               End If

               ' An open file is edited through COM, because the XML route writes the file package
               ' directly.
               Dim IsOpened As Boolean = Pelrevan.Common.CToolUtils.isOpened(WordPath)
               If IsOpened Then
                   Dim Doc As MsWord.Document = CType(GetObject(WordPath), MsWord.Document)
                   ' Only the first table is checked, and its result decides the whole document.
                   Dim HasTitle As Boolean = CWordTableUtils.IsTableTitieExist(Doc.Tables(1))
                   If HasTitle Then
                       Dim WordApp As MsWord.Application = CType(WordAddin.AppGlobals.WordApplication, MsWord.Application)
                       ' Grouping the caption edits in one custom undo record lets the user undo
                       ' them as one step.
                       WordApp.UndoRecord.StartCustomRecord("")
                       ' .Result blocks this worker thread until every caption is set.
                       Dim r As Boolean = SetAllTableTitleInfo_Com(Doc.Tables, TitlePrefix, TitleSuffix, Nothing).Result
                       WordApp.UndoRecord.EndCustomRecord()
                       WordApp = Nothing
                       Succeeded = True
                   Else
                       CToolUtils.NotisFyShow(Nothing, "", ToolTipIcon.Error, 200)
                       Succeeded = False
                   End If
                   Return
               End If

               Dim WordXml As New CWriteExcelToWord_xml(WordPath, CType(Nothing, CCFont), CType(Nothing, CWordTableBorder_Xml))
               Dim DocBody As Dw.Body = WordXml.MymainDocumentPart.Document.Body
               Dim TableIndex As Integer = 1
               ' Single-cell tables are skipped and do not advance the index. For example, tables
               ' that are single, multi and multi get captions numbered 1 and 2.
               For Each OneTable As Dw.Table In DocBody.Descendants(Of Dw.Table)()
                   Dim NeedsTitle As Boolean = Not CXmlTable.IsSingleCell(OneTable)
                   If NeedsTitle Then
                       CXmlTable.SetOneTableCaption(OneTable, CChangePath.CreateOneTitleInfo(TitlePrefix, TitleSuffix, String.Format("", TableIndex), Nothing))
                       TableIndex += 1
                   End If
               Next
               CWriteExcelToWord_xml.SaveWordDocument()
               Succeeded = True
           End Sub)

        Return Succeeded
    End Function
End Class
