' Recolors the table borders of the active Word document by editing a copy of its file through
' Open XML and then writing that copy back over the original path. The click handler closes the
' form and copies the file. On a worker task it then loads the border settings, walks every table
' in the copy's body, restyles each table whose description lookup reports false, and saves. The
' copy is written back and a notice shown only when that work finishes without an exception.
Imports Pelrevan.Common.Consts
Imports Pelrevan.Common
Imports DocumentFormat.OpenXml
Imports DocumentFormat.OpenXml.Wordprocessing
Imports DocumentFormat.OpenXml.Packaging

Partial Public Class FFormat_TableBorderSet
	Inherits DevComponents.DotNetBar.Office2007Form


	''' <summary>
	''' 表格修色
	''' </summary>
	''' <param name="sender"></param>
	''' <param name="e"></param>
	''' <remarks></remarks>
	Private Async Sub OnBorderSetClick(sender As Object, e As EventArgs) Handles FastSetBorder.Click
		' The form closes first, and the handler keeps running after Close.
		Me.Close()
		Dim wordApp As Microsoft.Office.Interop.Word.Application = WordAddin.AppGlobals.WordApp
		Dim wordappini_File As String = Nothing
		ReportOptions.TaskPaneHelper.StoreTaskPaneVisibility("", False)
		Dim wordDoc As Microsoft.Office.Interop.Word.Document = wordApp.ActiveDocument
		Dim sourcePath As String = wordDoc.FullName
		wordappini_File = Await CToolUtils.CopyFile(sourcePath, "")
		' A Nothing result from the copy ends the handler and leaves the original document
		' untouched.
		If wordappini_File Is Nothing Then
			Return
		End If

		' This is set only after the save succeeds, so an exception leaves it False and the
		' copy-back below is skipped.
		Dim completed As Boolean = False
		Await Task.Run(Sub()
						   Dim FUpdateProgress As FUpdateProgross = Nothing
						   Try
							   CToolUtils.InitionalxmlBordeReg()

							   Dim _TableStyle As CWordTableBorder_Xml = WordTableUpdate.TableUpdater.LoadBorderSettings()
							   Dim _CFont As CCFont = Nothing

							   Dim aCWriteExcelToWord As New CWriteExcelToWord_xml(wordappini_File, _CFont, _TableStyle)

							   Dim wordDoctbToUpTable = aCWriteExcelToWord.MymainDocumentPart.Document.Body.Descendants(Of DocumentFormat.OpenXml.Wordprocessing.Table)()
							   ' Count walks the descendants once, and the loop walks them again;
							   ' the two must agree for the bar maximum to fit.
							   Dim tbicount As Integer = wordDoctbToUpTable.Count()
							   FUpdateProgress = New FUpdateProgross()
							   FUpdateProgress.Show()
							   FUpdateProgress.ProgressBar1.Maximum = tbicount
							   Dim i As Integer = 0
							   For Each tbtoupdate As DocumentFormat.OpenXml.Wordprocessing.Table In wordDoctbToUpTable
								   i += 1
								   Application.DoEvents()
								   FUpdateProgress.ProgressBar1.Value = i
								   ' Tables whose description lookup returns True in Item1 are
								   ' left unchanged.
								   Dim notexsit As Boolean = Not CXmlTable.GetOneTableTableDescription_Xml(tbtoupdate).Item1
								   If notexsit Then
									   Dim titleCount As Integer = CXmlTable.GetTableTitleCount(tbtoupdate)
									   CWordTableBorder_Xml.SetTableBordersMain(tbtoupdate, titleCount, _TableStyle, Nothing)
								   End If
							   Next

							   CWriteExcelToWord_xml.SaveWordDocument()
							   completed = True
							   Application.DoEvents()
							   FUpdateProgress.Close()
						   Catch ex As Exception
							   If FUpdateProgress IsNot Nothing Then
								   FUpdateProgress.Close()
							   End If
							   MessageBox.Show(ex.ToString(), "", MessageBoxButtons.OK, MessageBoxIcon.Hand)
						   End Try
					   End Sub)

		If Not completed Then
			Return
		End If
		CToolUtils.xml_CopyNewDocOverOldpath(wordDoc, wordappini_File, sourcePath)
		CToolUtils.NotisFyShow(Nothing, "", ToolTipIcon.Info, 200)
		wordApp = Nothing
	End Sub

End Class
