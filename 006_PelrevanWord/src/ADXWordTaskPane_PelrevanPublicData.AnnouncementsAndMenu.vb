' Builds announcement records and handles the task pane's tree context menu. Announcements depend
' on boolean settings, and the menu handler passes a code matched in the selected node's text to
' the report loader.
Imports Pelrevan.Common
Imports Pelrevan.Common.CCninfo
Imports Pelrevan.Common.LADWARE.LADIBInfo
Imports Pelrevan.Common.LADWARE.LADIBInstData
Imports Pelrevan.Common.LADWARE.LADIBQuery
Imports Pelrevan.Tools.CadTools
Imports Newtonsoft.Json
Imports System.Text.RegularExpressions
Imports AddinExpress.WD
Partial Public Class ADXWordTaskPane_PelrevanPublicData
	Inherits ADXWordTaskPane

	Private Async Function GetAnnouncementsAsync(sourcePaths As List(Of String), caption As String, description As String) As Task(Of List(Of Cannouncements))
		Dim announcements As New List(Of Cannouncements)
		Dim tags As New List(Of String)
		Dim names As String() = {"许可证|条件|证", "特许经营权？", "专营权？", "特许权？", ""}
		With My.Settings
			' Each enabled setting adds a tag, but tags are only counted, so one enabled setting
			' is enough to produce records.
			For Each name As String In names
				If .Item(String.Format("文物行政许可_{0}", name)) = True Then
					tags.Add(String.Format("文物行政许可_{0}", name))
				End If
			Next
		End With
		If tags.Count > 0 Then
			For Each sourcePath As String In sourcePaths
				' Each record is built in Task.Run and awaited before the next path starts, so the
				' shared list is never added to concurrently; paths A, B yield records in order A,
				' B.
				Await Task.Run(Sub()
								   Dim announcement As New Cannouncements
								   announcement.数据 = "xx"
								   announcement.说明 = "查询文物行政许可沿革"
								   announcement.内容 = ""
								   announcement.URL = ""
								   announcement.数据来源 = "http://ysxk.ncha.gov.cn/ysxk//topag.do"
								   announcement.时间 = Now
								   announcement.特征 = sourcePath
								   announcement.时间 = Now
								   announcements.Add(announcement)
							   End Sub)
			Next
		End If
		Return announcements
	End Function



	Private Async Sub HandleToolStripItemClickedAsync(sender As Object, e As ToolStripItemClickedEventArgs) Handles ContextMenuStrip1.ItemClicked
		' Nothing happens unless a node is selected and its text matches _codeRegex; the first
		' match becomes the argument.
		If SECFenLeiTree.SelectedNode IsNot Nothing AndAlso _codeRegex.IsMatch(SECFenLeiTree.SelectedNode.Text) Then
			Dim pageUrl As String = _codeRegex.Match(SECFenLeiTree.SelectedNode.Text).Value
			Dim itemText As String = e.ClickedItem.Text
			Select Case itemText
				Case "查询"
					Await CompanyFinance.ReportLoader.InsertTextAtSelection(pageUrl)
			End Select
		End If
	End Sub


End Class
