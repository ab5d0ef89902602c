Imports Microsoft.Office.Interop
Imports Gy.Office
''' <summary>
''' Holds one CBorder per table edge or line; each property stays Nothing until assigned, so code
''' applying these borders must allow unset ones.
''' </summary>
Public Class CWordTableBorder
    ''' <summary>
    ''' 标题行上框线
    ''' </summary>
    Public Property TitleTop As CBorder
    ''' <summary>
    ''' 标题行下框线
    ''' </summary>
    Public Property TitleBottom As CBorder
    ''' <summary>
    ''' 表格左框线
    ''' </summary>
    Public Property Left As CBorder
    ''' <summary>
    ''' 表格右框线
    ''' </summary>
    Public Property Right As CBorder
    ''' <summary>
    ''' 表格垂直中线
    ''' </summary>
    Public Property MidVer As CBorder
    ''' <summary>
    ''' 表格水平中线
    ''' </summary>
    Public Property MidHor As CBorder
    ''' <summary>
    ''' 表尾上边框（包括上下边框）
    ''' </summary>
    Public Property FooterTop As CBorder

    ''' <summary>
    ''' 表尾下边框（包括上下边框）
    ''' </summary>
    Public Property FooterBottom As CBorder
End Class
