' Applies table settings to a Word style, reading the same CTableFormatProperty in two routines.
' One resets the paragraph layout and then sets centering, spacing before and after, line spacing
' and grid snapping. The other sets the font names and size and clears bold.
Imports Pelrevan.Model
Imports Microsoft.Office.Interop.Word

Public Class CNewTableStyle
    ''' <summary>
    ''' 设置表格样式的段落格式
    ''' </summary>
    ''' <param name="styleObj">表格样式</param>
    ''' <param name="tableFormatProperty">表格属性</param>
    Private Sub EnableParagraphFormatControl(styleObj As Style, tableFormatProperty As CTableFormatProperty)
        Dim paragraphFormat As ParagraphFormat
        paragraphFormat = styleObj.ParagraphFormat
        paragraphFormat.Alignment = WdParagraphAlignment.wdAlignParagraphCenter
        ' Tabs and both kinds of spacing are zeroed first, so whichever unit the branch below
        ' skips stays at zero instead of keeping an older value.
        paragraphFormat.TabStops.ClearAll()
        paragraphFormat.SpaceBeforeAuto = 0
        paragraphFormat.LineUnitBefore = 0
        paragraphFormat.SpaceBefore = 0
        paragraphFormat.SpaceAfterAuto = 0
        paragraphFormat.LineUnitAfter = 0
        paragraphFormat.SpaceAfter = 0
        '段前
        If tableFormatProperty.SpaceBeforeChar = 0 Then
            paragraphFormat.LineUnitBefore = tableFormatProperty.SpaceBefore
        Else
            paragraphFormat.SpaceBefore = tableFormatProperty.SpaceBefore
        End If
        '段后
        If tableFormatProperty.SpaceAfterChar = 0 Then
            paragraphFormat.LineUnitAfter = tableFormatProperty.SpaceAfter
        Else
            paragraphFormat.SpaceAfter = tableFormatProperty.SpaceAfter
        End If
        '行距
        paragraphFormat.LineSpacingRule = CType(tableFormatProperty.LineSpacingRule, WdLineSpacing)
        ' Rules measured in lines convert the value to points, e.g. 1.5 becomes 18 points, while
        ' at-least and exactly rules take it as points unchanged.
        Select Case tableFormatProperty.LineSpacingRule
            Case WdLineSpacing.wdLineSpaceSingle, WdLineSpacing.wdLineSpace1pt5, WdLineSpacing.wdLineSpaceDouble, WdLineSpacing.wdLineSpaceMultiple
                paragraphFormat.LineSpacing = paragraphFormat.Application.LinesToPoints(tableFormatProperty.LineSpacingExatrly)
            Case WdLineSpacing.wdLineSpaceAtLeast, WdLineSpacing.wdLineSpaceExactly
                paragraphFormat.LineSpacing = tableFormatProperty.LineSpacingExatrly
        End Select
        ' Not inverts the flag before conversion: True gives 0 and False gives -1, which is Word's
        ' True.
        paragraphFormat.DisableLineHeightGrid = CInt(Not tableFormatProperty.DisableLineHeightGrid)
        paragraphFormat = Nothing
    End Sub

    ''' <summary>
    ''' 设置表格样式的字体
    ''' </summary>
    ''' <param name="styleObj">表格样式</param>
    ''' <param name="tableFormatProperty">表格属性</param>
    Private Sub EnableFontFormatControl(styleObj As Style, tableFormatProperty As CTableFormatProperty)
        Dim p_Style As Style
        Dim styleFont As Microsoft.Office.Interop.Word.Font
        p_Style = styleObj
        styleFont = p_Style.Font
        ' The East Asian name comes from the Chinese font, and Latin, other scripts and the
        ' general name all come from the English font.
        styleFont.NameFarEast = tableFormatProperty.ChineseFontTextBox
        styleFont.NameAscii = tableFormatProperty.EnglishFontTextBox
        styleFont.NameOther = tableFormatProperty.EnglishFontTextBox
        styleFont.Name = tableFormatProperty.EnglishFontTextBox
        styleFont.Size = tableFormatProperty.FontSize
        styleFont.Bold = 0
        styleFont = Nothing
        p_Style = Nothing
    End Sub
End Class
