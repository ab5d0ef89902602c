' Turns CSS-like border style and size keywords plus a color string into a border description for
' Open XML Wordprocessing. The constructor maps the style keyword to a BorderValues member and the
' size keyword to an integer, and stores the color unchanged. Both lookups are exact string
' matches.
Imports DocumentFormat.OpenXml.Wordprocessing

Public Class Xml_CBorder

    ''' <summary>
    ''' Arguments are converted once here. Later changes go straight through the properties, with no
    ''' re-mapping.
    ''' </summary>
    Public Sub New(MyValStr As String, MySizeStr As String, MyColor As String)

        Val = GetBorderVal(MyValStr)
        Size = GetBorderSize(MySizeStr)
        Color = MyColor


    End Sub


    Public Property Val As BorderValues
    Public Property Size As Integer
    Public Property Color As String


    ''' <summary>
    ''' 根据val字符串获取边框样式
    ''' </summary>
    ''' <param name="valStr">边框样式字符串 border-style(方法)所得</param>
    ''' <returns>返回边框类型 BorderValues  </returns>
    Private Function GetBorderVal(ByVal valStr As String) As BorderValues

        ' A string not listed below reaches End Function with no Return, so the result is the
        ' default value of BorderValues.
        Select Case valStr

            Case "none"
                Return BorderValues.Nil
            Case "double"
                Return BorderValues.Double
            Case "dotted"
                Return BorderValues.Dotted
            Case "dashed"
                Return BorderValues.Dashed
            Case "solid"
                Return BorderValues.Single

            Case "outset"
                Return BorderValues.ThinThickSmallGap

            Case "inset"
                Return BorderValues.ThickThinSmallGap

            Case "wavy"
                Return BorderValues.DashSmallGap

            Case "groove"
                Return BorderValues.ThinThickThinSmallGap

            ' The keywords dot-dash and ridge both map to DashDotStroked, so the result cannot
            ' tell them apart.
            Case "dot-dash"
                Return BorderValues.DashDotStroked
            Case "ridge"
                Return BorderValues.DashDotStroked

            Case "3D-thin-outline"
                Return BorderValues.Triple


        End Select

    End Function


    ''' <summary>
    ''' 获取边框大小
    ''' </summary>
    ''' <param name="sizeStr">边框大小字符串</param>
    ''' <returns>返回边框大小</returns>
    Private Function GetBorderSize(ByVal sizeStr As String) As Integer

        ' Sizes are in the Open XML border width unit of eighths of a point, so thick gives 12,
        ' which is 1.5 pt. An unlisted string returns 0, the same as size-0.
        Select Case sizeStr

            Case "size-0"
                Return 0

            Case "thin"
                Return 2

            Case "medium"
                Return 4

            Case "size-6"
                Return 6

            Case "size-8"
                Return 8

            Case "thick"
                Return 12

            Case "size-18"
                Return 18
        End Select

    End Function


End Class
