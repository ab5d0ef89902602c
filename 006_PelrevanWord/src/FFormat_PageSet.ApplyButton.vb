' Applies page settings to the active Word document, depending on which tab is selected. Tab 0
' builds one page-number settings object from the form's controls and passes it to an async
' setter. Tab 1 turns each ticked row of the report grid into per-section page info and applies
' page setup and numbering to each section. Tab 2 stamps header and footer border styles across a
' section range. All of this runs inside one custom undo record, so a single undo reverts it.
Imports Reporting
Imports Microsoft.Office.Interop.Word
Imports Pelrevan.Common.Forms
Imports Pelrevan.Common
Imports Norneto.Windows.Forms
Imports DevComponents.DotNetBar.Controls
Imports DevComponents.DotNetBar
Imports DevComponents.Editors
Imports Newtonsoft.Json
Imports Pelrevan.Word.CReportFormat
Imports Pelrevan.Common.CToolUtils

Partial Public Class FFormat_PageSet
    Inherits DevComponents.DotNetBar.Office2007Form

    ''' <summary>
    ''' Because the Await sits inside the Try, the Finally block waits for the page-number setter to
    ''' finish before closing the undo record.
    ''' </summary>
    Private Async Sub ApplyPageSetClick(ByVal sender As Object, ByVal e As EventArgs) Handles ButtonX1.Click
        Try
            app.UndoRecord.StartCustomRecord("页面设置")
            Select Case TabControl1.SelectedIndex
                Case 0
                    Dim numberSet As New CPageNumberSet()
                    With numberSet
                        ' Min and Max let the range be entered in either order, so start 5 and end
                        ' 2 becomes sections 2 to 5.
                        .StartSection = Math.Min(StartSection.Value, EndSection.Value)
                        .EndSection = Math.Max(StartSection.Value, EndSection.Value)
                        .StartingNumber = StartPageNum.Value
                        .PageLocation = CByte(PageLocation.SelectedIndex)
                        .SplitChar = SplitChar.Text
                        .FontBold = FontBold.Checked
                        .PageStyle = CByte(PageStyle.SelectedIndex)
                        .NumStyle = CByte(NumStyle.SelectedIndex)
                        .TextBefore = TextBefore.Text
                        .TextAfter = TextAfter.Text
                        ' Font size is paired with font name by position: the index of the
                        ' matching entry in _chineseFontNames selects the entry at the same index
                        ' in _fontSizes.
                        .FontSize = CDbl(_fontSizes(Array.FindIndex(_chineseFontNames, AddressOf IsSameName)))
                        .ChineseFontName = ChineseFontName.Text
                        .EnglishFontName = EnglishFontName.Text
                        .HeaderOrFooter = HeaderOrFooter.Text
                        .HeaderBorder = CByte(HeaderBorder.SelectedIndex)
                        .FooterBorder = CByte(FooterBorder.SelectedIndex)
                        .AddSpace = AddSpace.Checked
                    End With
                    ' The completion notice appears only when the setter returns True.
                    Dim isSet As Boolean = Await CPageNumberSet.SetPageNumber(numberSet)
                    If isSet Then
                        CToolUtils.NotisFyShow(Nothing, "已完成", ToolTipIcon.Info, 200)
                    End If

                Case 1   '自定义节范围
                    '遍历所选报表取得每个节的页码设置信息
                    Dim reportPageInfos = New List(Of CSectionPageInfo)
                    Dim iSections As String() = {"首页无码", "非首节重排"}

                    Dim sourceReport = CType(Report1, Report)
                    ' The loop starts at row 1, treating row 0 as the header row. Column 0 holds
                    ' the tick that selects a section.
                    For i As Integer = 1 To sourceReport.RowCount - 1
                        If sourceReport(i, 0).Value Then
                            reportPageInfos.Add(New CSectionPageInfo() With {
                                .TopMargin = CSng(Report1(i, 7).Value),
                                .BottomMargin = CSng(Report1(i, 8).Value),
                                .LeftMargin = CSng(Report1(i, 9).Value),
                                .RightMargin = CSng(Report1(i, 10).Value),
                                .HeaderDistance = CSng(Report1(i, 11).Value),
                                .FooterDistance = CSng(Report1(i, 12).Value),
                                .Orientation = CByte(Math.Abs(CInt(iSections.Contains(CStr(Report1(i, 6).Value))))),
                                .LinkToPrevious = CBool(Report1(i, 4).Value),
                                .SectionIndex = CInt(Report1(i, 1).Value),
                                .StartingNumber = CInt(Report1(i, 5).Value),
                                .notRestartNumberingAtSection = Not CBool(Report1(i, 4).Value)
                            })
                        End If
                    Next
                    ' When no row is ticked, nothing is applied and no notice is shown.
                    If reportPageInfos.Count > 0 Then
                        For Each line In reportPageInfos
                            ' For each section, page setup is applied before its numbering.
                            CPageNumberSet.SetSectionPageSetup(line)
                            CPageNumberSet.SetSectionBasicPageNum(line)
                        Next
                        CToolUtils.NotisFyShow(Nothing, "已完成", ToolTipIcon.Info, 200)
                    End If

                Case 2   '自定义节段
                    Dim headerBorderStyle As Byte = CByte(HeaderBorder.SelectedIndex)
                    Dim footerBorderStyle As Byte = CByte(FooterBorder.SelectedIndex)
                    Dim startPage, endPage As Integer
                    startPage = Math.Min(BorderStartSection.Value, BorderEndSection.Value)
                    endPage = Math.Max(BorderStartSection.Value, BorderEndSection.Value)
                    ' Word's Sections collection is 1-based, so the spinner values are used
                    ' directly as section indexes.
                    For i As Integer = startPage To endPage
                        Dim currentSection As Section = app.ActiveDocument.Sections(i)
                        ' Only the primary header and footer receive the border; first-page and
                        ' even-page variants are left unchanged.
                        CPageNumberSet.SetHeaderFooterBorder(currentSection.Headers(WdHeaderFooterIndex.wdHeaderFooterPrimary), headerBorderStyle)
                        CPageNumberSet.SetHeaderFooterBorder(currentSection.Footers(WdHeaderFooterIndex.wdHeaderFooterPrimary), footerBorderStyle)
                    Next

                    CToolUtils.NotisFyShow(Nothing, "已完成", ToolTipIcon.Info, 200)
            End Select

        Catch ex As Exception
            ' Any failure is shown as the full exception text, and the Finally block still runs.
            MessageBox.Show(ex.ToString(), "提示", MessageBoxButtons.OK, MessageBoxIcon.Hand)
        Finally
            ' EndCustomRecord pairs with StartCustomRecord on every path, including errors.
            app.UndoRecord.EndCustomRecord()
        End Try
    End Sub
End Class
