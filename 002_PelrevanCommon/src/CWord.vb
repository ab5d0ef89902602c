' Turns Word table border and shading attributes into values usable for EPPlus spreadsheet
' styling. The border class takes the raw Word strings for line type, width in points and color.
' Its constructor resolves type plus width into one ExcelBorderStyle through a private mapping
' function and keeps the color string unchanged. The shading class only carries three color
' strings, for header, middle and footer rows, and converts nothing.
#Region "引用"

Imports DocumentFormat.OpenXml.Wordprocessing
Imports System.Drawing.Drawing2D
Imports System.Drawing.Printing
Imports OfficeOpenXml
Imports OfficeOpenXml.Style
#End Region

#Region "框式的CTableBorder类"
Public Class CEpplus_CBorder

    ''' <summary>
    ''' 边框实体属性
    ''' </summary>
    ''' <returns></returns>
    Public Property Val As ExcelBorderStyle
    ''' <summary>
    ''' 边框的颜色
    ''' </summary>
    ''' <returns></returns>
    Public Property Color As String
    ''' <summary>
    ''' 设置边框
    ''' </summary>
    ''' <param name="MyValStr"></param>
    ''' <param name="MySizeStr"></param>
    ''' <param name="MyColor"></param>
    Public Sub New(MyValStr As String, MySizeStr As String, MyColor As String)
        ' The width string has "pt" stripped before parsing, so "0.5pt" becomes 0.5; any other
        ' suffix or non-numeric text makes Single.Parse throw, and the constructor fails.
        Val = WordBorder(MyValStr, Single.Parse(MySizeStr.Replace("pt", ""))) '边框类型及线型

        ' Color is stored exactly as passed, with no format check here.
        Color = MyColor
    End Sub
    ''' <summary>
    ''' 设置边框
    ''' </summary>
    ''' <param name="s">线型</param>
    ''' <param name="c">粗细</param>
    ''' <returns></returns>
    Private Function WordBorder(ByVal s As String, ByVal c As Single) As ExcelBorderStyle

        ' Width c picks a variant within a line type using three bands: below 1, exactly 1, and
        ' above 1, so 1.5 takes the Else branch.
        Select Case s
            Case "nil"
                Return ExcelBorderStyle.None
            Case "single"
            Case "borderstyle3"
                ' For "borderstyle3", a width of 0.5 gives Hair, 1 gives Dotted, and 2 gives
                ' MediumDashed.
                Select Case c
                    Case Is < 1
                        Return ExcelBorderStyle.Hair
                    Case 1
                        Return ExcelBorderStyle.Dotted
                    Case Else
                        Return ExcelBorderStyle.MediumDashed
                End Select
            Case "dashsmallgap", "dash"
                Select Case c
                    Case Is < 1
                        Return ExcelBorderStyle.DashDotDot
                    Case Else
                        Return ExcelBorderStyle.MediumDashed
                End Select
            Case "borderstyle5"
                Select Case c
                    Case Is < 1
                        Return ExcelBorderStyle.DashDot
                    Case Else
                        Return ExcelBorderStyle.Dashed
                End Select
            Case "borderstyle6"
                Select Case c
                    Case Is < 1
                        Return ExcelBorderStyle.MediumDashDotDot
                    Case Else
                        Return ExcelBorderStyle.MediumDashDot
                End Select
            ' Double is returned whatever the width.
            Case "double"
                Return ExcelBorderStyle.[Double]
        End Select

        ' Any type not returned above, including "single" and unknown names, maps by width:
        ' 0.5 gives Thin, exactly 1 gives Medium, 1.5 gives Thick.
        Select Case c
            Case Is < 1
                Return ExcelBorderStyle.Thin
            Case 1
                Return ExcelBorderStyle.Medium
            Case Else
                Return ExcelBorderStyle.Thick
        End Select
    End Function

End Class
#End Region

#Region "Epplus的综合类"

''' <summary>
''' Holds the background colors of three row bands as plain strings; nothing here parses or
''' validates them.
''' </summary>
Public Class Epplus_CTableShading
    ''' <summary>
    ''' 表头底色
    ''' </summary>
    ''' <returns></returns>
    Public Property HeaderColor As String

    ''' <summary>
    ''' 中间行底色
    ''' </summary>
    ''' <returns></returns>
    Public Property MidRowsColor As String


    ''' <summary>
    ''' 页脚底色
    ''' </summary>
    ''' <returns></returns>
    Public Property FooterColor As String


End Class
#End Region
