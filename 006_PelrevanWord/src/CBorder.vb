''' <summary>
''' Describes a Word border through three stored properties (line style, line width and color) and
''' keeps two private lookups that turn a display name into a Word interop line style or line width
''' value. Each lookup compares its argument with strings fetched through the shared
''' GetStringResource helper, one resource id per case, and returns the matching enum member.
''' </summary>
Public Class CBorder
    ''' <summary>
    ''' 边框线样式
    ''' </summary>
    Public Property LineStyle As Byte
    ''' <summary>
    ''' 边框线宽度
    ''' </summary>
    Public Property LineWidth As Byte
    ''' <summary>
    ''' 边框线颜色
    ''' </summary>
    Public Property LineColor As Microsoft.Office.Interop.Word.WdColor

    ''' <summary>
    ''' Resource strings are fetched and compared in case order on every call until one matches; a
    ''' name that matches no case leaves result at its default of 0, which is wdLineStyleNone, so an
    ''' unknown name yields no border line.
    ''' </summary>
    Private Function GetLineStyle(ByVal lineStyleName As String) As Microsoft.Office.Interop.Word.WdLineStyle
        Dim result As Microsoft.Office.Interop.Word.WdLineStyle
        Select Case lineStyleName
            Case CStr(GetStringResource(82462))
                result = Microsoft.Office.Interop.Word.WdLineStyle.wdLineStyleNone
            Case CStr(GetStringResource(82468))
                result = Microsoft.Office.Interop.Word.WdLineStyle.wdLineStyleSingle
            Case CStr(GetStringResource(82478))
                result = Microsoft.Office.Interop.Word.WdLineStyle.wdLineStyleDot
            Case CStr(GetStringResource(82490))
                result = Microsoft.Office.Interop.Word.WdLineStyle.wdLineStyleDashSmallGap
            Case CStr(GetStringResource(82502))
                result = Microsoft.Office.Interop.Word.WdLineStyle.wdLineStyleDashLargeGap
            Case CStr(GetStringResource(82514))
                result = Microsoft.Office.Interop.Word.WdLineStyle.wdLineStyleDashDot
            Case CStr(GetStringResource(82526))
                result = Microsoft.Office.Interop.Word.WdLineStyle.wdLineStyleDashDotDot
            Case CStr(GetStringResource(82538))
                result = Microsoft.Office.Interop.Word.WdLineStyle.wdLineStyleDouble
            Case CStr(GetStringResource(82548))
                result = Microsoft.Office.Interop.Word.WdLineStyle.wdLineStyleTriple
            Case CStr(GetStringResource(82558))
                result = Microsoft.Office.Interop.Word.WdLineStyle.wdLineStyleThinThickSmallGap
            Case CStr(GetStringResource(82572))
                result = Microsoft.Office.Interop.Word.WdLineStyle.wdLineStyleThickThinSmallGap
            Case CStr(GetStringResource(82586))
                result = Microsoft.Office.Interop.Word.WdLineStyle.wdLineStyleThinThickThinMedGap
        End Select
        Return result
    End Function

    ''' <summary>
    ''' Maps a width display name to a WdLineWidth; a name that matches no case returns 0, the same
    ''' value the first case sets explicitly.
    ''' </summary>
    Private Function GetLineWidth(ByVal lineStyleName As String) As Microsoft.Office.Interop.Word.WdLineWidth
        Dim result As Microsoft.Office.Interop.Word.WdLineWidth
        Select Case lineStyleName
            Case CStr(GetStringResource(82596))
                ' No WdLineWidth member is defined for 0, so the number is cast directly.
                result = CType(0, Microsoft.Office.Interop.Word.WdLineWidth)
            Case CStr(GetStringResource(82610))
                result = Microsoft.Office.Interop.Word.WdLineWidth.wdLineWidth025pt
            Case CStr(GetStringResource(82624))
                result = Microsoft.Office.Interop.Word.WdLineWidth.wdLineWidth050pt
            Case CStr(GetStringResource(82638))
                result = Microsoft.Office.Interop.Word.WdLineWidth.wdLineWidth075pt
            Case CStr(GetStringResource(82652))
                result = Microsoft.Office.Interop.Word.WdLineWidth.wdLineWidth100pt
            Case CStr(GetStringResource(82666))
                result = Microsoft.Office.Interop.Word.WdLineWidth.wdLineWidth150pt
            Case CStr(GetStringResource(82680))
                result = Microsoft.Office.Interop.Word.WdLineWidth.wdLineWidth225pt
        End Select
        Return result
    End Function

    ''' <summary>
    ''' Shared and Friend so any code in the assembly can fetch a resource by numeric id without a
    ''' CBorder instance; the Object result needs CStr before string comparison.
    ''' </summary>
    Friend Shared Function GetStringResource(ByVal id As Integer) As Object
        Return ResourceLookup.ResourceStrings.BoxInt(id)
    End Function
End Class
