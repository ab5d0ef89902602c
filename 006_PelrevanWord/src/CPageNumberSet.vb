' Applies page-number, page-setup and border settings to sections of the active Word document
' through the Word interop object model. LoadSectionInfo reads a section into a CSectionPageInfo,
' and SetSectionPageSetup and SetSectionBasicPageNum write one back by section index, converting
' margins between points and centimetres. SetPageNumber takes an instance whose properties
' describe the number layout and runs over sections StartSection to EndSection. For each section
' it rebuilds the primary header or footer by typing text and inserting PAGE fields through the
' application's shared Selection, so each step depends on where the insertion point was left by
' the step before. Smaller helpers set border lines and detect existing page-number fields.
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Core
Imports Microsoft.Office.Interop.Word
Imports System.Threading.Tasks
''' <summary>
''' 页码设置
''' </summary>
''' <remarks></remarks>
Partial Public Class CPageNumberSet
	''' <summary>
	''' 设置页眉页脚边框
	''' </summary>
	''' <param name="MyHeaderFooter">页眉对象</param>
	''' <param name="HeaderBorderStyle">页眉边框类型</param>
	''' <remarks></remarks>
	Public Shared Sub SetHeaderFooterBorder(ByVal MyHeaderFooter As HeaderFooter, ByVal HeaderBorderStyle As Byte)
		Dim MyRange As Microsoft.Office.Interop.Word.Range
		MyRange = MyHeaderFooter.Range
		' Code 0 removes both borders, 1 leaves a single line on top only, and 2 leaves a single
		' line on the bottom only; any other code leaves the borders as they were. Each handled
		' case writes both borders, so a new choice replaces the old one instead of adding to it.
		Select Case HeaderBorderStyle
			Case 0
				MyRange.Borders(WdBorderType.wdBorderBottom).LineStyle = 0
				MyRange.Borders(WdBorderType.wdBorderTop).LineStyle = 0
			Case 1
				MyRange.Borders(WdBorderType.wdBorderTop).LineStyle = 1
				MyRange.Borders(WdBorderType.wdBorderBottom).LineStyle = 0
			Case 2
				MyRange.Borders(WdBorderType.wdBorderTop).LineStyle = 0
				MyRange.Borders(WdBorderType.wdBorderBottom).LineStyle = 1
		End Select
		MyRange = Nothing
	End Sub

	''' <summary>
	''' 加载节信息
	''' </summary>
	''' <param name="Section"></param>
	''' <returns></returns>
	''' <remarks></remarks>
	Public Shared Function LoadSectionInfo(ByVal Section As Microsoft.Office.Interop.Word.Section) As CSectionPageInfo
		Dim MyCSectionPageInfo As New CSectionPageInfo
		Dim MyHeaderFooter As HeaderFooter
		Dim MySection As Microsoft.Office.Interop.Word.Section
		MySection = Section
		With MyCSectionPageInfo
			'开始页码
			MyHeaderFooter = MySection.Footers(1)
			' Footers(1) is the primary footer, and the page-number settings are read from it. A
			' starting number of 0 is stored as 1, so such a section loads as starting from page
			' 1.
			.StartingNumber = If(MyHeaderFooter.PageNumbers.StartingNumber = 0, 1, MyHeaderFooter.PageNumbers.StartingNumber)
			' Stored inverted: the value is True when the section continues numbering from the
			' previous section, and SetSectionBasicPageNum inverts it back.
			.notRestartNumberingAtSection = Not MyHeaderFooter.PageNumbers.RestartNumberingAtSection
			.SectionIndex = MySection.Index
			' The adjusted number is the page number as displayed, after restarts and starting
			' numbers; the other is the physical page count from the start of the document. Both
			' are taken at the end of the section.
			.AdjustedEndPageNum = CInt(MySection.Range.Information(WdInformation.wdActiveEndAdjustedPageNumber))
			.ActiveEndPageNum = CInt(MySection.Range.Information(WdInformation.wdActiveEndPageNumber))
			' Orientation is kept as the text of its enum's integer value.
			.Str_Orientation = CStr(CInt(MySection.PageSetup.Orientation))
			' Word gives margins and header and footer distances in points; they are stored in
			' centimetres rounded to two decimals, so 72 pt becomes 2.54 cm.
			.TopMargin = CSng(Math.Round(WordAddin.AppGlobals.WordApp.PointsToCentimeters(MySection.PageSetup.TopMargin), 2))
			.BottomMargin = CSng(Math.Round(WordAddin.AppGlobals.WordApp.PointsToCentimeters(MySection.PageSetup.BottomMargin), 2))
			.LeftMargin = CSng(Math.Round(WordAddin.AppGlobals.WordApp.PointsToCentimeters(MySection.PageSetup.LeftMargin), 2))
			.RightMargin = CSng(Math.Round(WordAddin.AppGlobals.WordApp.PointsToCentimeters(MySection.PageSetup.RightMargin), 2))
			.HeaderDistance = CSng(Math.Round(WordAddin.AppGlobals.WordApp.PointsToCentimeters(MySection.PageSetup.HeaderDistance), 2))
			.FooterDistance = CSng(Math.Round(WordAddin.AppGlobals.WordApp.PointsToCentimeters(MySection.PageSetup.FooterDistance), 2))
		End With
		MySection = Nothing
		Return MyCSectionPageInfo
	End Function

	''' <summary>
	''' 设置节的页面设置
	''' </summary>
	''' <param name="MyPageSetup"></param>
	''' <remarks></remarks>
	Public Shared Sub SetSectionPageSetup(ByVal MyPageSetup As CSectionPageInfo)
		Try
			Dim MySection As Microsoft.Office.Interop.Word.Section
			' The section is looked up by SectionIndex in the active document, so the info must
			' describe that same document. An index out of range throws and ends in the message
			' box below.
			MySection = WordAddin.AppGlobals.WordApp.ActiveDocument.Sections(MyPageSetup.SectionIndex)
			With MySection.PageSetup
				' Orientation is written first because changing it swaps page width and height;
				' the check below reads back the orientation Word actually holds.
				.Orientation = MyPageSetup.Orientation
				If MySection.PageSetup.Orientation = MyPageSetup.Orientation Then
					' The orientation took effect, so the margins are applied as stored.
					.LeftMargin = WordAddin.AppGlobals.WordApp.CentimetersToPoints(MyPageSetup.LeftMargin)
					.RightMargin = WordAddin.AppGlobals.WordApp.CentimetersToPoints(MyPageSetup.RightMargin)
					.TopMargin = WordAddin.AppGlobals.WordApp.CentimetersToPoints(MyPageSetup.TopMargin)
					.BottomMargin = WordAddin.AppGlobals.WordApp.CentimetersToPoints(MyPageSetup.BottomMargin)
				Else
					' The read-back orientation differs from the request, so the stored margins
					' are rotated a quarter turn: bottom becomes left, top becomes right, left
					' becomes top and right becomes bottom.
					.LeftMargin = WordAddin.AppGlobals.WordApp.CentimetersToPoints(MyPageSetup.BottomMargin)
					.RightMargin = WordAddin.AppGlobals.WordApp.CentimetersToPoints(MyPageSetup.TopMargin)
					.TopMargin = WordAddin.AppGlobals.WordApp.CentimetersToPoints(MyPageSetup.LeftMargin)
					.BottomMargin = WordAddin.AppGlobals.WordApp.CentimetersToPoints(MyPageSetup.RightMargin)
				End If

			End With

			MySection = Nothing
		Catch ex As Exception
			' Errors are shown to the user and not rethrown, so callers see a normal return.
			MessageBox.Show(ex.ToString, Pelrevan.Language.Language.GetMsgByNumber(12134), MessageBoxButtons.OK, MessageBoxIcon.Error)
		Finally
		End Try
	End Sub

	''' <summary>
	''' 设置节的基本页码
	''' </summary>
	''' <param name="MyCSectionPageInfo"></param>
	''' <remarks></remarks>
	Public Shared Sub SetSectionBasicPageNum(ByVal MyCSectionPageInfo As CSectionPageInfo)
		Dim MySection As Microsoft.Office.Interop.Word.Section
		Dim MyHeaderFooter As HeaderFooter
		Dim LinkedToPrevious As Boolean
		MySection = WordAddin.AppGlobals.WordApp.ActiveDocument.Sections(MyCSectionPageInfo.SectionIndex)
		With MySection
			MyHeaderFooter = .Headers(1)
			' LinkedToPrevious holds whether CheckPageNum found a page-number field in the primary
			' header; it is not a link state.
			LinkedToPrevious = CheckPageNum(MyHeaderFooter) = True
			' The settings go to the header when it already carries page fields; otherwise they go
			' to the primary footer.
			If Not LinkedToPrevious Then
				'设置页码
				MyHeaderFooter = .Footers(1)
			End If

			With MyHeaderFooter
				' LoadSectionInfo never fills LinkToPrevious, so an info object taken straight
				' from there carries the type's default here.
				.LinkToPrevious = MyCSectionPageInfo.LinkToPrevious
				' Inverted back to Word's restart flag, matching how LoadSectionInfo stored it.
				.PageNumbers.RestartNumberingAtSection = Not MyCSectionPageInfo.notRestartNumberingAtSection
				.PageNumbers.StartingNumber = MyCSectionPageInfo.StartingNumber
			End With
		End With

	End Sub

	''' <summary>
	''' 检查页眉页脚中是否有页码域
	''' </summary>
	''' <param name="Rg"></param>
	''' <returns></returns>
	''' <remarks></remarks>
	Private Shared Function CheckPageNum(ByVal Rg As Object) As Object
		' Returns a boxed Boolean. It is True at the first PAGE, SECTIONPAGES or NUMPAGES field
		' found, and False when there is none, including when the range has no fields. Rg must be
		' a HeaderFooter or the cast throws.
		Dim FoundPageNum As Object
		Dim pageNum As Microsoft.Office.Interop.Word.Range
		Dim b1 As Boolean
		pageNum = CType(Rg, HeaderFooter).Range
		For Each fld As Field In pageNum.Fields
			b1 = fld.Type = WdFieldType.wdFieldPage Or fld.Type = WdFieldType.wdFieldSectionPages Or fld.Type = WdFieldType.wdFieldNumPages
			If b1 Then
				FoundPageNum = True
				Return FoundPageNum
			End If
		Next
		FoundPageNum = False
		Return FoundPageNum

	End Function

	''' <summary>
	''' 设置页眉页脚的上下边框
	''' </summary>
	''' <param name="MyHeaderFooter"></param>
	''' <param name="MyTableBorder"></param>
	''' <remarks></remarks>
	Private Shared Sub SetTitleBorder(ByVal MyHeaderFooter As Object, ByVal MyTableBorder As Object)
		Dim MyRange As Microsoft.Office.Interop.Word.Range
		Dim HasBottom As Boolean
		Dim HasTop As Boolean
		' Both arguments are late-typed and cast here, so they must be a HeaderFooter and a
		' CWordTableBorder.
		MyRange = CType(MyHeaderFooter, HeaderFooter).Range
		' The line style is always written, so a style of 0 clears the bottom border; width and
		' colour are set only when a line exists.
		MyRange.Borders(WdBorderType.wdBorderBottom).LineStyle = CType(CType(MyTableBorder, CWordTableBorder).TitleBottom.LineStyle, WdLineStyle)
		HasBottom = CType(MyTableBorder, CWordTableBorder).TitleBottom.LineStyle > 0
		If HasBottom Then
			MyRange.Borders(WdBorderType.wdBorderBottom).LineWidth = CType(CType(MyTableBorder, CWordTableBorder).TitleBottom.LineWidth, WdLineWidth)
			MyRange.Borders(WdBorderType.wdBorderBottom).Color = CType(MyTableBorder, CWordTableBorder).TitleBottom.LineColor
		End If
		' The top border follows the same rule as the bottom border.
		MyRange.Borders(WdBorderType.wdBorderTop).LineStyle = CType(CType(MyTableBorder, CWordTableBorder).TitleTop.LineStyle, WdLineStyle)
		HasTop = CType(MyTableBorder, CWordTableBorder).TitleTop.LineStyle > 0
		If HasTop Then
			MyRange.Borders(WdBorderType.wdBorderTop).LineWidth = CType(CType(MyTableBorder, CWordTableBorder).TitleTop.LineWidth, WdLineWidth)
			MyRange.Borders(WdBorderType.wdBorderTop).Color = CType(MyTableBorder, CWordTableBorder).TitleTop.LineColor
		End If
		MyRange = Nothing
	End Sub


	''' <summary>
	''' 设置页码
	''' </summary>
	''' <param name="MyCPageNumberSet"></param>
	''' <remarks></remarks>
	Public Shared Async Function SetPageNumber(ByVal MyCPageNumberSet As CPageNumberSet) As Task(Of Boolean)
		' All the Word work runs on a thread-pool thread, and the caller awaits its completion.
		Await Task.Run(Sub()
						   Try
							   Dim MyHeader As HeadersFooters
							   Dim MyHeaderFooter As HeaderFooter
							   Dim MyField As Microsoft.Office.Interop.Word.Field
							   Dim ArrayNum As Byte
							   Dim MyMargin As Single
							   Dim LeftMargin As Single
							   Dim RightMargin As Single
							   Dim LeftSpace As Single
							   Dim RightSpace As Single
							   ArrayNum = 0
							   ' Screen updating and alerts are turned off for the whole loop
							   ' and turned back on in the Finally, also after an error.
							   CToolUtils.AppUpdateAndDisplayAlerts(False, WordAddin.AppGlobals.WordApp)
							   With MyCPageNumberSet

								   ' ArrayNum estimates how many character widths the number text
								   ' takes for the chosen PageStyle, and NumStyle 1 adds 4 or 8
								   ' more. For example, PageStyle 1 with SplitChar "/" and
								   ' NumStyle 0 gives 2 + 1 + 0 = 3. An unknown PageStyle leaves
								   ' 0, and a result over 255 does not fit the Byte, so it throws
								   ' into the Catch.
								   Select Case .PageStyle
									   Case 0

										   ArrayNum = 1 + .NumStyle * 4

									   Case 1
										   ArrayNum = 2 + .SplitChar.Length + .NumStyle * 8
									   Case 2
										   ArrayNum = 3 + .NumStyle * 4
									   Case 3, 4
										   ArrayNum = 6 + .SplitChar.Length + .NumStyle * 8
								   End Select

								   ' These point widths assume each character is FontSize points
								   ' wide: first the number text, then TextBefore, then TextAfter.
								   If .AddSpace Then
									   MyMargin = ArrayNum * .FontSize
									   LeftMargin = .TextBefore.Length * .FontSize
									   RightMargin = .TextAfter.Length * .FontSize
								   End If
								   ' Section numbers are 1-based indexes into the active document;
								   ' if StartSection is above EndSection the loop runs no times.
								   For i As Integer = .StartSection To .EndSection
									   Dim MySection As Microsoft.Office.Interop.Word.Section
									   Dim RemainSpaceLeft As Single
									   Dim RemainSpaceRight As Single
									   Dim PageWidth As Single
									   MySection = WordAddin.AppGlobals.WordApp.ActiveDocument.Sections(i)
									   If .AddSpace Then
										   RemainSpaceLeft = MySection.PageSetup.LeftMargin
										   RemainSpaceRight = MySection.PageSetup.RightMargin
										   PageWidth = MySection.PageSetup.PageWidth
										   ' Padding, counted in characters, that centres the
										   ' number between the margins after TextBefore. Example:
										   ' PageWidth 595, margins 90 and 90, FontSize 10,
										   ' ArrayNum 5 (MyMargin 50) and a 2-character TextBefore
										   ' (20) give ((595 - 50 - 180) / 2 - 20) / 10 = 16.25,
										   ' floored to 16. A negative result becomes 0. Without
										   ' AddSpace both values stay 0.
										   LeftSpace = Math.Max(Math.Floor(((PageWidth - MyMargin - RemainSpaceLeft - RemainSpaceRight) / 2 - LeftMargin) / .FontSize), 0)
										   RightSpace = Math.Max(Math.Floor(((PageWidth - MyMargin - RemainSpaceLeft - RemainSpaceRight) / 2 - RightMargin) / .FontSize), 0)
									   End If
									   MySection = Nothing
									   ' The literal "页眉" selects the section's Footers collection
									   ' and the footer seek view; any other value selects Headers
									   ' and the header seek view.
									   If .HeaderOrFooter = "页眉" Then
										   MyHeader = WordAddin.AppGlobals.WordApp.ActiveDocument.Sections(i).Footers
										   WordAddin.AppGlobals.WordApp.ActiveDocument.ActiveWindow.View.SeekView = WdSeekView.wdSeekCurrentPageFooter
									   Else
										   MyHeader = WordAddin.AppGlobals.WordApp.ActiveDocument.Sections(i).Headers
										   WordAddin.AppGlobals.WordApp.ActiveDocument.ActiveWindow.View.SeekView = WdSeekView.wdSeekCurrentPageHeader
									   End If
									   ' Index 1 is the primary header or footer.
									   MyHeaderFooter = MyHeader(1)

									   ' Existing content is deleted before rebuilding, so running
									   ' again replaces the old content instead of appending to
									   ' it.
									   MyHeaderFooter.Range.Delete()
									   MyHeaderFooter.Range.ParagraphFormat.Alignment = .PageLocation

									   ' Every section in the range is linked to the previous one,
									   ' including the first.
									   MyHeaderFooter.LinkToPrevious = True

									   Dim pagenumbers As Microsoft.Office.Interop.Word.PageNumbers = MyHeaderFooter.PageNumbers
									   Select Case .NumStyle
										   Case 0
											   pagenumbers.NumberStyle = Microsoft.Office.Interop.Word.WdPageNumberStyle.wdPageNumberStyleArabic
										   Case 1
											   pagenumbers.NumberStyle = CType(57, WdPageNumberStyle) '中文
									   End Select

									   ' Only document section 1 restarts numbering at
									   ' StartingNumber; later sections continue from the section
									   ' before.
									   pagenumbers.RestartNumberingAtSection = (i = 1)
									   pagenumbers.StartingNumber = .StartingNumber
									   pagenumbers = Nothing
									   ' TextBefore followed by twice LeftSpace spaces replaces
									   ' the range text. When TextBefore is empty, no padding is
									   ' written either.
									   If .TextBefore.Length > 0 Then MyHeaderFooter.Range.Text = String.Format("{0}{1}", .TextBefore, New String(" "c, CInt(LeftSpace * 2)))
									   ' Selecting the whole range and then moving right collapses
									   ' the insertion point to the end of the range, where the
									   ' pieces below are inserted.
									   MyHeaderFooter.Range.Select()
									   WordAddin.AppGlobals.WordApp.Selection.MoveRight()

									   ' Each style writes its text and fields in reading order.
									   ' After each insertion, MoveUntil(Chr(13)) moves the
									   ' insertion point up to the paragraph mark so the next
									   ' piece follows the last one.
									   Select Case .PageStyle
										   Case 0
											   ' Style 0 is the page number alone.
											   MyField = WordAddin.AppGlobals.WordApp.Selection.Fields.Add(WordAddin.AppGlobals.WordApp.Selection.Range, Microsoft.Office.Interop.Word.WdFieldType.wdFieldPage, , True)
										   Case 1

											   ' Style 1 writes the page number, then SplitChar
											   ' (with 共 when NumStyle is 1), then calls
											   ' UpdateTotalPage with the starting number and
											   ' section index at the insertion point, then writes
											   ' 页 when NumStyle is 1.
											   MyField = WordAddin.AppGlobals.WordApp.Selection.Fields.Add(WordAddin.AppGlobals.WordApp.Selection.Range, Microsoft.Office.Interop.Word.WdFieldType.wdFieldPage, , True)
											   WordAddin.AppGlobals.WordApp.Selection.MoveUntil(Chr(13))
											   WordAddin.AppGlobals.WordApp.Selection.Text = String.Format("{0}{1}", .SplitChar, If(.NumStyle = 1, "共", ""))
											   WordAddin.AppGlobals.WordApp.Selection.MoveUntil(Chr(13))
											   CPageNumberSet.UpdateTotalPage(.StartingNumber, i)
											   WordAddin.AppGlobals.WordApp.Selection.MoveUntil(Chr(13))
											   WordAddin.AppGlobals.WordApp.Selection.Text = If(.NumStyle = 1, CStr("页"), "")
										   Case 2

											   ' Style 2 writes 第, the page number, then 页.
											   WordAddin.AppGlobals.WordApp.Selection.Text = "第"
											   WordAddin.AppGlobals.WordApp.Selection.MoveUntil(Chr(13))
											   MyField = WordAddin.AppGlobals.WordApp.Selection.Fields.Add(WordAddin.AppGlobals.WordApp.Selection.Range, Microsoft.Office.Interop.Word.WdFieldType.wdFieldPage, , True)
											   WordAddin.AppGlobals.WordApp.Selection.MoveUntil(Chr(13))
											   WordAddin.AppGlobals.WordApp.Selection.Text = CStr("页")
										   Case 3
											   ' Style 3 writes style 2's 第 and page number, then
											   ' style 1's separator, UpdateTotalPage call and
											   ' closing text.
											   WordAddin.AppGlobals.WordApp.Selection.Text = CStr("第")
											   WordAddin.AppGlobals.WordApp.Selection.MoveUntil(Chr(13))
											   MyField = WordAddin.AppGlobals.WordApp.Selection.Fields.Add(WordAddin.AppGlobals.WordApp.Selection.Range, Microsoft.Office.Interop.Word.WdFieldType.wdFieldPage, , True)
											   WordAddin.AppGlobals.WordApp.Selection.MoveUntil(Chr(13))
											   WordAddin.AppGlobals.WordApp.Selection.Text = String.Format("{0}{1}", .SplitChar, If(.NumStyle = 1, CStr("共"), ""))
											   WordAddin.AppGlobals.WordApp.Selection.MoveUntil(Chr(13))
											   CPageNumberSet.UpdateTotalPage(.StartingNumber, i)
											   WordAddin.AppGlobals.WordApp.Selection.MoveUntil(Chr(13))
											   WordAddin.AppGlobals.WordApp.Selection.Text = String.Format("{0}", If(.NumStyle = 1, CStr("页"), ""))
										   Case 4
											   ' Style 4 puts the total part first: 总共 (plus 共 for
											   ' NumStyle 1) and the UpdateTotalPage call. Then
											   ' come 第, 页 for NumStyle 1, SplitChar, the page
											   ' number and a final 页.
											   WordAddin.AppGlobals.WordApp.Selection.Text = String.Format("总共{0}", If(.NumStyle = 1, CStr("共"), ""))
											   WordAddin.AppGlobals.WordApp.Selection.MoveUntil(Chr(13))
											   CPageNumberSet.UpdateTotalPage(.StartingNumber, i)
											   WordAddin.AppGlobals.WordApp.Selection.MoveUntil(Chr(13))
											   WordAddin.AppGlobals.WordApp.Selection.Text = String.Format("第{0}{1}", If(.NumStyle = 1, CStr("页"), ""), .SplitChar)
											   WordAddin.AppGlobals.WordApp.Selection.MoveUntil(Chr(13))
											   MyField = WordAddin.AppGlobals.WordApp.Selection.Fields.Add(WordAddin.AppGlobals.WordApp.Selection.Range, Microsoft.Office.Interop.Word.WdFieldType.wdFieldPage, , True)
											   WordAddin.AppGlobals.WordApp.Selection.MoveUntil(Chr(13))
											   WordAddin.AppGlobals.WordApp.Selection.Text = CStr("页")
									   End Select
									   ' MyField holds the PAGE field from the branch above. A
									   ' PageStyle outside 0 to 4 leaves it Nothing on the first
									   ' section, so Update throws into the Catch.
									   MyField.Update()
									   WordAddin.AppGlobals.WordApp.Selection.MoveUntil(Chr(13))
									   ' TextAfter goes after the number, preceded by twice
									   ' RightSpace spaces, and is written only when it is not
									   ' empty.
									   If .TextAfter.Length > 0 Then WordAddin.AppGlobals.WordApp.Selection.Text = String.Format("{0}{1}", New String(" "c, CInt(RightSpace * 2)), .TextAfter)
									   ' Fonts are applied to the whole range after it is built,
									   ' so they cover the inserted fields and text alike.
									   ' CInt(True) gives -1, which Word reads as bold on.
									   With MyHeaderFooter.Range.Font
										   .NameFarEast = MyCPageNumberSet.ChineseFontName
										   .NameAscii = MyCPageNumberSet.EnglishFontName
										   .Size = CSng(MyCPageNumberSet.FontSize)
										   .Bold = CInt(MyCPageNumberSet.FontBold)
									   End With
								   Next
							   End With
							   ' Leaves header and footer editing once, after all sections are
							   ' done.
							   WordAddin.AppGlobals.WordApp.Selection.EscapeKey()            '关闭页眉和页脚
							   With WordAddin.AppGlobals.WordApp.ActiveDocument.ActiveWindow.ActivePane.View
								   ' Switching to normal view and then to print layout leaves the
								   ' pane in print layout view.
								   .Type = WdViewType.wdNormalView '视图-普通
								   .Type = WdViewType.wdPrintView '视图-页面
							   End With
						   Catch ex As Exception
							   ' Errors are shown and not rethrown; the Finally then turns screen
							   ' updating and alerts back on.
							   MessageBox.Show(ex.ToString, Pelrevan.Language.Language.GetMsgByNumber(12134), MessageBoxButtons.OK, MessageBoxIcon.Error)
						   Finally
							   CToolUtils.AppUpdateAndDisplayAlerts(True, WordAddin.AppGlobals.WordApp)   '重新打开屏幕更新和alert警告
						   End Try
					   End Sub)
		' The result is True even after a failure, because failures are handled inside the task.
		Return True

	End Function

#Region "SheetInfo定义"
#End Region

#Region "属性设置"
	''' <summary>
	''' 开始节
	''' </summary>
	''' <value></value>
	''' <returns></returns>
	''' <remarks></remarks>
	Public Property StartSection As Integer

	''' <summary>
	''' 结束节
	''' </summary>
	''' <value></value>
	''' <returns></returns>
	''' <remarks></remarks>
	Public Property EndSection As Integer
	''' <summary>
	''' The first page number, applied where a section restarts numbering; in SetPageNumber that is
	''' section 1.
	''' </summary>
	Public Property StartingNumber As Integer
	''' <summary>
	''' Assigned as the paragraph alignment of the rebuilt header or footer.
	''' </summary>
	Public Property PageLocation As Byte
	''' <summary>
	''' 间隔符
	''' </summary>
	''' <value></value>
	''' <returns></returns>
	''' <remarks></remarks>
	Public Property SplitChar As String
	''' <summary>
	''' 是否加粗
	''' </summary>
	''' <value></value>
	''' <returns></returns>
	''' <remarks></remarks>
	Public Property FontBold As Boolean
	''' <summary>
	''' 页码风格
	''' </summary>
	''' <value></value>
	''' <returns></returns>
	''' <remarks></remarks>
	Public Property PageStyle As Byte
	''' <summary>
	''' 阿拉伯数字，中文数字
	''' </summary>
	''' <value></value>
	''' <returns></returns>
	''' <remarks></remarks>
	Public Property NumStyle As Byte
	''' <summary>
	''' 页码之前字符
	''' </summary>
	''' <value></value>
	''' <returns></returns>
	''' <remarks></remarks>
	Public Property TextBefore As String
	''' <summary>
	''' 页码之后的字符
	''' </summary>
	''' <value></value>
	''' <returns></returns>
	''' <remarks></remarks>
	Public Property TextAfter As String
	''' <summary>
	''' 页码字号大小
	''' </summary>
	''' <value></value>
	''' <returns></returns>
	''' <remarks></remarks>
	Public Property FontSize As Double
	''' <summary>
	''' 英文字体
	''' </summary>
	''' <value></value>
	''' <returns></returns>
	''' <remarks></remarks>
	Public Property EnglishFontName As String
	''' <summary>
	''' 中文字体
	''' </summary>
	''' <value></value>
	''' <returns></returns>
	''' <remarks></remarks>
	Public Property ChineseFontName As String
	''' <summary>
	''' 页眉还是页脚
	''' </summary>
	''' <value></value>
	''' <returns></returns>
	''' <remarks></remarks>
	Public Property HeaderOrFooter As String
	Public Property FooterBorder As Byte
	Public Property HeaderBorder As Byte
	''' <summary>
	''' When True, SetPageNumber pads TextBefore and TextAfter with spaces sized from FontSize and
	''' from each section's page width and margins.
	''' </summary>
	Public Property AddSpace As Boolean

#End Region

End Class
