''' <summary>
''' Holds table layout settings: a width style, a width and row height in centimetres, a column
''' count for distribution and two flags. It only stores the values and does no conversion.
''' </summary>
Public Class CWordTableProperties
    Public Sub New()
        MyBase.New()
    End Sub
    ''' <summary>
    ''' 表宽度样式（无/自动/指定列宽）
    ''' </summary>
    Public Property TableWidthStyle As Byte

    ''' <summary>
    ''' wdWidthType类型表宽度cm单位
    ''' </summary>
    Public Property TableWidthcm As Double

    ''' <summary>
    ''' 单位cm 行高
    ''' </summary>
    Public Property TableRowheight As Double

    Public Property TableDistributeMaxColumns As Byte

    Public Property TableDistributeWidthBoolean As Boolean

    Public Property Undodiwen As Boolean

End Class
