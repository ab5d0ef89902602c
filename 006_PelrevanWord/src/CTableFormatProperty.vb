''' <summary>
''' A plain settings holder with only auto-implemented properties and no logic of its own. Mostly
''' Boolean flags sit alongside the value fields near them, covering font, indentation, spacing,
''' table width, row height, alignment, cell padding, text wrapping and column formatting. Nothing
''' is validated here, so unset members keep the language defaults of False, 0 or Nothing.
''' </summary>
Public Class CTableFormatProperty
    '是否设置字体
    Public Property SetFontCheckBox As Boolean
    '中文字体
    Public Property ChineseFontTextBox As String
    '英文字体
    Public Property EnglishFontTextBox As String
    Public Property SetFontSizeCheckBox As Boolean
    Public Property FontSize As Single
    Public Property SetIndentCheckBox As Boolean
    Public Property LeftIndent As Integer
    ''' <summary>
    ''' As a Byte, this holds only 0 to 255, and converting a larger or negative Integer into it
    ''' raises an OverflowException.
    ''' </summary>
    Public Property LeftIndentChar As Byte
    Public Property RightIndent As Integer
    Public Property RightIndentChar As Byte
    Public Property FirstLineIndent As Integer
    ''' <summary>
    ''' This is an Integer, unlike the other indent and spacing Char fields, so it accepts negative
    ''' values and values above 255.
    ''' </summary>
    Public Property FirstLineIndentChar As Integer
    Public Property SetSpaceCheckBox As Boolean

    Public Property SpaceBefore As Integer
    Public Property SpaceBeforeChar As Byte
    Public Property SpaceAfter As Integer
    Public Property SpaceAfterChar As Byte
    Public Property LineSpacingRule As Byte
    '固定行距的值
    Public Property LineSpacingExatrly As Byte
    '设置背景色
    Public Property TableShadingCheckBox As Boolean
    Public Property TableWidthCheckBox As Boolean
    Public Property TableWidthComboBox As Single
    Public Property TableWidthCm As Single
    Public Property RowsHeightCheckBox As Boolean
    Public Property RowsHeight As Single
    Public Property TableAliCheckBox As Boolean
    Public Property TableAliComboBox As Byte
    Public Property HeadTitleCenterCheckBox As Boolean
    Public Property AvergeColumnsCheckBox As Boolean
    Public Property TableCellVerCheckBox As Boolean
    Public Property SetPaddingCheckBox As Boolean
    Public Property TopPadding As Single
    Public Property LeftPadding As Single
    ''' <summary>
    ''' Visual Basic names are case-insensitive, so code may refer to this as BottomPadding.
    ''' </summary>
    Public Property bottomPadding As Single
    Public Property RightPadding As Single
    Public Property WrapAroundTextCheckBox As Boolean
    Public Property WrapAroundTextComboBox As Byte
    Public Property SetCellAliCheckBox As Boolean
    Public Property TextAliComboBox As Byte
    Public Property NumberComboBox As Byte
    '合计
    Public Property TotalTextComboBox As Byte
    Public Property SumRowAddUnderLineCheckBox As Boolean
    Public Property DisableLineHeightGrid As Boolean
    Public Property AutoAdjustRightIndent As Boolean
    Public Property PostionAliCheckBox As Boolean
    Public Property FirstColumn As Byte
    Public Property LastColumn As Byte
    Public Property OtherColumn As Byte
    Public Property TotalTextCell As Byte
    Public Property AllowBreakAcrossPages As Boolean
    Public Property SetAllowBreakAcrossPages As Boolean
    Public Property SetTitleBold As Boolean
End Class
